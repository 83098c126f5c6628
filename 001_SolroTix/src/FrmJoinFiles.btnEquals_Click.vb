' Handles the join dialog's match button and its help button. The match click requires a field to
' be selected in both the primary and secondary lists, then runs a duplicate check on the
' secondary sheet. If duplicates are found, it can build a de-duplicated copy of that sheet
' through an OLE DB GROUP BY query. A FrmNavigate instance then writes that copy to the workbook.
' If no duplicates are found and the two fields' types agree, it puts a join condition into the
' matching list. Option Compare Text makes every string comparison here case-insensitive,
' including the empty-selection checks and the type comparison.
Option Compare Text

Imports System.IO
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.MessageBoxIcon
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    Private Sub btnEquals_Click(sender As System.Object, e As System.EventArgs) Handles btnEquals.Click
        Dim ArySec As New ArrayList
        Dim aryPri As New ArrayList
        Dim arySe1 As New ArrayList
        Dim aryPr1 As New ArrayList
        Dim arySec3 As New ArrayList
        Dim aryPri3 As New ArrayList
        Dim arySec2 As New ArrayList
        Dim aryPri2 As New ArrayList

        ' A missing selection (Nothing) compares equal to "" in VB, so no selection also stops
        ' here. Setting DialogResult to None keeps the dialog open so the user can pick a field.
        If lstJoinPriFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a primary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If


        If lstJoinSecFlds.SelectedItem = "" Then
            MessageBox.Show("Please select a secondary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If

        ' Any exception in the duplicate check is reported and the click ends without adding a
        ' match.
        Try
            FillStatistics()
            ' Validation and Validation1 are set by FillStatistics. Any result other than
            ' Validation equal to Validation1 - 1 is treated as the secondary sheet having
            ' duplicates.
            If Validation = (Validation1 - 1) Then
            Else
                Dim Validation_MsgBox2 = MessageBox.Show("Selected secondary file having duplicates. Do you want to remove duplicates. " & vbCrLf & " Click ""Yes"" to remove duplicates." & vbCrLf & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Validation_MsgBox2 = DialogResult.Yes Then
                    RemoveDup_Validation = "True"
                    Dim strSQL As String = Nothing
                    Dim sqlCmd As New OleDbCommand
                    Dim ltDataTable As New System.Data.DataTable
                    Dim ds As New DataSet
                    Dim cmd As OleDbDataAdapter
                    Dim FLDs As String = Nothing
                    Dim selfl2 As String = Nothing
                    For i As Integer = 0 To (ArySecondaryFldList.Count - 1)
                        ' Builds one aggregate per secondary field. For sheet Data with fields A
                        ' and B, this gives "First([Data$].[A]) As [A],First([Data$].[B]) As [B],"
                        ' before the trailing comma is trimmed. Grouping on the selected key then
                        ' yields one row per key value.
                        FLDs = FLDs & "First(" & "[" & cboJoinSecFiles.SelectedItem.ToString & "$].[" & ArySecondaryFldList(i).ToString & "]" & ")" & " " & "As" & " " & "[" & ArySecondaryFldList(i).ToString & "]" & ","
                    Next
                    FLDs = FLDs.TrimEnd(",")
                    selfl2 = Nothing
                    selfl2 = lstJoinSecFlds.SelectedItem.ToString
                    selfl2 = "[" & cboJoinSecFiles.SelectedItem.ToString & "$]" & "." & "[" & selfl2 & "]"
                    ' s is used as the workbook path. HDR=YES makes the ACE provider read the
                    ' sheet's first row as column names, which the bracketed field names depend
                    ' on.
                    Using cnCsv As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        cnCsv.Open()
                        ltDataTable.Rows.Clear()
                        ltDataTable.Columns.Clear()
                        strSQL = "Select " & FLDs & " FROM [" & cboJoinSecFiles.SelectedItem.ToString & "$] Group By " & selfl2 & ""
                        sqlCmd = New OleDbCommand(strSQL, cnCsv)
                        cmd = New OleDbDataAdapter(sqlCmd)
                        Call cmd.Fill(ltDataTable)
                        sqlCmd.Cancel()
                        ' The query result is appended to cDs. The empty check below reads
                        ' cDs.Tables(0), which is this table only when cDs held no tables before.
                        cDs.Tables.Add(ltDataTable)
                        GFName = "JoinSheets"
                        Dim NewFrmUniq As New FrmNavigate
                        STartProgressBar()
                        With NewFrmUniq
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                ' ShtName and GFName are shared values assigned before
                                ' LoadClassify and ExportToExcel run on the FrmNavigate instance.
                                ' DisplayAlerts and ScreenUpdating are switched off before the
                                ' export and save.
                                ShtName = cboJoinSecFiles.SelectedItem.ToString & "_Unique"
                                .LoadClassify()
                                .ExportToExcel()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                ' The created sheet's name, held in CompareNColumn_Sts, is added
                                ' to the secondary list and selected. The click then ends without
                                ' adding a condition, so the user must press the button again
                                ' against the new sheet.
                                cboJoinSecFiles.Items.Add(CompareNColumn_Sts & "")
                                EndProgressBar()
                                MessageBox.Show("Duplicates removed from selected worksheet with name of " & """" & CompareNColumn_Sts & """" & ". Please select created sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                cboJoinSecFiles.SelectedItem = CompareNColumn_Sts
                                Exit Sub
                            End If
                        End With
                    End Using
                ElseIf Validation_MsgBox2 = DialogResult.No Then
                    ' Declining removal records "False" and ends the click without adding any
                    ' match condition.
                    RemoveDup_Validation = "False"
                    EndProgressBar()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End Try

        Dim aly As Object
        Dim alyy As Object
        aly = RelSecFlds(lstJoinSecFlds.SelectedItem)
        alyy = RelPriFlds(lstJoinPriFlds.SelectedItem)

        ' Both field types go through TyrpReturn before comparison, and a condition is added only
        ' when the two results are equal.
        aly = TyrpReturn(aly)
        alyy = TyrpReturn(alyy)


        If alyy = aly Then

            ' After each successful click, the matching list holds only the newest condition.
            lstJoinMatchingFlds.Items.Clear()

            Dim aryMatchFldList As Object
            ' With tabname "Sales", primary field "ID", setabname "Cust" and secondary field
            ' "CustID", the condition is "[Sales].[ID] = [Cust].[CustID]".
            aryMatchFldList = "[" & tabname & "]." & "[" & lstJoinPriFlds.SelectedItem & "]" & " = " & "[" & setabname & "]" & "." & "[" & lstJoinSecFlds.SelectedItem & "]"
            For i As Integer = 0 To (lstJoinMatchingFlds.Items.Count - 1)
                Try
                    If aryMatchFldList = lstJoinMatchingFlds.Items(i) Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            Next

            lstJoinMatchingFlds.Items.Add(aryMatchFldList)


        Else
            ' On a type mismatch, the cursor is reset and DialogResult set to None so the dialog
            ' stays open.
            MessageBox.Show("Selected fields Data type mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End If
        ' This runs after both a successful match and a mismatch. The "all in primary/secondary"
        ' checkbox is shown only when the two field lists have the same item count.
        If lstJoinPriFlds.Items.Count = lstJoinSecFlds.Items.Count Then
            Chk_All_In_PrimarySecondary.Visible = True
        Else
            Chk_All_In_PrimarySecondary.Visible = False
        End If
    End Sub

    Private Sub buttonHelp_Click(sender As System.Object, e As System.EventArgs) Handles buttonHelp.Click
        ' The help file is chosen by edition flags, checked in order: BI first, then Pro,
        ' otherwise the default file. Each edition opens its own topic page.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Join.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "JoinOnValues.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "JoinFiles.html")
        End If
    End Sub
End Class
