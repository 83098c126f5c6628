' Validates the date analysis choices on this form, copies them into shared global variables, and
' then shows the result on screen or writes it to Excel. When eLambda_Status is "True", all of
' that work is handed to eLambda_StratumDate_Function. Otherwise the handler checks the output
' location, the two chosen fields and the interval grid, and turns the grid into parallel lower
' and upper bound lists. It then builds the condition text, group-by list, output target and
' audit-log copies, closes this form, and creates Frm_DateAnalysisResult to show or export the
' result. Option Compare Text makes every string "=" test in this file case-insensitive, so
' "true", "none" or "new_wb" match as well.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_DateAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each validation failure returns early and leaves the form open for correction. The Excel
    ''' path ends with Exit Sub and never reaches the audit log or the closing lines at the bottom.
    ''' </summary>
    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click
        ' The "True" branch skips every check below, including the field and interval validation.
        If eLambda_Status = "True" Then
            eLambda_StratumDate_Function()
        Else
            ' gReActualcond is reset explicitly alongside the general reset, so no condition from
            ' an earlier run can remain if a check below returns early.
            EmptyGlobalVariables()
            gReActualcond = Nothing

            ' The flag is kept as the string "True" or "False", not as a Boolean. The ElseIf
            ' covers every case the first test misses.
            If Chk_Statistics.Checked = True Then
                DateStatistics = "True"
            ElseIf Chk_Statistics.Checked = False Then
                DateStatistics = "False"
            End If

            ' Excel Sheet Location
            If Rb_ExcelSheet.Checked = True Then
                ' Only a new workbook needs a save location and a name; "Old_WB" passes with no
                ' checks. In VB, comparing with vbNullString treats Nothing and "" as equal, so an
                ' unset value and an empty value are both rejected.
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = vbNullString Then
                        MessageBox.Show(("Please Enter/Select Workbook save location."), ("eCAAT"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    ElseIf ExcelSheetLoc_WBName = vbNullString Then
                        MessageBox.Show(("Please Enter Workbook Name."), ("eCAAT"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                End If
            End If


            ' The empty Catch swallows any error from this check, and processing then goes on as
            ' if the fields were valid.
            Try
                ' "None" is the unselected placeholder. A list with no selection at all is
                ' treated the same, and OrElse stops before ToString is called on Nothing.
                If cboDateStratFieldToStrat.SelectedItem Is Nothing OrElse cboDateStratFieldToTotal.SelectedItem Is Nothing OrElse cboDateStratFieldToStrat.SelectedItem.ToString = "None" OrElse cboDateStratFieldToTotal.SelectedItem.ToString = "None" Then
                    MessageBox.Show(("Please select fields to Perform Date Analysis."), ("eCAAT"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Return
                End If
            Catch ex As Exception

            End Try

            Try
                Dim item As Integer

                ' Auto-filled intervals are not checked. Only free intervals are tested, and a row
                ' whose start (column 2) equals its end (column 3) is rejected.
                If radioAutoFill.Checked = True Then
                ElseIf radioFreeIntervals.Checked = True Then
                    Dim GridRows As Integer = dgIntervals.Rows.Count
                    ' The loop stops one row short of Rows.Count and skips the last grid row,
                    ' which is the blank entry row when the grid lets users add rows. With 4 rows,
                    ' K runs 0, 1, 2.
                    For K As Integer = 0 To GridRows - 2
                        ' The cell values are Objects, so this "=" is a late-bound comparison of
                        ' their contents and not a reference check.
                        If dgIntervals.Rows(K).Cells(2).Value = dgIntervals.Rows(K).Cells(3).Value Then
                            TabControl1.SelectedIndex = 0
                            MessageBox.Show("Please check the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' All intervals are cleared, not just the bad row, so the user has to
                            ' enter them again.
                            dgIntervals.Rows.Clear()
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            ' Setting the form's DialogResult to None cancels the close that a
                            ' button with its own DialogResult would otherwise trigger, so the
                            ' dialog stays open.
                            DialogResult = Windows.Forms.DialogResult.None
                            Return
                        End If
                    Next
                End If

                ' The bound lists are rebuilt from the grid on every click, so bounds from an
                ' earlier click are never reused.
                gLowerBound.Clear()
                gUpperBound.Clear()

                ' An empty grid, or a grid with one row whose first cell is empty, counts as
                ' having no intervals. VB's And evaluates both sides, but a RowCount of 0 has
                ' already returned, so Rows(0) exists when the second test runs.
                If dgIntervals.RowCount = 0 Then
                    TabControl1.SelectedIndex = 0
                    MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = Windows.Forms.DialogResult.None
                    Return
                ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
                    TabControl1.SelectedIndex = 0
                    MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = Windows.Forms.DialogResult.None
                    Return
                End If

                Dim MyRow As Integer
                MyRow = dgIntervals.Rows.Count
                ' Both lists were just cleared, so this block always runs.
                If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                    With dgIntervals
                        ' This also stops at Count - 2. A grid with only one row therefore adds no
                        ' bounds, and reading Item(0) below then throws into the outer Catch.
                        For item = 0 To MyRow - 2
                            ' Auto-fill bounds are taken as text from columns 0 and 1. Free bounds
                            ' come from columns 2 and 3: CDate parses them and FormatDateTime
                            ' rewrites them in the general date format of the current culture.
                            ' Text that cannot be parsed as a date throws, which ends in the outer
                            ' Catch.
                            If radioAutoFill.Checked = True Then
                                gLowerBound.Add(.Rows(item).Cells(0).Value.ToString)
                                gUpperBound.Add(.Rows(item).Cells(1).Value.ToString)
                            ElseIf radioFreeIntervals.Checked = True Then
                                gLowerBound.Add(FormatDateTime(CDate(.Rows(item).Cells(2).Value.ToString), DateFormat.GeneralDate))
                                gUpperBound.Add(FormatDateTime(CDate(.Rows(item).Cells(3).Value.ToString), DateFormat.GeneralDate))
                            End If
                        Next
                    End With
                End If

                ' gmin is the first lower bound and gmax the last upper bound in grid order, not
                ' the smallest and largest values. With rows (a,b), (c,d), (e,f), gmin is a and
                ' gmax is f.
                gmin = Nothing : gmax = Nothing
                gmin = gLowerBound.Item(0)
                gmax = gUpperBound.Item(gUpperBound.Count - 1)
                ' The square brackets quote the field names for the query text, so a name
                ' containing spaces stays a single identifier.
                gReFirstFld = "[" & cboDateStratFieldToStrat.Text & "]"
                gReSecFld = "[" & cboDateStratFieldToTotal.Text & "]"
                ' These values are copied as typed; nothing here trims or checks them.
                gReMinVal = DateStratMinVal.Text
                gReMaxVal = DateStratMaxVal.Text
                gReIncrVal = txtResultIncVal.Text
                gReTblNo = gCurrentFileNo
                gReCondtoDisp = txtCondition.Text
                gReActualcond = txtCondition.Text
                gReRngFrom = txtFrom.Text
                gReRngTo = txtTo.Text
                gRePeriodType = cboDateStratPeriodType.Text

                ' Four combinations are handled: All or Range, each with an empty or a filled
                ' condition. gReCondtoDisp keeps the user's text, and gReActualcond becomes the
                ' WHERE clause. For example, Range with condition "Amount > 5", From 10 and To 20
                ' gives " WHERE Amount > 5 AND  sc_no BETWEEN 10 AND 20". If neither option is
                ' checked, gReActualcond keeps the raw text assigned above, without " WHERE ".
                If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    ' The From and To text is put into the clause exactly as typed.
                    gReActualcond = " WHERE " & " sc_no" & " " & "BETWEEN " & txtFrom.Text + " AND" + " " + txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " sc_no" & " " & "BETWEEN " & txtFrom.Text + " AND" + " " + txtTo.Text
                End If

                ' The field used for stratifying cannot also be a group-by field. The test
                ' compares the text without regard to case, and it runs after the globals above
                ' have been set.
                For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(i) Then
                        If cboDateStratFieldToStrat.Text = lstGrpSelFlds.Items(i) Then
                            TabControl1.SelectedIndex = 0
                            MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", ("eCAAT"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End If
                    End If
                Next

                ' When a saved template is being updated, it is flagged as modified and the
                ' selected template row is deleted. Any error is ignored.
                Try
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try

                AddGroupByFieldsPost(lstGrpSelFlds)

                ' Surrounding spaces are trimmed first and then trailing commas, so "[A],[B], "
                ' becomes "[A],[B]". If gReGroupBy is Nothing, .Trim throws, and the empty Catch
                ' leaves the value unchanged.
                Try
                    gReGroupBy = gReGroupBy.Trim
                    gReGroupBy = gReGroupBy.TrimEnd(",")
                Catch ex As Exception

                End Try

                Try
                    ' "Checked = True = True" evaluates (Checked = True) = True, which is the same
                    ' as Checked. If neither radio button is checked, Result_Form keeps its
                    ' earlier value and neither output branch below runs.
                    If Rb_ResultForm.Checked = True = True Then
                        Result_Form = "ResultForm"
                    ElseIf Rb_ExcelSheet.Checked = True Then
                        Result_Form = "ExcelSheet"
                        ' An existing workbook needs no path or name, so both are blanked. A new
                        ' workbook takes the location and name that were checked at the top of the
                        ' handler.
                        If ExcelSheetLoc_NewWB = "Old_WB" Then
                            WB_Status = "Existing"
                            WB_Location = ""
                            WB_Name = ""
                        ElseIf ExcelSheetLoc_NewWB = "New_WB" Then
                            WB_Status = "New"
                            WB_Location = ExcelSheetLoc_WBLocation
                            WB_Name = ExcelSheetLoc_WBName
                        End If
                    End If
                Catch ex As Exception

                End Try


                ' The audit-log copies are taken after every adjustment above, so they record the
                ' final condition strings and not the raw text box values.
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
                ALgReActualFuncName = "SDate"
                ALgRechkFunc = "SDate"
                gReintFld = "1"

                ' The bounds are joined with commas after the value left by
                ' EmptyAuditLogVariables, and TrimEnd removes the trailing comma. Lower bounds
                ' "1", "11", "21" become "1,11,21".
                Try
                    For a As Integer = 0 To gLowerBound.Count - 1
                        ALgLowerBound = ALgLowerBound & gLowerBound.Item(a) & ","
                    Next
                    ALgLowerBound = ALgLowerBound.TrimEnd(",")

                    ' Upper Bound
                    For a As Integer = 0 To gUpperBound.Count - 1
                        AlgUpperBound = AlgUpperBound & gUpperBound.Item(a) & ","
                    Next
                    AlgUpperBound = AlgUpperBound.TrimEnd(",")
                Catch ex As Exception
                End Try

                ' The fields to display are collected into a new list in list order, using only
                ' the checked entries.
                Try
                    gRESelFld_ToDis = New ArrayList
                    For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                ' Close hides and releases this form but does not end the handler. The code below
                ' still runs and still reads this form's globals.
                Me.Close()

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                GFName = "Analysis_SDate"

                ' The result form is created on both output paths. On the screen path it is shown
                ' modally and disposed when it closes, and execution then falls through to the
                ' audit log.
                Dim iResult As Frm_DateAnalysisResult
                iResult = New Frm_DateAnalysisResult()

                If Result_Form = "ResultForm" Then
                    iResult.ShowDialog()
                    iResult.Dispose()
                ElseIf Result_Form = "ExcelSheet" Then

                    ' Excel path: the progress bar starts, Load_Event_Code runs, and the name of
                    ' the active workbook is recorded before ExportToExcel can change which
                    ' workbook is active.
                    STartProgressBar()

                    iResult.Load_Event_Code()
                    Dim currentworkbook_Name As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                    ' Both sheet-name lists are emptied before the export, and the copy and delete
                    ' steps read them afterwards. Alerts and screen updating stay off until the
                    ' lines after this Try, or until the outer Catch.
                    AryClassifyFld.Clear()
                    AryClassifyDel.Clear()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    iResult.ExportToExcel()

                    Try
                        ' Only a new workbook is copied and saved. With an existing workbook, the
                        ' exported sheets stay where ExportToExcel put them.
                        If WB_Status = "New" Then

                            Dim k_WB_Location As String = WB_Location
                            Dim k_WB_Name As String = WB_Name

                            Dim ClassifyFldCount As Integer = 0
                            ClassifyFldCount = AryClassifyFld.Count

                            ' Copying several sheets by one name array puts them all into a single
                            ' new workbook, which then becomes the active workbook. Only counts 1
                            ' to 15 are handled; with 0 or more than 15 names nothing is copied
                            ' or saved.
                            Select Case ClassifyFldCount
                                Case 1
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                Case 2
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                Case 3
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                Case 4
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                Case 5
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                Case 6
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                                Case 7
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                                Case 8
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                                Case 9
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()
                                Case 10
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                                Case 11
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()
                                Case 12
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()
                                Case 13
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()
                                Case 14
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()
                                Case 15
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                    Globals.ThisAddIn.Application.Sheets((AryClassifyFld(0))).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                                ' Exit Try leaves this Try at once, skipping the save and the
                                ' sheet deletion, and continues at iResult.Dispose.
                                Case Else
                                    Exit Try
                            End Select
                            ' The reference is captured while the new workbook is still active
                            ' after Copy, so it can be brought back to the front after the source
                            ' workbook is reactivated.
                            Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

                            ' SaveAs joins location and name with no separator, so WB_Location
                            ' must end with a path separator; otherwise the folder and file name
                            ' run together.
                            ChDir(k_WB_Location)
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(k_WB_Location & k_WB_Name, Excel.XlFileFormat.xlOpenXMLWorkbook)

                            ' Temporary sheets are removed from the source workbook, and then the
                            ' new workbook is brought back to the front.
                            Globals.ThisAddIn.Application.Workbooks(currentworkbook_Name).Activate()

                            ' Application.Sheets refers to the active workbook, which is why the
                            ' source workbook is activated first. DisplayAlerts is set to False on
                            ' each pass, so Excel asks for no confirmation when a sheet is
                            ' deleted.
                            For ADF As Integer = 0 To AryClassifyDel.Count - 1
                                Dim tempName As String = Nothing
                                tempName = AryClassifyDel(ADF).ToString
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.Sheets(tempName).Delete()
                            Next
                            NewWorkBook.Activate()
                        End If
                    Catch ex As Exception
                        ' After a failure, the dispose and cleanup lines below still run, so
                        ' EndProgressBar is called a second time.
                        EndProgressBar()
                        MessageBox.Show("The result workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try

                    iResult.Dispose()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    ' Exit Sub skips the audit log and the final Close for Excel output.
                    Exit Sub
                End If

                ' The audit entry is written only when Svr_sCAAT_Active is False. It reads
                ' Ds.Tables(0), so Ds must hold at least one table; otherwise the outer Catch
                ' runs.
                If Svr_sCAAT_Active = False Then

                    AddToAuditLog(Ds.Tables(0).Rows.Count)

                End If

            Catch ex As Exception
                ' Any error in the main block closes the form and restores the Excel state the
                ' Excel path turned off, which covers a failure part way through an export.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(PRISAREX_Err_Msg, ("eCAAT"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Return

            End Try
            ' This is reached only after the screen path or when neither output option was chosen.
            ' The form was already closed above, so this Close runs a second time.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.Close()
        End If
    End Sub

End Class
