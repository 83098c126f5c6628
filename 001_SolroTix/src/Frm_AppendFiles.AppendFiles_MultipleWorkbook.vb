' Appends the checked worksheets into a sheet, then formats the result. The output lands either in
' the current workbook Cp or in a new .xlsx workbook saved to a user-chosen folder. Form controls
' are turned into shared globals before AppendFilesMultiple_UsingMacro runs: the field lists
' gReFirstFld and gReSecFld, the filter gReActualcond, and the sheet list Mul_AppendSecTblList.
' After the macro, the result's header row is formatted, optional consolidation runs, and sheets
' are copied and deleted using the shared lists Ary_Mul_AppendFile_Del, AryLstWorksheets and
' AryDelWorksheets. Option Compare Text makes string = and <> tests case-insensitive, such as
' ActiveWorkBook = Cp. String.Contains and String.Replace stay case-sensitive.
Option Compare Text

Imports System.IO
Imports System.Threading.Thread
Imports Microsoft.Office.Interop


Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole append for the mode picked by Rb_ActiveWorkbook or Rb_NewWorkbook. If neither
    ''' radio button is checked, both branches are skipped and only the cleanup blocks at the end
    ''' run. Nearly every step sits in its own Try with an empty Catch, so a failure in one step
    ''' lets the later steps go ahead.
    ''' </summary>
    Private Sub AppendFiles_MultipleWorkbook()

        ' new macro for append files multiple
        GlobalVariable1.STartProgressBar()

        ' Active-workbook mode: the append result stays in Cp, and no new file is created.
        If Rb_ActiveWorkbook.Checked = True Then

            AryWorkbook.Clear()

            Try

                ' Because of Option Compare Text, this name test ignores case. s is assigned only
                ' when the active workbook is Cp; otherwise s keeps whatever value it held before.
                ActiveWorkBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                If ActiveWorkBook = Cp Then

                    s = objExcel.ActiveWorkbook.FullName

                End If

                Call EmptyGlobalVariables()

                ' The gRe fields are cleared after EmptyGlobalVariables. The field lists are then
                ' set to "" so the concatenation below starts from an empty string rather than
                ' Nothing.
                gReActualcond = Nothing
                gReFirstFld = Nothing
                gReSecFld = Nothing

                Try

                    gReFirstFld = ""
                    gReSecFld = ""
                    Mul_AppendSecTblList = New ArrayList

                    Dim intCheckCount As Integer = 0
                    Dim J As Integer
                    Dim separator As String
                    ' Each checked sheet name is stored with a "$" suffix, so "Sales" becomes
                    ' "Sales$". The count decides whether anything was selected at all.
                    For J = 0 To Chlb_WorkshtList.Items.Count - 1
                        separator = Chlb_WorkshtList.Items(J).ToString() + "$"
                        If Chlb_WorkshtList.GetItemChecked(J) = True Then
                            intCheckCount = intCheckCount + 1
                            Mul_AppendSecTblList.Add(separator)
                        End If
                    Next J

                    ' Early exit when no sheet is checked. DialogResult is set back to None so
                    ' that a modally shown form stays open and the user can pick sheets and try
                    ' again. The shared worksheet lists are cleared, so no stale names carry over.
                    If intCheckCount = 0 Then
                        MessageBox.Show("Please select at least one secondary file to Append Files", "eCAAT", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        DialogResult = Windows.Forms.DialogResult.None
                        Call EndProgressBar()
                        GlobalVariable1.AryLstWorksheets.Clear()
                        GlobalVariable1.AryDelWorksheets.Clear()
                        Exit Sub
                    End If

                    Dim i As Integer

                    For i = 0 To Mul_PriFileFldOrder.Count - 1
                        gReSecFld = gReSecFld + "[" & Mul_PriFileFldOrder.Item(i) & "],"
                        gReFirstFld = gReFirstFld + "a.[" & Mul_PriFileFldOrder.Item(i) & "],"
                    Next
                    ' The Substring calls drop the trailing comma. With fields sc_no and Amount,
                    ' gReSecFld becomes "[sc_no],[Amount]" and gReFirstFld becomes
                    ' "a.[sc_no],a.[Amount]". If Mul_PriFileFldOrder is empty, Substring(0, -1)
                    ' throws and the outer Catch shows PRISAREX_Err_Msg.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)

                    ' Drops sc_no from the secondary field list only, so "[sc_no],[Amount]"
                    ' becomes "[Amount]" while gReFirstFld keeps "a.[sc_no]". The match is
                    ' case-sensitive and needs the trailing comma, so it only hits when sc_no is
                    ' not the last field.
                    gReSecFld = gReSecFld.Replace("[sc_no],", Nothing)

                    ' Builds the filter from four cases. Trim(...) = Nothing is True for blank or
                    ' whitespace-only text because VB treats Nothing as an empty string here. If
                    ' neither OptAll nor OptRange is checked, gReActualcond stays Nothing from the
                    ' reset above, and gReCondtoDisp is not assigned here.
                    If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " + Trim(txtCondition.Text)
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        ' With From 100 and To 200 and no condition, this gives " WHERE  sc_no
                        ' BETWEEN 100 AND 200". The range values are inserted as typed, without
                        ' quotes.
                        gReActualcond = " WHERE " + " sc_no" + " BETWEEN " + txtFrom.Text + " AND " + txtTo.Text
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        ' With condition "Amount > 0" and range 100 to 200, this gives " WHERE
                        ' Amount > 0 AND  sc_no BETWEEN 100 AND 200".
                        gReActualcond = " WHERE " + Trim(txtCondition.Text) + " AND " + " sc_no" + " BETWEEN " + txtFrom.Text + " AND " + txtTo.Text
                    End If

                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    ' The macro reads the globals set above. If it throws, the error is swallowed
                    ' and AppendFileName keeps its earlier value.
                    Try
                        Call AppendFilesMultiple_UsingMacro()
                        AppendFileName = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Catch ex As Exception

                    End Try

                    Try
                        ' In this mode consolidation runs before the marked sheets are deleted and
                        ' before header formatting. In new-workbook mode it runs after formatting.
                        If Chk_MultipleConsolidateColumns.Checked = True Then
                            Call Consolidate_MultipleSheetlogic()
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        ' When Chk_SourceFile is checked, nothing is deleted here. Otherwise each
                        ' sheet named in Ary_Mul_AppendFile_Del is removed from Cp.
                        If Chk_SourceFile.Checked = True Then

                        Else
                            Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()
                            Dim k As Integer
                            For k = 0 To Ary_Mul_AppendFile_Del.Count - 1
                                Dim NameofWorkSheet As String = Nothing
                                NameofWorkSheet = Ary_Mul_AppendFile_Del.Item(k).ToString()
                                ' With DisplayAlerts off, Excel deletes the sheet without asking
                                ' for confirmation. Alerts are switched back on after each delete.
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.Sheets(NameofWorkSheet).Delete()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                            Next
                        End If
                    Catch ex As Exception
                        ' A failed delete, such as a name not present in Cp, skips the remaining
                        ' names. Alerts are still restored so Excel does not stay silent.
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                    End Try

                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim mystr1 As String = Nothing
                        ' Scans header cells in row 1 from column 50 down to column 1. Columns
                        ' beyond 50 are never formatted.
                        Dim m As Integer = 50
                        Do While m >= 1
                            ' An empty header cell yields Nothing, so Contains throws
                            ' NullReferenceException. The inner Catch then skips that column. A
                            ' numeric header is converted to its string form.
                            mystr1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Value
                            Try
                                ' The order of the tests matters. "Cnt" columns get the General
                                ' format before the broader Debit/Credit test gives the Comma
                                ' style. So "Debit_Cnt" is formatted General, while "Debit_Amt"
                                ' gets Comma. A header such as "Total Debit" takes the Debit
                                ' branch, not the Sum/Total one.
                                If mystr1.Contains("Debit") And mystr1.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress1 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    ' The selected cell's address is passed through REMOVEALPHA,
                                    ' and the result is used as the key for Columns to select the
                                    ' whole column.
                                    myadress1 = REMOVEALPHA(myadress1)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress1 & "").entirecolumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                ElseIf mystr1.Contains("Credit") And mystr1.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress1 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress1 = REMOVEALPHA(myadress1)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress1 & "").entirecolumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                ElseIf mystr1.Contains("Debit") Or mystr1.Contains("Credit") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress2 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress2 = REMOVEALPHA(myadress2)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress2 & "").entirecolumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                ElseIf mystr1.Contains("Expenditure") And mystr1.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress3 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress3 = REMOVEALPHA(myadress3)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress3 & "").entirecolumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                ElseIf mystr1.Contains("Expenditure") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress1 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress1 = REMOVEALPHA(myadress1)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress1 & "").entirecolumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                ElseIf mystr1.Contains("Sum") Or mystr1.Contains("Total") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress9 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress9 = REMOVEALPHA(myadress9)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress9 & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception

                            End Try
                            m = m - 1
                        Loop

                        ' Moves the selection back to A1 after the column selections above.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                    Try
                        Call EmpRow()

                    Catch ex As Exception

                    End Try

                    Try
                        ' Unwrapping text before AutoFit lets column widths follow single-line
                        ' cell content. This step exists only in active-workbook mode.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                    Catch ex As Exception

                    End Try

                    Call EnableDisableMenuAfterExcelView()

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    Globals.ThisAddIn.Application.DisplayFormulaBar = True

                    Call EndProgressBar()
                    ' Me.Close does not end the sub. Execution continues past End If into the
                    ' shared cleanup blocks at the end.
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Catch ex As Exception

                    ' Any error that escapes the steps above, such as Substring on an empty field
                    ' list, lands here. The sub shows PRISAREX_Err_Msg and exits, so the shared
                    ' lists are not cleared and the final cleanup blocks are skipped.
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Call EndProgressBar()
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End Try

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Catch ex As Exception

            End Try
            ' Clears the shared worksheet lists after an active-workbook run so the next run
            ' starts empty.
            GlobalVariable1.AryLstWorksheets.Clear()
            GlobalVariable1.AryDelWorksheets.Clear()
        ElseIf Rb_NewWorkbook.Checked = True Then

            ' New-workbook mode: the output workbook is created and saved first, and the append
            ' results are copied into it afterwards.
            Try
                Dim sNewFolder As String
                ' Workbooks.Add makes the new workbook active. It is saved as folder + "\" + name
                ' + ".xlsx", and xlOpenXMLWorkbook matches that extension. ChDir changes the
                ' process current directory. If saving fails, the sub stops with a message.
                Globals.ThisAddIn.Application.Workbooks.Add() 'Creating a new workbook'
                sNewFolder = Txt_FolderPath.Text + "\" 'Path of workbook'
                WorkbookName = Txt_WorkBookName.Text & ".xlsx" 'Name of workbook'
                ChDir(sNewFolder)
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(sNewFolder + WorkbookName, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange) 'Save Current Active workbook'

            Catch ex As Exception
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Call EndProgressBar()
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            AryWorkbook.Clear()

            Try

                ' Workbooks.Add left the new workbook active, so Cp is activated again so the
                ' append works on the source workbook.
                Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()

                ActiveWorkBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                If ActiveWorkBook = Cp Then
                    s = objExcel.ActiveWorkbook.FullName

                End If

                Call EmptyGlobalVariables()

                gReActualcond = Nothing
                gReFirstFld = Nothing
                gReSecFld = Nothing

                Try

                    gReFirstFld = ""
                    gReSecFld = ""
                    Mul_AppendSecTblList = New ArrayList
                    Dim intCheckCount1 As Integer = 0

                    Dim J As Integer
                    Dim separator As String
                    For J = 0 To Chlb_WorkshtList.Items.Count - 1
                        separator = Chlb_WorkshtList.Items(J).ToString() + "$"

                        If Chlb_WorkshtList.GetItemChecked(J) = True Then
                            intCheckCount1 = intCheckCount1 + 1
                            Mul_AppendSecTblList.Add(separator)

                        End If
                    Next J

                    ' No sheet checked: the new workbook is closed unsaved and its file is deleted
                    ' from disk, so the empty .xlsx just saved does not remain. The shared
                    ' worksheet lists are not cleared on this path.
                    If intCheckCount1 = 0 Then

                        MessageBox.Show("Please select at least one secondary file to Append Files", "eCAAT", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)

                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.Workbooks.Item(WorkbookName).Close(False)
                        File.Delete(Txt_FolderPath.Text + "\" + WorkbookName)
                        DialogResult = Windows.Forms.DialogResult.None
                        Call EndProgressBar()
                        Exit Sub
                    End If

                    ' Same field-list construction and sc_no removal as in active-workbook mode.
                    ' An empty Mul_PriFileFldOrder throws in Substring and ends in the Catch
                    ' below.
                    For i As Integer = 0 To Mul_PriFileFldOrder.Count - 1
                        gReSecFld = gReSecFld + "[" & Mul_PriFileFldOrder.Item(i) & "],"
                        gReFirstFld = gReFirstFld + "a.[" & Mul_PriFileFldOrder.Item(i) & "],"
                    Next
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1)

                    gReSecFld = gReSecFld.Replace("[sc_no],", Nothing)
                    '------------------------------------------ To filter the results for diff ranges -----------------------------------
                    If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " + Trim(txtCondition.Text)
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " + " sc_no" + " BETWEEN " + txtFrom.Text + " AND " + txtTo.Text
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " + Trim(txtCondition.Text) + " AND " + " sc_no" + " BETWEEN " + txtFrom.Text + " AND " + txtTo.Text
                    End If

                    '----------------------------------------------------------------------------------------------------------------------------

                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    Try
                        Call AppendFilesMultiple_UsingMacro()
                        ' AppendFileName takes the sheet active after the macro; if the macro
                        ' throws, the earlier value remains.
                        AppendFileName = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Catch ex As Exception

                    End Try

                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()


                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim mystr As String = Nothing
                        Dim m As Integer = 50
                        ' Same header-formatting scan as in active-workbook mode: columns 50 down
                        ' to 1, with Cnt columns set to General and amount or total columns set to
                        ' Comma.
                        Do While m >= 1
                            mystr = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Value
                            Try
                                If mystr.Contains("Debit") And mystr.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress1 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress1 = REMOVEALPHA(myadress1)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress1 & "").entirecolumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                ElseIf mystr.Contains("Credit") And mystr.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress1 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress1 = REMOVEALPHA(myadress1)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress1 & "").entirecolumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                ElseIf mystr.Contains("Debit") Or mystr.Contains("Credit") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress2 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress2 = REMOVEALPHA(myadress2)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress2 & "").entirecolumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                ElseIf mystr.Contains("Expenditure") And mystr.Contains("Cnt") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress3 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress3 = REMOVEALPHA(myadress3)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress3 & "").entirecolumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                                ElseIf mystr.Contains("Expenditure") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress = REMOVEALPHA(myadress)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress & "").entirecolumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                ElseIf mystr.Contains("Sum") Or mystr.Contains("Total") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, m).Select()
                                    Dim myadress8 As Object = Globals.ThisAddIn.Application.Selection.Address
                                    myadress8 = REMOVEALPHA(myadress8)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & myadress8 & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception

                            End Try
                            m = m - 1
                        Loop

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                    Try
                        Call EmpRow()

                    Catch ex As Exception

                    End Try

                    ' Unlike active-workbook mode, no WrapText or AutoFit pass runs here.
                    Call EnableDisableMenuAfterExcelView()

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    Globals.ThisAddIn.Application.DisplayFormulaBar = True

                    Call EndProgressBar()
                    ' The form closes, but the sub keeps going to copy sheets into the new
                    ' workbook.
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Catch ex As Exception

                    ' On failure the sub exits before any sheet is copied. The new workbook is
                    ' left open as saved.
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Call EndProgressBar()
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End Try

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Catch ex As Exception

            End Try


            Try

                ' Adds the checked sheet names, without the "$" suffix, to whatever
                ' AryLstWorksheets already holds.
                For i As Integer = 0 To Chlb_WorkshtList.CheckedItems.Count - 1
                    GlobalVariable1.AryLstWorksheets.Add(CStr((Chlb_WorkshtList.CheckedItems(i)).ToString))
                Next

            Catch ex As Exception

            End Try

            Try
                ' Consolidation here runs after header formatting and before the sheets are copied
                ' into the new workbook.
                If Chk_MultipleConsolidateColumns.Checked = True Then
                    Call Consolidate_MultipleSheetlogic()
                End If
            Catch ex As Exception

            End Try

            Try
                ' Alerts stay off for the whole copy and delete sequence below.
                Globals.ThisAddIn.Application.DisplayAlerts = False

                For i As Integer = 0 To GlobalVariable1.AryLstWorksheets.Count - 1
                    Try

                        ' If Chk_SourceFile is checked, every listed sheet is copied. Otherwise
                        ' only names containing "Append" are copied. Each copy is placed right
                        ' after "Sheet1", so copying A then B yields Sheet1, B, A. A missing
                        ' "Sheet1" or sheet name throws, and the inner Catch skips that entry.
                        If Chk_SourceFile.Checked = True Then
                            Dim NameofWorkSheet As String = Nothing
                            NameofWorkSheet = GlobalVariable1.AryLstWorksheets(i).ToString
                            Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(NameofWorkSheet).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(NameofWorkSheet).Copy(after:=Globals.ThisAddIn.Application.Workbooks.Item(WorkbookName).Worksheets("Sheet1"))
                        Else
                            Dim NameofWorkSheet As String = Nothing
                            NameofWorkSheet = GlobalVariable1.AryLstWorksheets(i).ToString
                            Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()
                            If NameofWorkSheet.Contains("Append") Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(NameofWorkSheet).Select()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(NameofWorkSheet).Copy(after:=Globals.ThisAddIn.Application.Workbooks.Item(WorkbookName).Worksheets("Sheet1"))
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                Next


                ' Sheets listed in AryDelWorksheets are removed from Cp. Afterwards the new
                ' workbook is activated and sheet gReMaxVal is selected. An exception here turns
                ' DisplayAlerts back on.
                For i As Integer = 0 To GlobalVariable1.AryDelWorksheets.Count - 1
                    Dim NameofWorkSheet As String = Nothing
                    NameofWorkSheet = GlobalVariable1.AryDelWorksheets(i).ToString
                    Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(NameofWorkSheet).Delete()
                Next
                Globals.ThisAddIn.Application.Workbooks.Item(WorkbookName).Activate()
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(GlobalVariable1.gReMaxVal).Select()
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Catch ex As Exception
                ' Restores alerts if a delete, an activation or the gReMaxVal selection fails
                ' partway.
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End Try

            ' Clears the shared lists once the copy and delete steps have consumed them.
            GlobalVariable1.AryLstWorksheets.Clear()
            GlobalVariable1.AryDelWorksheets.Clear()
        End If

        Try
            ' Runs in both modes, and also when neither radio button is checked. In both cases the
            ' sheets in Ary_Mul_AppendFile_Del are deleted from Cp.
            If Chk_SourceFile.Checked = True Then
                Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()
                Dim k As Integer
                ' If a listed sheet no longer exists, Sheets(name) throws and control jumps to the
                ' outer Catch. The rest of this block, including the activation of WorkbookName,
                ' is then skipped.
                For k = 0 To Ary_Mul_AppendFile_Del.Count - 1
                    Dim NameofWorkSheet As String = Nothing
                    NameofWorkSheet = Ary_Mul_AppendFile_Del.Item(k).ToString()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Sheets(NameofWorkSheet).Delete()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                Next
            Else
                ' Without Chk_SourceFile, the marked sheets are deleted and then every "Append"
                ' sheet is swept from Cp as well.
                Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()
                Dim k As Integer
                For k = 0 To Ary_Mul_AppendFile_Del.Count - 1
                    Dim NameofWorkSheet As String = Nothing
                    NameofWorkSheet = Ary_Mul_AppendFile_Del.Item(k).ToString()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Sheets(NameofWorkSheet).Delete()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                Next
                Try
                    Dim m As Integer = 0
                    ' Sheets are walked from last to first so that deleting one does not shift the
                    ' index of sheets still to be visited. Any sheet whose name contains "Append"
                    ' (case-sensitive) is removed. "$" and "'" are stripped first, and the
                    ' stripped name is used only for the match; the sheet is removed by index.
                    For m = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count To 1 Step -1
                        Dim workshtName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(m).Name
                        workshtName = workshtName.Replace("$", "")
                        workshtName = workshtName.Replace("'", "")

                        If workshtName.Contains("Append") Then
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(m).Delete()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                        End If

                    Next

                Catch ex As Exception

                End Try

            End If
            ' Brings the output workbook to the front. If WorkbookName names no open workbook,
            ' Item throws and the Catch below restores alerts.
            Globals.ThisAddIn.Application.Workbooks.Item(WorkbookName).Activate()
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

        Try
            ' Runs last whatever happened above; any error it raises is ignored.
            Call Delete_DisplayFlds()
        Catch ex As Exception

        End Try

    End Sub


End Class
