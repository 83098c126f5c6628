' Runs when the OK button of the numeric stratification form is clicked. If eLambda_Status is
' "True", the work is handed to eLambda_StratumNumeric_Function. Otherwise the handler checks the
' field choices, the output location and the interval grid, then copies the form's settings into
' shared variables and audit-log copies of them. It closes the form and runs
' Frm_NumericAnalysisResult, either as a modal dialog or by exporting to Excel, where the exported
' sheets can be copied into a new workbook that is then saved. Option Compare Text makes every
' string comparison below case-insensitive, so "None", "True" and "New_WB" match in any letter
' case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Reflection
Partial Public Class Frm_NumericAnalysis
    Inherits System.Windows.Forms.Form

#Region "All Other Button Clicks"

    ''' <summary>
    ''' The checks come first and must stay first: each failed check returns before any shared
    ''' result variable is written. The settings must be stored before Frm_NumericAnalysisResult is
    ''' created and run.
    ''' </summary>
    Private Sub buttonOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOk.Click
        ' Under Option Compare Text, "TRUE" or "true" also takes this branch, and none of the
        ' steps below are run.
        If eLambda_Status = "True" Then
            eLambda_StratumNumeric_Function()
        Else
            Dim dgRowCount As Integer
            Dim dgcount As Integer

            ' This is called here and called again once the interval bounds have been collected.
            EmptyGlobalVariables()
            'To Validate Field to Stratify And Field to Total Before Intervals
            Try
                ' If either combo box has no selected item, ToString on Nothing throws. The empty
                ' Catch then skips this check and processing continues.
                If (cboFieldToStratify.SelectedItem.ToString() = "None" Or cboFieldToTotal.SelectedItem.ToString() = "None") Then
                    MessageBox.Show("Please select fields to Perform Numeric Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            ' A new workbook needs both a save location and a name before anything is computed.
            ' Comparing a String with Nothing also matches an empty string, so blank text is
            ' rejected as well.
            If Rb_ExcelSheet.Checked = True Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            ' Stores the statistics option as the text "True" or "False" rather than as a Boolean.
            If Chk_Statistics.Checked Then
                NumStatistics = "True"
            ElseIf Not Chk_Statistics.Checked Then
                NumStatistics = "False"
            End If

            ' Clears the condition, bounds and group-by values so that nothing from an earlier run
            ' is carried into this one.
            gReActualcond = Nothing
            ' The full row count is kept before any rows are checked. The loop below stops one row
            ' short of it, so the last grid row is never read as an interval.
            dgRowCount = dgIntervals.Rows.Count
            gLowerBound.Clear()
            gUpperBound.Clear()
            gReGroupBy = Nothing
            gReGroupByQry = Nothing
            dgcount = dgIntervals.RowCount
            ' An empty grid, or a single row whose first cell is empty, counts as having no
            ' intervals. Either case sends the user back to the first tab. Setting DialogResult to
            ' None keeps a modal dialog open after the click.
            If dgIntervals.RowCount = 0 Then
                tabCtrlNumericStrat.SelectedIndex = 0
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = System.Windows.Forms.DialogResult.None
            ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
                tabCtrlNumericStrat.SelectedIndex = 0
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = System.Windows.Forms.DialogResult.None
            Else
                Try
                    Dim i As Integer
                    ' Both lists were cleared just above, so this block always runs here. For
                    ' example, with 4 grid rows, rows 0 to 2 are read.
                    If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                        For i = 0 To dgRowCount - 2
                            ' Each bound must pass IsNumeric and is stored as the raw cell value.
                            ' It is not converted to a number. The first non-numeric lower or
                            ' upper cell stops the whole run, and any bounds already added are
                            ' left in the lists.
                            If IsNumeric(dgIntervals.Rows(i).Cells(0).Value) Then
                                gLowerBound.Add((dgIntervals.Rows(i).Cells(0).Value))
                            Else
                                tabCtrlNumericStrat.SelectedIndex = 0
                                MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Me.DialogResult = System.Windows.Forms.DialogResult.None
                                Exit Sub
                            End If
                            If (IsNumeric(dgIntervals.Rows(i).Cells(1).Value)) Then
                                gUpperBound.Add((dgIntervals.Rows(i).Cells(1).Value))
                            Else
                                tabCtrlNumericStrat.SelectedIndex = 0
                                MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Me.DialogResult = System.Windows.Forms.DialogResult.None
                                Exit Sub
                            End If
                        Next

                    End If

                    EmptyGlobalVariables()
                    gmax = Nothing
                    gmin = Nothing
                    ' The overall minimum is the first row's lower bound. The maximum is the upper
                    ' bound of the row just before the last. For example, with 4 rows RowCount is
                    ' 3 and gmax is read from row 2. If the index is out of range, the empty Catch
                    ' leaves gmin or gmax as Nothing.
                    Dim RowCount As Integer = dgIntervals.Rows.Count - 1
                    Try
                        gmin = dgIntervals.Rows(0).Cells(0).Value
                        gmax = dgIntervals.Rows(RowCount - 1).Cells(1).Value

                    Catch
                    End Try
                    ' All three options bracket the field names, as in [Amount], so names with
                    ' spaces can be used in the query text. They also copy the same min, max and
                    ' increment text. Only the "Sum of two fields" option picks the
                    ' "Analysis__SNumeric_Two" function name; the other two use
                    ' "Analysis_SNumeric". If no option is checked, all of these keep their
                    ' earlier values.
                    If Rb_SingleFld.Checked = True Then
                        GFName = "Analysis_SNumeric"
                        gReFirstFld = "[" & cboFieldToStratify.Text & "]"
                        gReSecFld = "[" & cboFieldToTotal.Text & "]"
                        gReMinVal = txtResultMinValue.Text
                        gReMaxVal = txtResultMaxValue.Text
                        gReIncrVal = txtResultIncrementValue.Text
                    ElseIf Rb_Sum2Flds.Checked = True Then
                        GFName = "Analysis__SNumeric_Two"
                        gReFirstFld = "[" & cboFieldToStratify.Text & "]"
                        gReSecFld = "[" & cboFieldToTotal.Text & "]"
                        gReMinVal = txtResultMinValue.Text
                        gReMaxVal = txtResultMaxValue.Text
                        gReIncrVal = txtResultIncrementValue.Text
                    ElseIf Rb_StratifySumOfTwoFlds.Checked = True Then
                        GFName = "Analysis_SNumeric"
                        gReFirstFld = "[" & cboFieldToStratify.Text & "]"
                        gReSecFld = "[" & cboFieldToTotal.Text & "]"
                        gReMinVal = txtResultMinValue.Text
                        gReMaxVal = txtResultMaxValue.Text
                        gReIncrVal = txtResultIncrementValue.Text
                    End If
                    ' With "All" selected, non-blank condition text becomes a WHERE clause, for
                    ' example "Qty > 5" becomes " WHERE Qty > 5". With "Range" selected, the text
                    ' is only kept for display and gReActualcond stays Nothing from the reset
                    ' above.
                    If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " & Trim(txtCondition.Text)
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                    End If

                    ' A checked group-by field may not be the field being stratified. The match
                    ' ignores letter case. The message shows the bracketed name from gReFirstFld.
                    For i = 0 To Me.lstGrpSelFlds.Items.Count - 1
                        If (Me.lstGrpSelFlds.GetItemChecked(i) = True) Then
                            If cboFieldToStratify.Text = lstGrpSelFlds.Items(i) Then
                                tabCtrlNumericStrat.SelectedIndex = 0
                                MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Me.DialogResult = System.Windows.Forms.DialogResult.None
                                Exit Sub
                            End If
                        End If
                    Next
                    ''TO delete Template.
                    Try
                        ' When an existing saved template is being updated, its selected row is deleted
                        ' once the checks above pass, and the template is marked as modified. Failures
                        ' here are ignored.
                        If (SavedTemplate_UpdateStatus = "True") Then
                            SavedTemplate_ModifiedStatus = "True"
                            Delete_SavedTemplate_SelectedRow()
                        End If
                    Catch ex As Exception

                    End Try
                    ' Group-by fields are added from the checked list after the stratify-field
                    ' check has passed.
                    AddGroupByFieldsPost(lstGrpSelFlds)

                    Try
                        If Rb_ResultForm.Checked = True Then
                            Result_Form = "ResultForm"
                        ElseIf Rb_ExcelSheet.Checked = True Then
                            Result_Form = "ExcelSheet"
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

                    ' Trims spaces and then a trailing comma, so "[A],[B], " becomes "[A],[B]". If
                    ' gReGroupBy is still Nothing, Trim throws, and the empty Catch leaves it as
                    ' Nothing.
                    Try
                        gReGroupBy = gReGroupBy.Trim()
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                    Catch ex As Exception
                    End Try
                    ' The range limits are taken as raw text, whichever condition option is
                    ' selected.
                    gReRngFrom = txtFrom.Text
                    gReRngTo = txtTo.Text

                    'AUDITLOG:
                    EmptyAuditLogVariables()
                    ' These audit-log copies are assigned here and again after the form is closed.
                    ' The second set also copies gReintFld and gRePeriodType, and the function
                    ' name is changed to "Analysis_SNumeric" further down.
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReActualFuncName = "SNumeric"
                    ALgRechkFunc = "SNumeric"
                    ' The interval field flag is always set to "1" on this path.
                    gReintFld = "1"

                    Try
                        ' A new list is built on each run, holding the display text of every
                        ' checked input field, in list order.
                        gRESelFld_ToDis = New ArrayList
                        For i = 0 To Me.Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' The form is closed before results are produced. The rest of the handler
                    ' still runs after Close returns.
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ALgReintFld = gReintFld
                    ALgRePeriodType = gRePeriodType
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    Dim i3 As Integer
                    Try
                        ' Bounds are joined with commas and added to whatever the audit strings
                        ' already hold. For example, lower bounds 0, 100 and 200 give "0,100,200".
                        ' If a string is still Nothing when no bounds were added, TrimEnd throws,
                        ' and the upper-bound join is skipped.
                        For i3 = 0 To gLowerBound.Count - 1
                            ALgLowerBound = ALgLowerBound & gLowerBound.Item(i3) & ","
                        Next
                        ALgLowerBound = ALgLowerBound.TrimEnd(",")
                        For i3 = 0 To gUpperBound.Count - 1
                            AlgUpperBound = AlgUpperBound & gUpperBound.Item(i3) & ","
                        Next
                        AlgUpperBound = AlgUpperBound.TrimEnd(",")
                    Catch ex As Exception
                    End Try

                    ' The active workbook's name is stored in Cp before the result form runs.
                    Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                    ALgReActualFuncName = "Analysis_SNumeric"
                    ' The result form is shown as a modal dialog only for the "ResultForm" choice.
                    ' The Excel path instead calls its load code and export directly, without
                    ' showing it.
                    Dim objResult As New Frm_NumericAnalysisResult
                    If (Result_Form = "ResultForm") Then
                        objResult.ShowDialog()
                    ElseIf Result_Form = "ExcelSheet" Then
                        STartProgressBar()
                        objResult.Load_Event_Code()
                        Dim MainWorkBook As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' Both sheet lists are emptied before the export and read after it, so the
                        ' copy and delete steps below use only names added during this export.
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        ' Alerts and screen updating are turned off for the export and sheet work.
                        ' They are turned back on after the save block, and also in the outer
                        ' Catch.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        objResult.ExportToExcel()

                        Try
                            ' An existing workbook (Old_WB) keeps the exported sheets where they
                            ' are. Only a new workbook has sheets copied out, saved and then
                            ' deleted from the main workbook.
                            If WB_Status = "New" Then
                                Dim WbLoc As String
                                Dim WBNAme As String
                                WbLoc = WB_Location
                                WBNAme = WB_Name
                                Dim i1 As Integer = 0
                                i1 = AryClassifyFld.Count
                                ' Copying an array of sheets with no destination creates a new
                                ' workbook holding those sheets and makes it active. Counts above
                                ' 15 are copied from an array built from the list. A count of zero
                                ' (no grid had rows) copies and saves nothing.
                                Select Case i1
                                    ' Every case from 1 to 15 runs the same three steps with a
                                    ' literal array of the first i1 names: select the sheets,
                                    ' activate the first one, then copy the group.
                                    Case 1
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                    Case 2
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                    Case 3
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                    Case 4
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                    Case 5
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                    Case 6
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                                    Case 7
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                                    Case 8
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                                    Case 9
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()
                                    Case 10
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                                    Case 11
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()
                                    Case 12
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()
                                    Case 13
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()
                                    Case 14
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()
                                    Case 15
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                                    Case Is > 15
                                        ' In VB, an array declared with upper bound i1 - 1 holds
                                        ' i1 elements. For example, 20 names fill indices 0 to 19
                                        ' before the same select, activate and copy steps.
                                        Dim SheetNames(i1 - 1) As String
                                        For i9 As Integer = 0 To i1 - 1
                                            SheetNames(i9) = AryClassifyFld(i9).ToString
                                        Next
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetNames).Select()
                                        Globals.ThisAddIn.Application.Sheets(SheetNames(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetNames).Copy()
                                    Case Else
                                        ' Exit Try continues after the Try block, so the progress
                                        ' bar is still ended and the Excel settings are still
                                        ' restored.
                                        Exit Try
                                End Select
                                ' The copy's workbook is active at this point, so it is captured
                                ' here and can be activated again after the main workbook's sheets
                                ' are deleted.
                                Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)
                                ' The save path is a plain join of location and name with no
                                ' separator added. A location of "D:\Out\" and a name of "Strat"
                                ' gives "D:\Out\Strat". The workbook is saved in the Open XML
                                ' format with CreateBackup set to False.
                                ChDir(WbLoc)
                                CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook).SaveAs(WbLoc & WBNAme, Excel.XlFileFormat.xlOpenXMLWorkbook, Missing.Value, Missing.Value,
                                                                     Missing.Value, False, Excel.XlSaveAsAccessMode.xlNoChange,
                                                                     Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                                ' The main workbook is found by the name saved before the export.
                                ' Each sheet in AryClassifyDel is deleted from it with alerts off,
                                ' so Excel does not ask for confirmation.
                                Globals.ThisAddIn.Application.Workbooks.Item(MainWorkBook).Activate()
                                Dim i8 As Integer
                                For i8 = 0 To AryClassifyDel.Count - 1
                                    Dim DeleteSheet As String = Nothing
                                    DeleteSheet = AryClassifyDel.Item(i8).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(DeleteSheet).Delete()
                                Next
                                ' Leaves the new workbook active once the deletions are done.
                                NewWorkBook.Activate()
                            End If
                        Catch exSave As Exception
                            ' Any failure while copying, saving or deleting is reported by
                            ' message. The handler then goes on to the cleanup that follows.
                            MessageBox.Show("The workbook could not be saved: " & exSave.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        ' The Excel path returns here, so the audit-log entry and the column
                        ' removal below run only after the modal result form.
                        Exit Sub

                    End If

                    ' An audit entry is added only when the server connection flag is off. It
                    ' records the row count of the first table in the shared Ds.
                    If Not Server_Connection.Svr_sCAAT_Active Then
                        AddToAuditLog(Ds.Tables(0).Rows.Count)
                    End If

                Catch ex As Exception
                    ' Any error in the main block closes the form, ends the progress bar, restores
                    ' Excel's settings and shows the stored error message.
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End Try

                Try
                    ' For the "Stratify sum of two fields" option, header row 1 of the active
                    ' sheet is searched for a cell whose whole formula text equals
                    ' StratifySumOfTwoFlds, ignoring case. That column is then deleted. The
                    ' converted address is used as both ends of a Columns range such as "C:C". If
                    ' no cell matches, Find returns Nothing, Select throws, and the empty Catch
                    ' skips the deletion.
                    If (Rb_StratifySumOfTwoFlds.Checked = True) Then
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Globals.ThisAddIn.Application.Rows("1:1").Select()
                        Globals.ThisAddIn.Application.Selection.Find(What:=StratifySumOfTwoFlds & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                        Dim FindAdr = Globals.ThisAddIn.Application.Selection.Address
                        Dim FindAd = REMOVEALPHA(FindAdr)
                        Globals.ThisAddIn.Application.Columns(FindAd + ":" + FindAd + "").Delete()
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If

                Catch ex As Exception

                End Try

                ' This last cleanup resets the cursor and turns alerts and screen updating back on
                ' after the result-form path.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
        End If
    End Sub

#End Region

End Class
