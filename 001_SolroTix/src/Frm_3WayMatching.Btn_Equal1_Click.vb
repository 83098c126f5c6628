' Handles the button that links one selected field from each of three worksheets into a 3-way
' match condition. Before linking, it checks the secondary sheet and then the third sheet for
' duplicates and, if the user agrees, writes a de-duplicated copy through FrmNavigate and stops so
' the user can pick that sheet. Once both checks pass, it gets each selected field's type label
' from RelPriFlds, RelSecFlds and Rel3WayFlds and normalises each label with TyrpReturn. The
' condition is added to AItem and Lst_Condition only when all three labels match. Workbook reads
' go through the ACE OLE DB provider on the file in s, with HDR=YES taking the first sheet row as
' column names.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Any Yes or No answer to a duplicate prompt ends the click. The join condition is built only
    ''' when both duplicate checks pass.
    ''' </summary>
    Private Sub Btn_Equal1_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Equal1.Click
        Try
            Try
                FillStatistics()
                ' Equality here lets the secondary sheet pass. Any other result from
                ' FillStatistics is treated as duplicates and leads to the prompt.
                If Validation = Validation2 - 1 Then
                Else
                    Dim DlgRes As Object
                    ' With YesNo buttons only Yes or No can come back, so one of the two branches
                    ' below always runs.
                    DlgRes = MessageBox.Show("Selected secondary file having duplicates. Do you want to remove duplicates. " & vbNewLine & _
                                             " Click ""Yes"" to remove duplicates." & vbNewLine & _
                                             " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, _
                                             MessageBoxIcon.Information)
                    If DlgRes = DialogResult.Yes Then
                        RemoveDup_ValidationSec = "True"
                        Dim Query As String = Nothing
                        Dim cmd As New OleDbCommand
                        Dim dtbl As New DataTable
                        Dim dts As New DataSet
                        Dim SecFld_List As String = Nothing
                        ' Joins the selected fields, each in brackets, with commas. For example, ID and Name give
                        ' "[ID],[Name]," and then "[ID],[Name]" once the trailing comma is trimmed.
                        For i = 0 To ArySecondaryFldList.Count - 1
                            SecFld_List += "[" & ArySecondaryFldList.Item(i).ToString & "],"
                        Next
                        SecFld_List = SecFld_List.TrimEnd(",")
                        Using cn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                            cn.Open()
                            dtbl.Rows.Clear()
                            dtbl.Columns.Clear()
                            ' Grouping by every selected column returns each distinct combination
                            ' once. For example, ID and Name on sheet Sales give "Select
                            ' [ID],[Name] FROM [Sales$] Group By [ID],[Name]".
                            Query = "Select " & SecFld_List & " FROM [" & SecFld & "$] Group By " & SecFld_List & ""
                            cmd = New OleDbCommand(Query, cn)
                            Dim da As New OleDbDataAdapter(cmd)
                            da.Fill(dtbl)
                            cmd.Cancel()
                            cDs.Tables.Add(dtbl)
                            GFName = "3_WayMatching_Sec"
                            Dim LC As New FrmNavigate
                            STartProgressBar()
                            With LC
                                ' The row check reads the first table in cDs. When it is empty,
                                ' the progress bar is stopped and nothing is exported or saved.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' Excel alerts and screen updates are turned off before the export
                                ' and save. They are not turned back on in this method.
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                ShtName = Cbo_SecSht.SelectedItem.ToString & "_Unique"
                                .LoadClassify()
                                .ExportToExcel()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                ' The sheet name held in CompareNColumn_Sts is added to the combo
                                ' and then selected, so the next click works on the de-duplicated
                                ' sheet.
                                Cbo_SecSht.Items.Add(CompareNColumn_Sts & "")
                                EndProgressBar()
                                MessageBox.Show("Duplicates removed from selected worksheet with name of " & Chr(34) & CompareNColumn_Sts & Chr(34) & ". Please select created sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Cbo_SecSht.SelectedItem = CompareNColumn_Sts
                                ' Leaving here skips the third-file check and the join step. The
                                ' user has to click again after choosing the new sheet.
                                Exit Sub
                            End With
                        End Using
                    ElseIf DlgRes = DialogResult.No Then
                        ' Declining the prompt records "False" and ends the click, so no condition
                        ' is built while duplicates remain.
                        RemoveDup_ValidationSec = "False"
                        EndProgressBar()
                        Exit Sub
                    End If
                End If
                FillStatistics1()
                ' This repeats the duplicate check for the third sheet, using FillStatistics1,
                ' AryThirdFldList, ThdFld and Cbo_3WaySht in the same way.
                If Validation1 = Validation3 - 1 Then
                Else
                    Dim DlgRes As Object
                    DlgRes = MessageBox.Show("Selected third file having duplicates. Do you want to remove duplicates. " & vbNewLine & _
                                             " Click ""Yes"" to remove duplicates." & vbNewLine & _
                                             " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, _
                                             MessageBoxIcon.Information)

                    If DlgRes = DialogResult.Yes Then
                        RemoveDup_ValidationThd = "True"
                        Dim Query As String = Nothing
                        Dim cmd As New OleDbCommand
                        Dim dtbl As New DataTable
                        Dim dts As New DataSet
                        Dim ThdFld_List As String = Nothing
                        For i = 0 To AryThirdFldList.Count - 1
                            ThdFld_List += "[" & AryThirdFldList.Item(i).ToString & "],"
                        Next
                        ThdFld_List = ThdFld_List.TrimEnd(",")
                        Using cn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                            cn.Open()
                            dtbl.Rows.Clear()
                            dtbl.Columns.Clear()
                            Query = "Select " & ThdFld_List & " FROM [" & ThdFld & "$] Group By " & ThdFld_List & ""
                            cmd = New OleDbCommand(Query, cn)
                            Dim da As New OleDbDataAdapter(cmd)
                            da.Fill(dtbl)
                            cmd.Cancel()
                            cDs.Tables.Add(dtbl)
                            GFName = "3_WayMatching_Thd"
                            Dim LC As New FrmNavigate
                            STartProgressBar()
                            With LC
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                ShtName = Cbo_3WaySht.SelectedItem.ToString & "_Unique"
                                .LoadClassify()
                                .ExportToExcel()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                ' The third-sheet branch names its created sheet with
                                ' CompareNColumn_SecSheetName, not CompareNColumn_Sts.
                                Cbo_3WaySht.Items.Add(CompareNColumn_SecSheetName & "")
                                EndProgressBar()
                                MessageBox.Show("Duplicates removed from selected worksheet with name of " & Chr(34) & CompareNColumn_SecSheetName & Chr(34) & ". Please select created sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Cbo_3WaySht.SelectedItem = CompareNColumn_SecSheetName
                                Exit Sub
                            End With
                        End Using

                    ElseIf DlgRes = DialogResult.No Then
                        RemoveDup_ValidationThd = "False"
                        EndProgressBar()
                        Exit Sub
                    End If
                End If

            Catch ex As Exception
                ' Errors from either duplicate step stop the progress bar, show the message and
                ' end the click. The empty outer Catch only swallows errors thrown inside this
                ' handler.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        Catch ex As Exception
        End Try

        Dim Pf As Object
        Dim Sf As Object
        Dim T3Wf As Object
        ' Each lookup returns a type label for the selected field, or Nothing if the lookup fails.
        Pf = RelPriFlds(Lst_PriFld.SelectedItem)
        Sf = RelSecFlds(Lst_SecFld.SelectedItem)
        T3Wf = Rel3WayFlds(Lst_3WayFld.SelectedItem)
        Pf = TyrpReturn(Pf)
        Sf = TyrpReturn(Sf)
        T3Wf = TyrpReturn(T3Wf)

        ' Every selected primary field is appended to ArySample on every click, even if the type
        ' check below fails.
        For Each xs In Lst_PriFld.SelectedItems
            ArySample.Add(xs)
        Next

        ' The secondary and third labels are both compared with the primary. Option Compare Text makes this
        ' comparison ignore case.
        If Pf = Sf AndAlso Pf = T3Wf Then
            ' A link already in AItem is not added again.
            If InStr(AItem, "pf.[" & Lst_PriFld.SelectedItem & "] = " & "sf.[" & Lst_SecFld.SelectedItem & "]" & " AND " & _
                    "pf.[" & Lst_PriFld.SelectedItem & "] = " & "tf.[" & Lst_3WayFld.SelectedItem & "]") > 0 Then Exit Sub
            ' For fields A, B and C this appends "pf.[A] = sf.[B] AND pf.[A] = tf.[C]" directly
            ' after any text already in AItem.
            AItem = AItem & "pf.[" & Lst_PriFld.SelectedItem & "] = " & "sf.[" & Lst_SecFld.SelectedItem & "]" & " AND " & _
                    "pf.[" & Lst_PriFld.SelectedItem & "] = " & "tf.[" & Lst_3WayFld.SelectedItem & "]"
            ' The whole accumulated AItem is compared with each list entry, so an identical entry
            ' ends the click. Errors from a single comparison are ignored.
            For i = 0 To Lst_Condition.Items.Count - 1
                Try
                    If AItem = Lst_Condition.Items.Item(i) Then
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            Next
            ' The list is cleared before adding, so it only ever holds the single accumulated
            ' AItem string.
            Lst_Condition.Items.Clear()
            Lst_Condition.Items.Add(AItem)
            Exit Sub
        Else
            MessageBox.Show("Selected fields Data type mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            ' Setting DialogResult to None keeps a modally shown form open after the mismatch
            ' message.
            Me.DialogResult = DialogResult.None
        End If
    End Sub

    ''' <summary>
    ''' Under Option Compare Text, Select Case matches without regard to case. So "NUMBER" comes
    ''' back as "Number" and "TEXT" as "text", while any other value is returned unchanged.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)

        Select Case ttypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName
        End Select
    End Function

    ''' <summary>
    ''' Returns the type label recorded for the column named SelCol in the sheet tabname, or Nothing
    ''' if it is not found or an error occurs.
    ''' </summary>
    Private Function RelPriFlds(ByVal SelCol As String) As String
        Dim PriColName As String = Nothing
        Dim TypeName As String = Nothing
        Dim cnn As OleDbConnection = Nothing
        Try
            cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            cnn.Open()
            Dim dt As DataTable
            dt = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            Dim dtCol As DataTable
            ' The column schema is restricted to the table named tabname, so only that sheet's
            ' columns are classified.
            dtCol = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
            Dim ColumnNames As New FrmJoinFiles
            Dim r As Integer
            Dim i As Integer
            Dim CellValue As Object
            ' If tabname is not among the tables, r ends one past the last row. The row lookup
            ' below then throws, the Catch closes the connection, and Nothing is returned.
            For r = 0 To dt.Rows.Count - 1
                If dt.Rows(r).Item("TABLE_NAME").ToString = tabname Then Exit For
            Next
            For i = 0 To dtCol.Rows.Count() - 1
                If dt.Rows(r).Item("TABLE_TYPE").ToString = "TABLE" Then
                    CellValue = dtCol.Rows(i).Item("DATA_TYPE")
                    ' DATA_TYPE codes fall into four groups with labels text, Number, Date and
                    ' Currency. A column whose code is in none of them is left out. Code 131
                    ' appears in both the Number and Date lists, but the Number test runs first,
                    ' so it is labelled Number.
                    If CellValue = 130 OrElse CellValue = 201 OrElse CellValue = 129 OrElse CellValue = 202 Then
                        ' PriRelName and PriRelType are added to in parallel, so equal indexes
                        ' pair a column name with its label. Neither list is cleared here, so
                        ' entries pile up across calls.
                        PriRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                        PriRelType.Add("text")
                    ElseIf CellValue = 3 OrElse CellValue = 4 OrElse CellValue = 2 OrElse CellValue = 14 OrElse CellValue = 5 OrElse CellValue = 131 OrElse _
                        CellValue = 16 OrElse CellValue = 21 OrElse CellValue = 19 OrElse CellValue = 18 OrElse CellValue = 17 OrElse CellValue = 20 Then
                        PriRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                        PriRelType.Add("Number")
                    ElseIf CellValue = 7 OrElse CellValue = 133 OrElse CellValue = 135 OrElse CellValue = 131 Then
                        PriRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                        PriRelType.Add("Date")
                    ElseIf CellValue = 6 Then
                        PriRelName.Add(dtCol.Rows(i).Item("COLUMN_NAME").ToString)
                        PriRelType.Add("Currency")
                    End If
                End If
            Next

            ' The first matching name wins, and Option Compare Text makes the match ignore case.
            ' PriColName, not TypeName, holds the type label that is returned.
            For x As Object = 0 To PriRelName.Count - 1
                If PriRelName(x) = SelCol Then
                    TypeName = PriRelName(x)
                    PriColName = PriRelType(x)
                    Exit For
                End If
            Next
            cnn.Close()
        Catch ex As Exception
            ' On any error the connection is closed and whatever PriColName held, usually Nothing,
            ' is returned.
            If cnn IsNot Nothing Then cnn.Close()
        End Try
        Return PriColName
    End Function
End Class
