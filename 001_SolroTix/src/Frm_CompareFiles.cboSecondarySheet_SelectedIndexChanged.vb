' Handles the secondary-sheet selection and the Cancel, Help and OK buttons of the file-comparison
' form, all working on the workbook open in Excel. Picking a secondary sheet reads its header row
' and its OLE DB column schema, then fills the field lists used by later steps, in header order,
' through the shared SecFileFldOrder, SecLstFld and setabname. OK records the checked-item counts
' and percentage options in form state, then runs the single- or multi-workbook load. Cancel and
' the multi-workbook path both delete the CopiedSheet and return to the sheet named by
' GlobalVariable1.AVSheet. Option Compare Text makes the "=" string tests here, such as the
' tab-name checks, case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports WINCER_PF
Imports WINCER_GRD
Imports System.Windows.Forms.Ribbon
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

#End Region


#Region " Comman Function created for 'Difference','Summarise', 'SummariseBt' Tab "

    Private Sub cboSecondarySheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSecondarySheet.SelectedIndexChanged

        Dim Leftjoin_Seconadry As New ArrayList
        ' Both lists are rebuilt on each selection, so fields from a previously chosen sheet never
        ' carry over.
        SecFileFldOrder = New ArrayList
        SecLstFld = New ArrayList
        Try
            Dim r, i As Object
            ' Row 1 of the chosen sheet is read for columns 1 to the used-range column count,
            ' skipping empty cells, so SecFileFldOrder keeps the left-to-right header order that
            ' the schema query below does not give.
            r = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString()).UsedRange.Columns.Count
            For i = 1 To r
                If Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString()).Cells(1, i).value IsNot Nothing Then
                    SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString()).Cells(1, i).value)
                End If
            Next
        Catch ex As Exception
        End Try
        Dim Conn1 As OleDbConnection = Nothing
        Dim Tables1, Columns1 As DataTable
        Dim x As Integer
        Try

            Dim RememberFileName As String = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            CheckedListBox2.Items.Clear()

            Conn1 = New System.Data.OleDb.OleDbConnection()
            Tables1 = New System.Data.DataTable()
            Columns1 = New System.Data.DataTable()

            ' HDR=YES makes the provider use row 1 as column names, so the names it returns can be
            ' matched against SecFileFldOrder.
            Conn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & RememberFileName & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            Conn1.Open()
            Tables1 = Conn1.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            Try
                Dim s As String = Nothing
                Dim k As String = Nothing
                k = cboSecondarySheet.SelectedItem
                ' A wholly numeric name such as "123" is accepted, but a name that only starts
                ' with a digit stops the command. The workbook is saved and the form closed, and
                ' Finally still disposes the open connection on Exit Sub.
                If IsNumeric(k) = True Then
                    setabname = cboSecondarySheet.SelectedItem
                Else
                    s = cboSecondarySheet.SelectedItem.Substring(0, 1)
                    If s = "0" Or s = "1" Or s = "2" Or s = "3" Or s = "4" Or s = "5" Or s = "6" Or s = "7" Or s = "8" Or s = "9" Then
                        MessageBox.Show("Secondary sheet name having first character as numeric, So please rename the selected worksheet and perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Me.Close()
                        Exit Sub
                    End If
                    setabname = cboSecondarySheet.SelectedItem
                End If
            Catch ex As Exception
            End Try
            ' Builds the provider's table name for the sheet: "Sales Data" becomes "'Sales
            ' Data$'", "123" becomes "'123$'", and "Data" becomes "Data$".
            If setabname.Contains(" ") = True Then
                setabname = "'" + setabname + "$'"
            Else
                If IsNumeric(setabname) = True Then
                    setabname = "'" + setabname + "$'"
                Else
                    setabname = setabname & "$"
                End If
            End If
            Chk_SecondaryShtFlds.Items.Clear()
            ' The restriction array filters the column schema to the one sheet table named by
            ' setabname.
            Columns1 = Conn1.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            For i As Integer = 0 To Columns1.Rows.Count - 1
                If Tables1.Rows.Item(x)("TABLE_TYPE").ToString() = "TABLE" Then
                    ' Columns are sorted by their DATA_TYPE code. The first two groups go into
                    ' every list, the third only into SecLstFld, and the fourth into none.
                    Select Case Columns1.Rows(i)("DATA_TYPE")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            CheckedListBox2.Items.Add(Columns1.Rows(i)("COLUMN_NAME").ToString())
                            SecLstFld.Add(Columns1.Rows(i)("COLUMN_NAME").ToString())
                            Chk_SecondaryShtFlds.Items.Add(Columns1.Rows(i)("COLUMN_NAME").ToString())
                            Leftjoin_Seconadry.Add(Columns1.Rows(i)("COLUMN_NAME").ToString())
                        Case 6
                            CheckedListBox2.Items.Add(Columns1.Rows(i)("COLUMN_NAME").ToString())
                            SecLstFld.Add(Columns1.Rows(i)("COLUMN_NAME").ToString())
                            Chk_SecondaryShtFlds.Items.Add(Columns1.Rows(i)("COLUMN_NAME").ToString())
                            Leftjoin_Seconadry.Add(Columns1.Rows(i)("COLUMN_NAME").ToString())
                        Case 130, 201, 129, 202
                            SecLstFld.Add(Columns1.Rows(i)("COLUMN_NAME").ToString())
                        Case 7, 133, 135, 131
                    End Select
                End If
            Next
            Conn1.Close()

            ' The list is cleared and refilled in header order. If the schema returns A, B, C and
            ' row 1 reads C, A, B, the list shows C, A, B, holding only names that are also in
            ' Leftjoin_Seconadry.
            CheckedListBox2.Items.Clear()
            For k As Integer = 0 To SecFileFldOrder.Count - 1
                Dim N As String = SecFileFldOrder(k).ToString()
                If SecLstFld.Contains(N) Then
                    If Leftjoin_Seconadry.Contains(N) Then
                        CheckedListBox2.Items.Add(SecFileFldOrder(k).ToString())
                    End If
                End If
            Next

        Catch ex As Exception
        Finally
            ' Runs on success, on a swallowed exception and on the early Exit Sub, so the
            ' connection is always released.
            If Conn1 IsNot Nothing Then Conn1.Dispose()
        End Try
    End Sub

#End Region

#Region " Cancel Button For All Tab "

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Marks the saved template as unmodified before the form closes.
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        Try
            ' Alerts are turned off so Excel deletes the copied sheet without asking for
            ' confirmation. Any failure, such as a missing sheet, is swallowed.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(CopiedSheet).Delete()
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(GlobalVariable1.AVSheet).Select()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
        End Try
        ' These settings are restored again outside the Try, because an exception there skips the
        ' restore inside it.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

#End Region

#Region " Help Button For All Tab "

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        ' The BI flag is checked first, then the Pro flag, and each selects its own help file and
        ' topic page. The default file is used when neither is set.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "Compare.html")
        ElseIf GlobalVariable1.eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "CompareFiles.html")
        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "ByFiles.html")
        End If
    End Sub

#End Region

#Region "  OK Button Execution for 'Summarise', 'Summarise Column', 'Summarise By Key', 'Difference' Tabs  "

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        ' Alerts and screen updates stay off for the whole run and are restored only at the end of
        ' the method.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            ' Cond and Cond1 hold the checked counts of the primary field list and the multi-file
            ' field list, and they decide which loads run below.
            Cond = CheckedListBox1.CheckedItems.Count
            Cond1 = Mul_Chlb_PriFld.CheckedItems.Count
        Catch ex As Exception
        End Try

        Try
            ' When a saved template is being updated, its selected row is deleted and the template
            ' is flagged as modified.
            If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                GlobalVariable1.Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try


        Try
            ' Maps the two checkboxes to one code: both checked gives "PercDiffPriSec", only one
            ' gives "PercDiffPri" or "PercDiffSec", and neither gives an empty string.
            If Chk_PercDiff_Primary.Checked = True And Chk_PercDiff_Secondary.Checked = True Then
                Perc_Status = "PercDiffPriSec"
            ElseIf Chk_PercDiff_Primary.Checked = True Then
                Perc_Status = "PercDiffPri"
            ElseIf Chk_PercDiff_Secondary.Checked = True Then
                Perc_Status = "PercDiffSec"
            Else
                Perc_Status = ""
            End If

        Catch ex As Exception
        End Try

        Try
            ' Both loads run, the single-workbook load first, when both counts are non-zero. The
            ' copied sheet is removed only after the multi-workbook load.
            If (Tab_Main.SelectedTab.Name = "Difference" Or Tab_Main.SelectedTab.Name = "Input" Or Tab_Main.SelectedTab.Name = "Multiple" Or Tab_Main.SelectedTab.Name = "GroupBy" Or Tab_Main.SelectedTab.Name = "SelectFlds" Or Tab_Main.SelectedTab.Name = "Condition") Then
                If Cond <> 0 Then
                    Load_SingleWorkbook()
                End If

                If Cond1 <> 0 Then
                    Load_MultipleWorkbook()
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(CopiedSheet).Delete()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(GlobalVariable1.AVSheet).Select()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    Catch ex As Exception
                    End Try
                End If
            End If

            ' The progress bar is ended whether or not a load ran, but an earlier exception skips
            ' it.
            GlobalVariable1.EndProgressBar()
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

#End Region

End Class
