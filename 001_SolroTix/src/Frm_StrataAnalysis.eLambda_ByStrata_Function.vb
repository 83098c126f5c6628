' Runs a numeric stratification over chosen worksheets of chosen open workbooks, using interval
' bounds typed into a grid on this form, and merges the per-field result sheets into one report
' sheet. The interval rows are checked and copied into the shared gLowerBound and gUpperBound
' lists. Then, for each workbook, sheet and checked field, shared gRe* globals and their audit-log
' AL* copies are set before FrmResultsEarlyBinding and Load_to_Excel_Sheet are called. Afterwards
' the sheets listed in Ary_SheetName are copied onto Org_SheetName, side by side or stacked, then
' deleted and formatted. Option Compare Text makes the = and <> string tests here
' case-insensitive.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Color
Imports System.Windows.Forms.DataVisualization.Charting
Imports SolroTix.GlobalVariable1
Imports SolroTix.WINCER_PF
Imports System.Windows.Forms
Imports SolroTix.ServiceLayer
Imports SolroTix.Frm_PopupText
Imports System.Drawing.Drawing2D
Imports WINCER_Tab.CustomTabControl
Partial Public Class Frm_StrataAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The method keeps all of its state in shared fields rather than locals, so the order of
    ''' assignments below matters to the calls that follow them. Excel's screen updating and alerts
    ''' are switched off for the whole run and are switched back on at the normal end and at the
    ''' error exits that restore them.
    ''' </summary>
    Private Sub eLambda_ByStrata_Function()

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Ary_SheetName is cleared here and only read later in this method, so the merge and
        ' delete steps work only on sheet names added during this run.
        Ary_SheetName.Clear()
        EmptyGlobalVariables()
        gReActualcond = Nothing
        ' B counts every grid row, including the final row that the bounds loop below leaves out.
        Dim B As Integer = dgIntervals.Rows.Count
        gLowerBound.Clear()
        gUpperBound.Clear()
        gReGroupBy = Nothing
        gReGroupByQry = Nothing

        Dim t As Integer
        t = dgIntervals.RowCount
        ' An empty grid stops the run before anything is changed and leaves the form open, because
        ' DialogResult is set to None.
        If dgIntervals.RowCount = 0 Then
            tabCtrlNumericStrat.SelectedIndex = 0
            MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Exit Sub
        ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
            tabCtrlNumericStrat.SelectedIndex = 0
            MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Exit Sub
        Else
            ' Both lists were cleared just above, so this test always passes and the bounds are
            ' rebuilt from the grid on every run.
            If (gLowerBound.Count = 0 And gUpperBound.Count = 0) Then
                With dgIntervals
                    ' The loop stops at B - 2, which skips the last grid row. With 4 rows, rows 0
                    ' to 2 are read.
                    For i As Integer = 0 To B - 2

                        ' Any non-numeric lower bound stops the whole run. Values are stored
                        ' exactly as the cell returned them, and index i in both lists refers to
                        ' the same grid row.
                        If IsNumeric((.Rows(i).Cells(0).Value)) Then
                            gLowerBound.Add(.Rows(i).Cells(0).Value)
                        Else
                            tabCtrlNumericStrat.SelectedIndex = 0
                            MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Exit Sub
                        End If
                        ' The upper bound of the same row is checked in the same way, so an error
                        ' in either column leaves the two lists at unequal lengths before the
                        ' exit.
                        If IsNumeric((.Rows(i).Cells(1).Value)) Then
                            gUpperBound.Add(.Rows(i).Cells(1).Value)
                        Else
                            tabCtrlNumericStrat.SelectedIndex = 0
                            MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Exit Sub
                        End If


                    Next
                End With
            End If

            EmptyGlobalVariables()
            ' gmax and gmin are reset so that values from an earlier run do not survive when the
            ' lookup inside the sheet loop fails.
            gmax = Nothing
            gmin = Nothing

            ' Each named workbook is handled in turn. Its sheets are processed inside it, and the
            ' workbook is saved after each sheet and again at the end.
            For intcnt As Integer = 0 To eLambda_WorkbookNames.Count - 1

                Dim strwbname As String
                strwbname = eLambda_WorkbookNames(intcnt).ToString

                ' The workbook is found by its window caption, and activating that window makes it
                ' the ActiveWorkbook that every later call uses.
                Try
                    ' If the window cannot be activated, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(strwbname & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' s keeps the full path of the workbook now being processed, in a shared field.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName


                'collect the sheet names of the selected workbook
                Dim wbSheets As New ArrayList
                ' If enumerating the sheets fails partway through, the error is swallowed and the
                ' names gathered so far are used.
                Try
                    For Each wsheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        wbSheets.Add(wsheet.Name())
                    Next
                Catch ex As Exception

                End Try

                For inwb As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim strtabn As String = eLambda_WorksheetNames(inwb).ToString

                    ' ArrayList.Contains compares with Equals, so this sheet-name match is
                    ' case-sensitive even under Option Compare Text.
                    If wbSheets.Contains(strtabn) Then

                    Else
                        ' A requested sheet missing from this workbook is skipped, but the
                        ' progress bar is ended and the workbook is still saved first.
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Continue For
                    End If

                    processThread.Show("Loading " & """" & strtabn & """" & " Results...Please Wait")

                    ' tabname is the shared sheet reference for this sheet, formed from the sheet
                    ' name with a dollar sign appended.
                    tabname = strtabn & "$"


                    Try
                        ' t_int is the index of the final grid row, which the bounds loop skipped.
                        Dim t_int As Integer = dgIntervals.Rows.Count - 1
                        Try

                            ' gmin comes from the first row's lower bound, and gmax from the upper
                            ' bound of row t_int - 1, the last row that was read. With 4 rows,
                            ' gmax comes from row 2. With a single row the index is -1, the error
                            ' is swallowed and gmax stays Nothing.
                            gmin = dgIntervals.Rows(0).Cells(0).Value
                            gmax = dgIntervals.Rows(t_int - 1).Cells(1).Value
                        Catch
                        End Try

                        GFName = "StrataAnalysis"


                        ' Each checked field gets its own pass, and one results call is made for
                        ' each pass.
                        For i As Integer = 0 To cboFieldToStratify.CheckedItems.Count - 1
                            ' Both field globals get the same bracketed name, so a checked item
                            ' Amount becomes [Amount].
                            gReFirstFld = "[" & cboFieldToStratify.CheckedItems.Item(i).ToString & "]"
                            gReSecFld = "[" & cboFieldToStratify.CheckedItems.Item(i).ToString & "]"
                            gReMinVal = txtResultMinValue.Text
                            gReMaxVal = txtResultMaxValue.Text
                            gReIncrVal = txtResultIncrementValue.Text

                            ' Trim of an empty text box compares equal to Nothing, because VB
                            ' treats Nothing as an empty string here. The two OptRange branches
                            ' set only the display text, so gReActualcond keeps the Nothing
                            ' assigned at the start and no WHERE clause is built in range mode.
                            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                                gReCondtoDisp = Nothing
                                gReActualcond = Nothing
                            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then

                                gReCondtoDisp = Trim(txtCondition.Text)
                                ' The clause starts with a space so it can be appended to other
                                ' text. A condition of Amount > 0 becomes " WHERE Amount > 0".
                                gReActualcond = " WHERE " & Trim(txtCondition.Text)

                            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then

                                gReCondtoDisp = Trim(txtCondition.Text)

                            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then

                                gReCondtoDisp = Trim(txtCondition.Text)

                            End If


                            ' If neither radio button is checked, gRePeriodType keeps whatever
                            ' value it held before.
                            If Rb_RowWise.Checked = True Then
                                gRePeriodType = "Row-Wise"
                            ElseIf Rb_ColWise.Checked = True Then
                                gRePeriodType = "Column-Wise"
                            End If

                            gReRngFrom = txtFrom.Text
                            gReRngTo = txtTo.Text

                            ' The audit-log variables are emptied first and then filled from the
                            ' gRe* values just set.
                            EmptyAuditLogVariables()

                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal


                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo

                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond

                            Try

                                ' This joins the bounds into one text value. Bounds 0, 100 and 500
                                ' give "0,100,500" once the trailing comma is trimmed.
                                For intlow As Integer = 0 To gLowerBound.Count - 1
                                    ALgLowerBound = ALgLowerBound & gLowerBound(intlow) & ","
                                Next
                                ' If the list is empty, the string is still Nothing and TrimEnd
                                ' throws. The Catch then also skips the upper-bound list.
                                ALgLowerBound = ALgLowerBound.TrimEnd(",")


                                For intup As Integer = 0 To gUpperBound.Count - 1
                                    AlgUpperBound = AlgUpperBound & gUpperBound(intup) & ","
                                Next
                                AlgUpperBound = AlgUpperBound.TrimEnd(",")
                            Catch ex As Exception

                            End Try

                            ALgReActualFuncName = "StrataAnalysis"
                            ALgRechkFunc = "StrataAnalysis"

                            Try

                                ' A new list is created for each field, holding only the input
                                ' fields that are currently checked.
                                gRESelFld_ToDis = New ArrayList()

                                For i1 As Integer = 0 To Lst_SelInputFld.Items.Count - 1

                                    If Lst_SelInputFld.GetItemChecked(i1) Then
                                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i1).ToString())
                                    End If


                                Next

                            Catch ex As Exception

                            End Try

                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Globals.ThisAddIn.Application.DisplayFormulaBar = True

                            ' Closing the form does not end this method. The remaining fields, the
                            ' merge and the formatting all still run after the window closes.
                            Me.Close()

                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgReIncrVal = gReIncrVal

                            ' ALgReintFld is copied from gReintFld, which this method never
                            ' assigns, so it carries whatever value that field already holds.
                            ALgReintFld = gReintFld

                            ALgRePeriodType = gRePeriodType
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond

                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ' Both strings are reset before they are rebuilt. Without the reset,
                            ' "0,100" would become "0,1000,100" on the second pass.
                            ALgLowerBound = Nothing
                            AlgUpperBound = Nothing

                            Try
                                For intlow As Integer = 0 To gLowerBound.Count - 1
                                    ALgLowerBound = ALgLowerBound & gLowerBound(intlow) & ","
                                Next
                                ALgLowerBound = ALgLowerBound.TrimEnd(",")


                                For intup As Integer = 0 To gUpperBound.Count - 1
                                    AlgUpperBound = AlgUpperBound & gUpperBound(intup) & ","
                                Next
                                AlgUpperBound = AlgUpperBound.TrimEnd(",")
                            Catch ex As Exception

                            End Try

                            ALgReActualFuncName = "StrataAnalysis"

                            ' Under Option Compare Text, a status of yes in any letter case passes
                            ' this test.
                            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then

                                Empty_Gridview_on_page_Load()

                            End If


                            Dim FrmNav As New FrmNavigate
                            STartProgressBar()
                            With FrmNav
                                ' A True result with zero rows in the first table only ends the
                                ' progress bar, and the loop moves on to the next field.
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    Else
                                        Load_to_Excel_Sheet()
                                    End If

                                Else
                                    ' A failed results call ends the whole method, so no later
                                    ' field, sheet or workbook is processed and no merge takes
                                    ' place.
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    ' ScreenUpdating and DisplayAlerts are turned back on before
                                    ' returning here.
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            End With

                        Next

                        Try


                            ' In row-wise mode, each result block is pasted to the right of the
                            ' existing content on Org_SheetName.
                            If Rb_RowWise.Checked = True Then

                                Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                                Globals.ThisAddIn.Application.Range("A1").Select()

                                For intsh As Integer = 0 To Ary_SheetName.Count - 1


                                    Dim AlDestTabName As String = Nothing
                                    AlDestTabName = Ary_SheetName.Item(intsh).ToString

                                    Globals.ThisAddIn.Application.Sheets(AlDestTabName & "").Select()
                                    Globals.ThisAddIn.Application.Range("A1").Select()
                                    ' These two End calls widen the selection from A1 to the right
                                    ' and then down. A blank cell in row 1 or column A cuts the
                                    ' copied block short.
                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                                    Globals.ThisAddIn.Application.Selection.Copy()
                                    Globals.ThisAddIn.Application.Sheets(Org_SheetName & "").Select()

                                    'code to paste
                                    Dim intEmpCol As Integer = 0

                                    'Get last used column in ROW
                                    intEmpCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                                    'Paste into the next empty column after all results

                                    intEmpCol += 1
                                    ' UsedRange.Columns.Count plus one gives the paste column.
                                    ' With 6 used columns the block lands in column 7, row 1. This
                                    ' matches the last column only if the used range starts at
                                    ' column A.
                                    Globals.ThisAddIn.Application.Cells(1, intEmpCol).Select()
                                    Globals.ThisAddIn.Application.ActiveSheet.Paste()

                                    ' All columns on the sheet are autofitted after each paste,
                                    ' not just the new ones.
                                    Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                                    Globals.ThisAddIn.Application.Range("A1").Select()
                                Next

                                ' Alerts are turned off again so that deleting the sheets does not
                                ' ask for confirmation.
                                Globals.ThisAddIn.Application.DisplayAlerts = False

                                For intsh As Integer = 0 To Ary_SheetName.Count - 1


                                    Dim d As String = Nothing
                                    d = Ary_SheetName.Item(intsh).ToString


                                    Globals.ThisAddIn.Application.Sheets(d & "").Select()
                                    ' Copy mode is cleared before each delete, so the pending copy
                                    ' marquee is gone by the time the sheet is removed.
                                    Globals.ThisAddIn.Application.Application.CutCopyMode = 0
                                    Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()

                                Next



                                Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                                Globals.ThisAddIn.Application.Range("A1").Select()

                                '''To Set the display for Columns and Rows of the Report

                                Try
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    Globals.ThisAddIn.Application.DisplayAlerts = False

                                    ' The formatting pass scans header cells in row 1 from column
                                    ' 50 down to column 1. Columns to the right of 50 are never
                                    ' formatted.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()


                                    Dim Clourtext As String = Nothing
                                    Dim j As Integer = 50
                                    Do
                                        ' An empty header cell gives Nothing, so Contains throws
                                        ' and the Catch skips that column.
                                        Clourtext = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value

                                        Try
                                            ' String.Contains is case-sensitive even under Option
                                            ' Compare Text. Headers containing Range keep their
                                            ' formatting.
                                            If Clourtext.Contains("Range") Then

                                            Else

                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                                                Dim a As Object
                                                ' The cell address is passed through REMOVEALPHA,
                                                ' and the result selects the whole column for right
                                                ' alignment.
                                                a = Globals.ThisAddIn.Application.Selection.Address
                                                a = REMOVEALPHA(a)

                                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & a & "").EntireColumn.Select()


                                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight

                                                ' PercOfCount is tested before Cnt. Columns whose
                                                ' header contains Cnt keep their number format, and
                                                ' all other columns get the Comma style.
                                                If Clourtext.Contains("PercOfCount") Then
                                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                                ElseIf Clourtext.Contains("Cnt") Then

                                                Else
                                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                                End If

                                            End If
                                        Catch ex As Exception
                                        End Try


                                        j = j - 1
                                    Loop Until j < 1


                                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                                    ' Row 1 holds the headers, and it is centered after the loop
                                    ' has right-aligned the data columns.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter

                                    EmpCol()
                                    EmpRow()

                                    Try
                                        ' The number of checked fields picks one of Cond2 to
                                        ' Cond5. With one field, or more than five, none of them
                                        ' is called.
                                        If cboFieldToStratify.CheckedItems.Count = 5 Then
                                            Cond5()
                                        ElseIf cboFieldToStratify.CheckedItems.Count = 4 Then
                                            Cond4()
                                        ElseIf cboFieldToStratify.CheckedItems.Count = 3 Then
                                            Cond3()
                                        ElseIf cboFieldToStratify.CheckedItems.Count = 2 Then
                                            Cond2()
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    Globals.ThisAddIn.Application.Range("A1").Select()


                                Catch ex As Exception
                                End Try

                                EndProgressBar()

                            ElseIf Rb_ColWise.Checked = True Then
                                ' In column-wise mode, each result block is stacked below the
                                ' existing content on Org_SheetName instead of beside it.
                                Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                                Globals.ThisAddIn.Application.Range("A1").Select()

                                'code to loop the selected tabs


                                For intsh As Integer = 0 To Ary_SheetName.Count - 1


                                    Dim AlDestTabName As String = Nothing
                                    AlDestTabName = Ary_SheetName.Item(intsh).ToString

                                    Globals.ThisAddIn.Application.Sheets(AlDestTabName & "").Select()
                                    Globals.ThisAddIn.Application.Range("A1").Select()


                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                                    Globals.ThisAddIn.Application.Selection.Copy()

                                    Globals.ThisAddIn.Application.Sheets(Org_SheetName & "").Select()

                                    'code to paste


                                    Dim intEmpRow As Integer = 0

                                    'Get last used row in a Column
                                    intEmpRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                                    'Paste into the next empty row after all results

                                    intEmpRow += 1
                                    ' UsedRange.Rows.Count plus one gives the paste row. With 12
                                    ' used rows the block starts at row 13, column A.
                                    Globals.ThisAddIn.Application.Cells(intEmpRow, 1).Select()
                                    Globals.ThisAddIn.Application.ActiveSheet.Paste()

                                    Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                                    Globals.ThisAddIn.Application.Range("A1").Select()

                                    ' The first row of each pasted block is centered, so every
                                    ' stacked header row lines up with the others.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(intEmpRow, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter

                                    Globals.ThisAddIn.Application.Range("A1").Select()

                                Next

                                Globals.ThisAddIn.Application.DisplayAlerts = False

                                ' The source sheets are deleted only after all of them have been
                                ' pasted, so every block has been copied before any sheet is
                                ' removed.
                                For intsh As Integer = 0 To Ary_SheetName.Count - 1

                                    Dim d As String = Nothing
                                    d = Ary_SheetName.Item(intsh).ToString


                                    Globals.ThisAddIn.Application.Sheets(d & "").Select()
                                    Globals.ThisAddIn.Application.Application.CutCopyMode = 0
                                    Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()

                                Next

                                Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                                Globals.ThisAddIn.Application.Range("A1").Select()

                                '''To Set the display for Columns and Rows of the Report

                                Try
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    Globals.ThisAddIn.Application.DisplayAlerts = False

                                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                                    ' This is the same header-driven formatting as the row-wise
                                    ' branch, except that no Cond call follows it.
                                    Dim Clourtext As String = Nothing
                                    Dim j As Integer = 50
                                    Do
                                        Clourtext = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                                        Try
                                            If Clourtext.Contains("Range") Then

                                            Else


                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                                                Dim a As Object
                                                a = Globals.ThisAddIn.Application.Selection.Address
                                                a = REMOVEALPHA(a)

                                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & a & "").EntireColumn.Select()


                                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight


                                                If Clourtext.Contains("PercOfCount") Then
                                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                                ElseIf Clourtext.Contains("Cnt") Then

                                                Else
                                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        j = j - 1
                                    Loop Until j < 1


                                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                                    EmpCol()
                                    EmpRow()
                                    Globals.ThisAddIn.Application.Range("A1").Select()


                                Catch ex As Exception
                                End Try

                                EndProgressBar()
                            End If
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception
                        ' Any other error during a sheet closes the form, shows the shared error
                        ' text and ends the whole method.
                        Me.Close()
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        EndProgressBar()

                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True

                        Exit Sub
                    End Try

                    EndProgressBar()
                    ' Each finished sheet is saved at once, so the results already produced stay
                    ' saved if a later sheet fails.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next 'for worksheet

                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Next 'for workbook

            ' Close is called again here because the loops may finish without ever reaching the
            ' Close inside the field loop, for example when every sheet is skipped.
            Me.Close()

            EndProgressBar()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            ' Screen updating and alerts are turned back on only after every workbook has been
            ' processed.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If
    End Sub
End Class
