' Runs a two-date-field aging stratification from this form's settings and writes the results into
' Excel for each listed workbook and worksheet. It first checks that two different date fields are
' chosen and that the intervals grid holds numeric lower and upper bounds. It then fills shared
' global variables (query fragments, bounds, range values, group-by text) and copies them into the
' audit-log globals. With the form closed, it walks each workbook in eLambda_WorkbookNames and
' each matching sheet in eLambda_WorksheetNames, running Add_Column, FrmResultsEarlyBinding, and
' then Load_to_Excel_Sheet, EmpCol and PivotTableMacro. Afterwards it deletes the Compute_DateDiff
' columns from the source sheet and gives two column ranges a date format. Option Compare Text
' makes the String comparisons made with = in this file case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports WINCER_PF

Partial Public Class FrmStratifyAgingTwoFlds
    Inherits System.Windows.Forms.Form

    Private Sub eLambda_3DStratifyAgingTwoFlds_Function()
        ' Screen updating and alerts are turned off here, and each exit path below turns them back
        ' on.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Cp keeps the name of the workbook that was active when the run began, before the loop
        ' below activates other workbooks.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Try
            ' Under Option Compare Text, field names that differ only in letter case count as the
            ' same field; an unselected combo leaves SelectedItem Nothing, which throws into the
            ' outermost Catch and the final cleanup.
            If Cbo_Pri_DateFld.SelectedItem.ToString = Cbo_Sec_DateFld.SelectedItem.ToString Then
                MessageBox.Show("Primary and Secondary fields are same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                System.Windows.Forms.Application.DoEvents()
                ' The form is disposed rather than left open, so other fields can only be picked
                ' by opening it again.
                Me.Dispose()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Exit Sub
            Else
                EmptyGlobalVariables()

                Dim temp_val As String = Nothing
                ErrorProvider1.Clear()
                gReActualcond = Nothing
                Dim tot_rows As Integer = dgIntervals1.Rows.Count
                gLowerBound.Clear()
                gUpperBound.Clear()
                Dim rowCnt As Integer = dgIntervals1.RowCount

                ' Each validation exit below switches to the first tab, marks the grid through
                ' ErrorProvider1 and sets DialogResult to None, so a modal dialog stays open for
                ' correction.
                If dgIntervals1.RowCount = 0 Then
                    tabCtrlAnalysisAging.SelectedIndex = 0
                    ErrorProvider1.SetError(dgIntervals1, "Please Provide Aging Intervals")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                ElseIf dgIntervals1.RowCount = 1 And dgIntervals1.Rows(0).Cells(0).Value = Nothing Then
                    tabCtrlAnalysisAging.SelectedIndex = 0
                    ErrorProvider1.SetError(dgIntervals1, "Please Provide Aging Intervals")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                Try
                    Try
                        ' Both lists were cleared just above, so in this path the block always
                        ' runs.
                        If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                            With dgIntervals1
                                ' The loop stops at tot_rows - 2, so the grid's last row is never
                                ' read; with 4 rows, rows 0 to 2 supply three lower and three
                                ' upper bounds.
                                For row As Integer = 0 To tot_rows - 2
                                    ' A non-numeric bound ends the run with the form left open,
                                    ' an error on the grid, and the bound lists cleared.
                                    If IsNumeric(.Rows(row).Cells(0).Value) Then
                                        gLowerBound.Add(.Rows(row).Cells(0).Value)
                                    Else
                                        gLowerBound.Clear()
                                        gUpperBound.Clear()
                                        tabCtrlAnalysisAging.SelectedIndex = 0
                                        ErrorProvider1.SetError(dgIntervals1, "Please Provide Aging Intervals")
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                                        Exit Sub
                                    End If
                                    If IsNumeric(.Rows(row).Cells(1).Value) Then
                                        gUpperBound.Add(.Rows(row).Cells(1).Value)
                                    Else
                                        gLowerBound.Clear()
                                        gUpperBound.Clear()
                                        tabCtrlAnalysisAging.SelectedIndex = 0
                                        ErrorProvider1.SetError(dgIntervals1, "Please Provide Aging Intervals")
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                                        Exit Sub
                                    End If
                                Next
                            End With
                        End If
                    Catch ex As Exception
                    End Try
                    ' Any exception while reading the grid is swallowed by the Catch above, and
                    ' the run continues with whatever bounds were already added. These two strings
                    ' are SQL select-list fragments: a row count and a sum of Compute_DateDiff,
                    ' each with a bracketed alias.
                    gReSecFld = "COUNT(*) AS [Count_Compute_DateDiff]"
                    gRePeriodType = "Sum(Compute_DateDiff) As [Sum_Compute_DateDiff]"

                    ' The primary date field goes into gReMaxVal1 and the secondary into
                    ' gReMinVal1; the same two values later become ALgReRngFrom and ALgReRngTo for
                    ' the audit trail.
                    gReMaxVal1 = Cbo_Pri_DateFld.SelectedItem.ToString
                    gReMinVal1 = Cbo_Sec_DateFld.SelectedItem.ToString
                    ' The min, max and increment values are kept as the raw text of their boxes.
                    gReMinVal = Txt_TF_MinVal.Text
                    gReMaxVal = Txt_TF_MaxVal.Text
                    gReIncrVal = Txt_TF_IncVal.Text
                    AddGroupByFieldsPost(lstGrpSelFlds)
                    ' In Visual Basic, comparing a String to Nothing with = is also true for an
                    ' empty string, so an empty group-by result also leaves gReGroupCmd and
                    ' gReComma empty.
                    If gReGroupBy = Nothing Then
                        gReGroupCmd = Nothing
                        gReComma = Nothing
                    Else
                        gReGroupCmd = "Group By"
                        gReComma = ","
                    End If
                    'Store the variables for audit trail
                    EmptyAuditLogVariables()

                    ' These audit values are copies taken now; gReFirstFld itself is only set
                    ' inside the sheet loop below.
                    ALgReFirstFld = "Compute_DateDiff"
                    ALgReSecFld = gReSecFld
                    ALgReMaxVal = gReMaxVal
                    ALgReMinVal = gReMinVal
                    ALgReIncrVal = gReIncrVal
                    ALgRePeriodType = gRePeriodType
                    ALgReintFld = gReintFld

                    Try
                        ' The bounds are joined with a trailing comma that TrimEnd then removes;
                        ' for example, lower bounds 0, 31 and 61 build "0,31,61," and end as
                        ' "0,31,61".
                        For i As Integer = 0 To gLowerBound.Count - 1
                            ALgLowerBound = ALgLowerBound & gLowerBound.Item(i) & ","
                        Next
                        ALgLowerBound = ALgLowerBound.TrimEnd(",")
                        For i As Integer = 0 To gUpperBound.Count - 1
                            AlgUpperBound = AlgUpperBound & gUpperBound.Item(i) & ","
                        Next
                        AlgUpperBound = AlgUpperBound.TrimEnd(",")
                    Catch ex As Exception
                    End Try

                    '' Audit Trail
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReActualFuncName = "3D_AgingStratify"
                    ALgRechkFunc = "3D_AgingStratify"
                    ALgReRngFrom = gReMaxVal1
                    ALgReRngTo = gReMinVal1

                    ' The cursor and formula bar are restored before the form closes and the long
                    ' sheet loop begins.
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True

                    ' Closing the form does not stop this method; the rest runs with the form
                    ' closed, and this method does not read the form's controls again.
                    Me.Close()
                    GFName = "3D_AgingStratify"
                    If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then 'BG_Status is for whether to deal with analysis background or not
                        Empty_Gridview_on_page_Load()
                    End If
                    ' Each listed workbook is made active through its window, and all sheet work
                    ' below acts on that active workbook.
                    For ms As Integer = 0 To eLambda_WorkbookNames.Count - 1
                        Dim wbkname As String = eLambda_WorkbookNames(ms).ToString
                        Try
                            ' If activation fails, this workbook is skipped.
                            Globals.ThisAddIn.Application.Windows(wbkname).Activate()
                        Catch ex As Exception
                            Continue For
                        End Try
                        ' s holds the full path of the workbook now being processed.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim wsn As New ArrayList
                        Try
                            ' Sheet names are collected so that listed sheets missing from this
                            ' workbook can be skipped; a failure while listing leaves wsn partial,
                            ' so the sheets not yet listed are skipped.
                            For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                wsn.Add(sheet.Name)
                            Next
                        Catch ex As Exception
                        End Try
                        For ms1 = 0 To eLambda_WorksheetNames.Count - 1
                            Dim MastSheet As String = eLambda_WorksheetNames(ms1).ToString

                            ' ArrayList.Contains compares with Equals, so this match is
                            ' case-sensitive despite Option Compare Text; a missing sheet jumps to
                            ' NextSheet, which still ends the progress bar and saves.
                            If wsn.Contains(MastSheet) Then
                            Else
                                GoTo NextSheet
                            End If

                            Try
                                ' Add_Column works on the active sheet, so the listed sheet is selected
                                ' first.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(MastSheet).Select()
                                Add_Column()
                                ' A failure in selecting the sheet, in Add_Column or in saving is
                                ' swallowed, and the sheet is still processed.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Catch ex As Exception
                            End Try
                            ' Set for each sheet; the audit trail records this same field
                            ' name.
                            gReFirstFld = "Compute_DateDiff"
                            gReSecFld = "COUNT(*) AS [Count_Compute_DateDiff]"
                            processThread.Show("Loading """ & MastSheet & """ Results...Please Wait")
                            tabname = MastSheet & "$"
                            Dim n As New FrmNavigate
                            STartProgressBar()
                            With n
                                ' A False result shows WINCER_Err_Msg and leaves the whole method,
                                ' so no further sheets or workbooks are processed.
                                If FrmResultsEarlyBinding() Then
                                    ' An empty first table in cDs only reports "No Records Found";
                                    ' the run then goes on to the column cleanup for this sheet
                                    ' and then to the next sheet.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        Load_to_Excel_Sheet()
                                        EmpCol()
                                        PivotTableMacro()
                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            End With
                            Try

                                ' Selecting the source sheet again makes it the sheet that the
                                ' column scan below works on.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(MastSheet).Select()
                                Dim Excel_Cell_Data As String = Nothing
                                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                ' Header cells in columns 100 down to 1 are scanned right to left,
                                ' so deleting a column never shifts a column still waiting to be
                                ' checked; only the first 100 columns are examined.
                                For t2 = 100 To 1 Step -1
                                    Excel_Cell_Data = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, t2).Value
                                    Try
                                        ' An empty header cell leaves Excel_Cell_Data as Nothing,
                                        ' so Contains throws and the Catch skips that column;
                                        ' Contains is case-sensitive and matches the text anywhere
                                        ' in the header.
                                        If Excel_Cell_Data.Contains("Compute_DateDiff") Then
                                            Globals.ThisAddIn.Application.ActiveSheet.Columns(t2).Select()
                                            Globals.ThisAddIn.Application.Selection.Delete()
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                Try
                                    ' If SecondarySheetName cannot be selected, the source sheet
                                    ' stays active, and the row count and date formatting below
                                    ' apply to it instead.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SecondarySheetName).Select()
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

                                Catch ex As Exception
                                End Try

                                Dim xRange As String = Nothing
                                Dim RngTo As String = Nothing
                                Dim xRange1 As String = Nothing
                                Dim RngTo1 As String = Nothing

                                ' Rows_Cnt is the used-range row count of the active sheet and
                                ' serves as the last row of both formatted ranges.
                                Dim Rows_Cnt As Integer = CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count)

                                '1st
                                xRange = REMOVEALPHA(RngToConvert)
                                ' The end cell is the REMOVEALPHA result for RngToConvert with
                                ' Rows_Cnt appended; with 120 used rows it is that result followed
                                ' by "120", and the range runs from RngToConvert to that cell.
                                RngTo = xRange & CStr(Rows_Cnt)
                                Try
                                    Globals.ThisAddIn.Application.Range(RngToConvert & ":" & RngTo).Select()
                                    ' A bad address is swallowed by the Catch, and the second
                                    ' range is still tried.
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                Catch ex As Exception
                                End Try
                                '2nd
                                xRange1 = REMOVEALPHA(RngToConvert1)
                                ' The second range repeats the same steps, starting from
                                ' RngToConvert1.
                                RngTo1 = xRange1 & CStr(Rows_Cnt)
                                Try
                                    Globals.ThisAddIn.Application.Range(RngToConvert1 & ":" & RngTo1).Select()
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                Catch ex As Exception
                                End Try
                            Catch ex As Exception
                            End Try
                            ' The workbook is saved after each processed sheet, again at
                            ' NextSheet, and once more after all of the workbook's sheets.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
NextSheet:
                            ' EndProgressBar runs here for skipped sheets as well as for processed
                            ' ones.
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                Catch ex As Exception
                    ' Any other failure from the bound reading through the workbook loop closes
                    ' the form, ends the progress bar, shows WINCER_Err_Msg and stops work on all
                    ' remaining workbooks.
                    Me.Close()
                    EndProgressBar()
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End Try
            End If
        Catch ex As Exception
        End Try
        ' This point is reached after a normal finish and after any exception swallowed by the
        ' outermost Catch, so the form is closed and screen settings restored either way.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
End Class
