' Validates the choices on this form when OK is clicked, copies them into shared fields of
' GlobalVariable1, and then either builds a trendline or shows or exports a pattern result.
' Frm_Pattern_Result, Frm_ExportResult and the progress and audit members of GlobalVariable1 read
' the intervals, condition, sort and output settings written here, so each assignment has to
' happen before the call that reads it. The trendline path filters one cached pattern table by an
' occurrence count, binds it and hands it to Frm_ExportResult. The other path opens the result
' form or writes result sheets, and can copy those sheets into a new saved workbook. Option
' Compare Text makes every = and <> between strings in this file ignore case, so "true" matches
' "True" and "patterns-1" matches "Patterns-1".
Option Compare Text

Imports System.Data.SqlClient
Imports PRISAREX_PF.processThread

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Partial Public Class Frm_Pattern
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler for Btn_OK. Several flags are written before the later validation exits:
    ''' D_PatternStatistics, Data_Pattern, Result_Form, the WB fields and the trend chart flags. A
    ''' run cancelled by a later check therefore still leaves those fields overwritten with this
    ''' click's choices.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' eLambda_Status is a string flag, not a Boolean. When it equals "True" in any letter
        ' case, the whole click is handed to eLambda_ClassificationPatterns_Function, and none of
        ' the checks or settings below run.
        If GlobalVariable1.eLambda_Status = "True" Then
            eLambda_ClassificationPatterns_Function()
            Exit Sub
        End If

        ' D_PatternStatistics is stored as the text "True" or "False". A check box has only these
        ' two states, so one branch always runs and the field is rewritten on every click that
        ' gets this far.
        If Chk_Statistics.Checked = True Then
            GlobalVariable1.D_PatternStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            GlobalVariable1.D_PatternStatistics = "False"
        End If

        ' Data_Pattern is reset to the text "Null" on each click. After this point only the
        ' trendline path replaces it, so readers on any other path see "Null".
        GlobalVariable1.Data_Pattern = "Null"

        ' An empty interval grid stops the run. The loop further down reads rows 0 to Count - 2,
        ' so a grid whose only row is its last row passes this test but still yields no intervals.
        If dgIntervals.Rows.Count = 0 Then
            MessageBox.Show("Please fill the intervals to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Me.Show keeps the form on screen so the user can correct the input, and Excel's
            ' mouse pointer is set back to the default pointer before leaving.
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If

        ' Only a new-workbook target needs a save folder and a file name; "Old_WB" skips both
        ' checks. For a String operand, = Nothing is also true for an empty string, so a blank
        ' entry is caught as well as a missing one.
        If Rb_ExcelSheet.Checked = True Then
            If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                If GlobalVariable1.ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If GlobalVariable1.ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
        Try
            ' Result_Form selects the branch taken near the end: "ResultForm" shows
            ' Frm_Pattern_Result as a dialog, and "ExcelSheet" exports sheets. If neither radio
            ' button is checked, the previous value stays. For an existing workbook, WB_Location
            ' and WB_Name are emptied, so values from an earlier new-workbook run are not carried
            ' over.
            If Rb_ResultForm.Checked = True Then
                GlobalVariable1.Result_Form = "ResultForm"
            ElseIf Rb_ExcelSheet.Checked = True Then
                GlobalVariable1.Result_Form = "ExcelSheet"
                If GlobalVariable1.ExcelSheetLoc_NewWB = "Old_WB" Then
                    GlobalVariable1.WB_Status = "Existing"
                    GlobalVariable1.WB_Location = ""
                    GlobalVariable1.WB_Name = ""
                ElseIf GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                    GlobalVariable1.WB_Status = "New"
                    GlobalVariable1.WB_Location = GlobalVariable1.ExcelSheetLoc_WBLocation
                    GlobalVariable1.WB_Name = GlobalVariable1.ExcelSheetLoc_WBName
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            ' A trendline run needs a group-by field. The same selection is stored further down as
            ' gReGroupBy, gReMinVal and gReMinVal1.
            If GlobalVariable1.TrendLineStatus = True Then
                If Lst_AnalysisFld.SelectedItem = Nothing Then
                    MessageBox.Show("Please select any one of group by field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' Chart placement flags are written only when rb_Chart is checked. A display-form
            ' chart forces both worksheet flags to False. If neither Rb_WorkSheet nor
            ' Rb_DisplayForm is checked, all three flags keep the values left by an earlier run.
            If rb_Chart.Checked = True Then
                If Rb_WorkSheet.Checked = True Then
                    GlobalVariable1.TrendChartDisplayForm = False
                    If rb_newsheet.Checked = True Then
                        GlobalVariable1.TrendChartNewsheet = True
                    Else
                        GlobalVariable1.TrendChartNewsheet = False
                    End If
                    If rb_BelowData.Checked = True Then
                        GlobalVariable1.TrendChartPositionBelow = True
                    Else
                        GlobalVariable1.TrendChartPositionBelow = False
                    End If
                ElseIf Rb_DisplayForm.Checked = True Then
                    GlobalVariable1.TrendChartDisplayForm = True
                    GlobalVariable1.TrendChartNewsheet = False
                    GlobalVariable1.TrendChartPositionBelow = False
                End If

            End If

        Catch ex As Exception

        End Try

        ' When cboAnalysisField has no selection, Nothing compared with "None" is False, so this
        ' check passes. The ToString call further down then throws, the exception reaches the
        ' last, empty Catch, and the run ends without a message.
        If cboAnalysisField.SelectedItem = "None" Then
            MessageBox.Show("Please select fields to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If

        Try
            ' Perc_Quadrant marks this run as a free-interval run. The four interval lists are
            ' emptied before the grid is read again, so intervals from an earlier click are not
            ' mixed into this one.
            GlobalVariable1.Perc_Quadrant = "PercFreeIntervals"
            Dim iRowCount As Integer
            iRowCount = dgIntervals.Rows.Count
            GlobalVariable1.Perc_Ary_StartVal.Clear()
            GlobalVariable1.Perc_Ary_EndVal.Clear()
            GlobalVariable1.Perc_Ary_StartVal1.Clear()
            GlobalVariable1.Perc_Ary_EndVal1.Clear()

            ' Every value this method takes from the form is assigned after this call, so nothing
            ' that EmptyGlobalVariables resets can wipe it. The two condition fields are set to
            ' Nothing here as well and refilled from txtCondition below.
            Call GlobalVariable1.EmptyGlobalVariables()
            GlobalVariable1.gReCondtoDisp = Nothing
            GlobalVariable1.gReActualcond = Nothing
            ' ErrorProvider1 markers left from an earlier attempt are removed before the new
            ' values are read.
            ErrorProvider1.Clear()

            ' The analysis field becomes gReFirstFld. gReSecFld is never assigned in this method,
            ' so the audit copy below takes whatever value it holds at that point.
            GlobalVariable1.gReFirstFld = cboAnalysisField.SelectedItem.ToString()

            Try
                ' Both fields get the same group-by text. With no selection, ToString throws and
                ' the empty Catch leaves both fields as they were. Only trendline runs insist on a
                ' selection.
                GlobalVariable1.gReGroupBy = Lst_AnalysisFld.SelectedItem.ToString()
                GlobalVariable1.gReMinVal = Lst_AnalysisFld.SelectedItem.ToString()
            Catch ex As Exception
            End Try
            Try
                ' gRESelFld_ToDis is rebuilt as a new list holding the text of each checked item,
                ' in list order; checking items 0 and 2 of three gives a two-element list. An
                ' empty list stops the run. This exit still comes before the Excel switches
                ' change, so nothing needs restoring.
                GlobalVariable1.gRESelFld_ToDis = New ArrayList
                For j As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(j) = True Then
                        GlobalVariable1.gRESelFld_ToDis.Add(Lst_SelInputFld.Items(j).ToString())
                    End If
                Next
                If GlobalVariable1.gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            Try
                ' When the run updates a saved template, the template is flagged as modified and
                ' its selected row is removed through Delete_SavedTemplate_SelectedRow. A failure
                ' there is swallowed, and the run continues.
                If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                    GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                    GlobalVariable1.Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try
            ' An empty box clears both condition fields, because = Nothing also matches "" for a
            ' String. Otherwise the display copy keeps the text as typed and the actual condition
            ' gets a prefix: "Amount > 100" gives " WHERE Amount > 100". The text is passed on
            ' unchanged and is not checked here.
            If txtCondition.Text = Nothing Then
                GlobalVariable1.gReCondtoDisp = Nothing
                GlobalVariable1.gReActualcond = Nothing
            ElseIf txtCondition.Text <> Nothing Then
                GlobalVariable1.gReCondtoDisp = txtCondition.Text
                GlobalVariable1.gReActualcond = " WHERE " + txtCondition.Text
            End If
            ' Alerts and screen updating stay off for the rest of the run, once the checks above
            ' have passed. The exits in the trendline and worksheet paths turn both back on
            ' themselves, because Exit Sub skips the restore at the end of the method.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' StartPrB starts a progress indicator. EndPrb is called later in the trendline path,
            ' in the outer Catch and after the inner Try.
            GlobalVariable1.StartPrB()
            ' Both lists were emptied at the top of this Try, so this block refills them from the
            ' grid unless one of the calls in between has already added values.
            If GlobalVariable1.Perc_Ary_StartVal.Count = 0 And GlobalVariable1.Perc_Ary_EndVal.Count = 0 Then
                With dgIntervals
                    ' Rows 0 to iRowCount - 2 are read, so the grid's last row is never used: with
                    ' 3 rows, rows 0 and 1 are read, and with 1 row the loop does not run. Column
                    ' 0 gives start values and column 1 gives end values. Each value is kept only
                    ' if IsNumeric accepts it, so the two lists can end up with different lengths
                    ' when a cell is blank or holds text.
                    For i As Integer = 0 To iRowCount - 2
                        If IsNumeric(.Rows(i).Cells(0).Value) Then
                            GlobalVariable1.Perc_Ary_StartVal.Add(.Rows(i).Cells(0).Value)
                            ' Perc_Ary_MinVal collects the start and end of each row in turn: rows
                            ' (0, 10) and (10, 20) give 0, 10, 10, 20. This method does not clear
                            ' it, so it begins with whatever other code left in it.
                            GlobalVariable1.Perc_Ary_MinVal.Add(.Rows(i).Cells(0).Value)
                        End If

                        If IsNumeric(.Rows(i).Cells(1).Value) Then
                            GlobalVariable1.Perc_Ary_EndVal.Add(.Rows(i).Cells(1).Value)
                            GlobalVariable1.Perc_Ary_MinVal.Add(.Rows(i).Cells(1).Value)
                        End If
                    Next
                End With
            End If

            Try
                ' Perc_TotalTabs is the number of start values written as text, from "1" to "10".
                ' A count of 0 or a count above 10 matches no branch and leaves the earlier value;
                ' for example, 12 intervals leave it unchanged.
                If GlobalVariable1.Perc_Ary_StartVal.Count = 1 Then
                    GlobalVariable1.Perc_TotalTabs = "1"
                ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 2 Then
                    GlobalVariable1.Perc_TotalTabs = "2"
                ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 3 Then
                    GlobalVariable1.Perc_TotalTabs = "3"
                ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 4 Then
                    GlobalVariable1.Perc_TotalTabs = "4"
                ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 5 Then
                    GlobalVariable1.Perc_TotalTabs = "5"
                ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 6 Then
                    GlobalVariable1.Perc_TotalTabs = "6"
                ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 7 Then
                    GlobalVariable1.Perc_TotalTabs = "7"
                ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 8 Then
                    GlobalVariable1.Perc_TotalTabs = "8"
                ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 9 Then
                    GlobalVariable1.Perc_TotalTabs = "9"
                ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 10 Then
                    GlobalVariable1.Perc_TotalTabs = "10"
                End If
            Catch ex As Exception

            End Try
            Try
                ' Sets the sort direction of the result. If neither radio button is checked,
                ' Pattern_Result keeps its earlier value.
                If Rb_Ascending.Checked = True Then
                    GlobalVariable1.Pattern_Result = "Ascending"

                ElseIf Rb_Descending.Checked = True Then
                    GlobalVariable1.Pattern_Result = "Descending"
                End If
            Catch ex As Exception

            End Try

            Try
                ' Only "Count" and "Sum - Primary" set Pattern_Result_Sort. Any other item leaves
                ' it unchanged. With no selection, ToString throws and the exception is swallowed.
                If Cbo_SelectFld.SelectedItem.ToString = "Count" Then
                    GlobalVariable1.Pattern_Result_Sort = "Count"
                ElseIf Cbo_SelectFld.SelectedItem.ToString = "Sum - Primary" Then
                    GlobalVariable1.Pattern_Result_Sort = "Sum - Primary"
                End If
            Catch ex As Exception

            End Try

            Try
                ' gReIncrVal and gReMaxVal are cleared and then reused to carry the sort direction
                ' and the sort field. A reader of these fields therefore gets values such as
                ' "Descending" and "Count".
                GlobalVariable1.gReIncrVal = Nothing
                GlobalVariable1.gReMaxVal = Nothing
                'FOR FINAL REPORT
                GlobalVariable1.gReIncrVal = GlobalVariable1.Pattern_Result
                GlobalVariable1.gReMaxVal = GlobalVariable1.Pattern_Result_Sort

            Catch ex As Exception

            End Try

            Try
                ' gCFClusterOptions takes one of three texts: "Details"; "Summary_FreeInterval"
                ' when Summary is chosen with radioFreeInterval checked; or "Summary" otherwise.
                ' gRePeriodType receives the same text, even when neither radio button is checked
                ' and the old value stays.
                If Rb_Details.Checked = True Then
                    GlobalVariable1.gCFClusterOptions = "Details"
                ElseIf Rb_Summary.Checked = True Then
                    If radioFreeInterval.Checked = True Then
                        GlobalVariable1.gCFClusterOptions = "Summary_FreeInterval"
                    Else
                        GlobalVariable1.gCFClusterOptions = "Summary"
                    End If
                End If
                GlobalVariable1.gRePeriodType = GlobalVariable1.gCFClusterOptions

            Catch ex As Exception

            End Try

            Try
                ' EmptyAuditLogVariables runs first, and then each AL field copies one run
                ' setting. Two copies cross names: ALgReMaxVal takes Pattern_Result_Sort and
                ' ALgReRngFrom takes Pattern_Result, the same values placed in gReMaxVal and
                ' gReIncrVal above.
                GlobalVariable1.EmptyAuditLogVariables()
                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                GlobalVariable1.ALgReMaxVal = GlobalVariable1.Pattern_Result_Sort
                GlobalVariable1.ALgReRngFrom = GlobalVariable1.Pattern_Result

                Try
                    ' gReMinVal1 repeats the group-by text. With no selection, ToString throws and
                    ' the field is left untouched.
                    GlobalVariable1.gReMinVal1 = Lst_AnalysisFld.SelectedItem.ToString()
                Catch ex As Exception
                End Try

                Try
                    ' The bound lists are appended to whatever ALgLowerBound and AlgUpperBound
                    ' already hold, with a comma after each value. TrimEnd then strips the
                    ' trailing commas: values 5 and 10 give "5,10," and then "5,10". gLowerBound
                    ' and gUpperBound are not filled in this method.
                    For Tempi = 0 To GlobalVariable1.gLowerBound.Count - 1
                        GlobalVariable1.ALgLowerBound = GlobalVariable1.ALgLowerBound & GlobalVariable1.gLowerBound(Tempi) & ","
                    Next
                    GlobalVariable1.ALgLowerBound = GlobalVariable1.ALgLowerBound.TrimEnd(",")

                    For Tempi = 0 To GlobalVariable1.gUpperBound.Count - 1
                        GlobalVariable1.AlgUpperBound = GlobalVariable1.AlgUpperBound & GlobalVariable1.gUpperBound(Tempi) & ","
                    Next
                    GlobalVariable1.AlgUpperBound = GlobalVariable1.AlgUpperBound.TrimEnd(",")

                Catch ex As Exception

                End Try

                ' The settings that other forms read are already in GlobalVariable1 at this point.
                ' The rest of this method still reads this form's own controls after Close,
                ' including cbo_TrendLineValue, Chk_Count_Occurrence and the text boxes.
                Me.Close()
                GlobalVariable1.GFName = "Pattern"
                ' Empty_Gridview_on_page_Load runs only when BG_TrendLine_Status is "Yes" and
                ' eCTemp is anything other than "Yes", with letter case ignored in both tests.
                If GlobalVariable1.BG_TrendLine_Status = "Yes" And GlobalVariable1.eCTemp <> "Yes" Then
                    GlobalVariable1.Empty_Gridview_on_page_Load()
                End If

                ' In the trendline path, results come from datasets cached in GlobalVariable1; the
                ' result form is never shown.
                If GlobalVariable1.TrendLineStatus = True Then
                    ' A wait message is shown while the pattern table is extracted. A second
                    ' message follows before the trendline is added.
                    PRISAREX_PF.processThread.Show("Extracting data...Please wait...")

                    ' Each listed item sets Data_Pattern to the same text. Any other item leaves
                    ' the "Null" set at the start, so no pattern branch below matches and the run
                    ' goes straight on to adding the trendline. With no selection, ToString throws
                    ' here, and the outer Catch shows its message.
                    If cbo_TrendLineValue.SelectedItem.ToString = "Patterns-1" Then
                        GlobalVariable1.Data_Pattern = "Patterns-1"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-2" Then
                        GlobalVariable1.Data_Pattern = "Patterns-2"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-3" Then
                        GlobalVariable1.Data_Pattern = "Patterns-3"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-4" Then
                        GlobalVariable1.Data_Pattern = "Patterns-4"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-5" Then
                        GlobalVariable1.Data_Pattern = "Patterns-5"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-6" Then
                        GlobalVariable1.Data_Pattern = "Patterns-6"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-7" Then
                        GlobalVariable1.Data_Pattern = "Patterns-7"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-8" Then
                        GlobalVariable1.Data_Pattern = "Patterns-8"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-9" Then
                        GlobalVariable1.Data_Pattern = "Patterns-9"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-All" Then
                        GlobalVariable1.Data_Pattern = "Patterns-All"
                    End If

                    ' Frm_Pattern_Result is created but not shown; Patterns_TrendLine is called
                    ' only for what it does. The branches below read Tables(0) of PA1_cDs to
                    ' PA9_cDs or of PA_cDs. If that table is missing, the copy throws into the
                    ' outer Catch. StartPrB is then called a second time.
                    Dim Pattern_RF As New Frm_Pattern_Result
                    Pattern_RF.Patterns_TrendLine()
                    GlobalVariable1.StartPrB()


                    ' Count_PS names the column that the occurrence filter compares against.
                    Dim strCount_Occurrence As String = "Count_PS"
                    ' txt_TrendCondtion is read only when the occurrence filter is on. If it then
                    ' does not hold a number, CInt throws and the outer Catch ends the run. CInt
                    ' rounds halves to even: "2.5" gives 2 and "3.5" gives 4.
                    Dim strOccurrence_Value As Integer = If(Chk_Count_Occurrence.Checked, CInt(txt_TrendCondtion.Text), 0)

                    ' Patterns-1 branch; the nine branches that follow repeat these steps on their
                    ' own dataset and grid. The table is copied before PA1_cDs is replaced with an
                    ' empty DataSet. The detached copy, or the filtered table built from it, is
                    ' what gets added back.
                    If GlobalVariable1.Data_Pattern = "Patterns-1" Then
                        Pattern_RF.DataGridView1.DataSource = Nothing
                        Dim dtPA1 As DataTable = GlobalVariable1.PA1_cDs.Tables(0).Copy()
                        GlobalVariable1.PA1_cDs = New DataSet
                        Dim dtTask As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                ' With a value of 3, the filter reads "[Count_PS]  > 3" and keeps
                                ' only rows whose count is strictly greater than 3. When no row
                                ' passes, CopyToDataTable throws on the empty result, so this
                                ' message also appears when the filter leaves no rows. PA1_cDs has
                                ' already been replaced, so on this exit it stays an empty
                                ' DataSet.
                                dtTask = dtPA1.Select("[" & strCount_Occurrence & "]  > " & strOccurrence_Value).CopyToDataTable()
                            Else
                                dtTask = dtPA1
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End Try

                        ' dtTask is either the filtered table or the detached copy itself. Neither
                        ' belongs to a DataSet yet, so Tables.Add accepts it; adding a table that
                        ' still belonged to another DataSet would throw.
                        GlobalVariable1.PA1_cDs.Tables.Add(dtTask)
                        ' The grid on the unshown result form is bound to the table's DefaultView.
                        ' Ds_Export then points at that same DataTable object, not a copy, so both
                        ' see the same rows.
                        Pattern_RF.DataGridView1.DataSource = (GlobalVariable1.PA1_cDs.Tables(0)).DefaultView
                        Try
                            GlobalVariable1.Ds_Export = New DataTable
                            GlobalVariable1.Ds_Export = GlobalVariable1.PA1_cDs.Tables(0)
                            ' After Me.Hide, the variance settings are stored for
                            ' Frm_ExportResult. TrendLine_Variance holds the trimmed text of
                            ' txt_Resultcondition only while the export calls run; once they
                            ' return, it is set to 0. TL_Variance holds the text "True" or
                            ' "False".
                            Me.Hide()

                            GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                GlobalVariable1.TL_Variance = "True"
                            Else
                                GlobalVariable1.TL_Variance = "False"
                            End If
                            ' The calls run in this order: TreadLine_Load; then Chk_SelectAll is
                            ' ticked and TrendLine_SelectAll runs; then TreadLine. TL_ExtractValue
                            ' is read only after TreadLine returns.
                            Dim Frm_ExpRes As New Frm_ExportResult
                            Frm_ExpRes.TreadLine_Load()
                            Frm_ExpRes.Chk_SelectAll.Checked = True
                            Frm_ExpRes.TrendLine_SelectAll()
                            Frm_ExpRes.TreadLine()
                            Try
                                ' An "Empty" result ends the run here, before TrendLine_Variance
                                ' is reset and before any trendline is added. Any other exception
                                ' inside this block is swallowed, and the run goes on to the
                                ' trendline step.
                                If GlobalVariable1.TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try
                            ' This line is reached only when the export calls succeed and the
                            ' extraction was not empty, so the variance text does not stay set for
                            ' later runs on that path.
                            GlobalVariable1.TrendLine_Variance = 0
                        Catch ex As Exception
                        End Try
                    ElseIf GlobalVariable1.Data_Pattern = "Patterns-2" Then
                        ' The Patterns-2 branch repeats the Patterns-1 steps on PA2_cDs and
                        ' DataGridView2. This includes the exit when no row passes the filter,
                        ' which leaves PA2_cDs as an empty DataSet.
                        Pattern_RF.DataGridView2.DataSource = Nothing
                        Dim dtPA2 As DataTable = GlobalVariable1.PA2_cDs.Tables(0).Copy()
                        GlobalVariable1.PA2_cDs = New DataSet
                        Dim dtTask As DataTable

                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dtTask = dtPA2.Select("[" & strCount_Occurrence & "]  > " & strOccurrence_Value).CopyToDataTable()
                            Else
                                dtTask = dtPA2
                            End If

                        Catch ex As Exception
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End Try

                        GlobalVariable1.PA2_cDs.Tables.Add(dtTask)
                        Pattern_RF.DataGridView2.DataSource = (GlobalVariable1.PA2_cDs.Tables(0)).DefaultView
                        Try
                            GlobalVariable1.Ds_Export = New DataTable
                            GlobalVariable1.Ds_Export = GlobalVariable1.PA2_cDs.Tables(0)
                            Me.Hide()

                            GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                GlobalVariable1.TL_Variance = "True"
                            Else
                                GlobalVariable1.TL_Variance = "False"
                            End If
                            Dim Frm_ExpRes As New Frm_ExportResult
                            Frm_ExpRes.TreadLine_Load()
                            Frm_ExpRes.Chk_SelectAll.Checked = True
                            Frm_ExpRes.TrendLine_SelectAll()
                            Frm_ExpRes.TreadLine()
                            Try
                                If GlobalVariable1.TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            GlobalVariable1.TrendLine_Variance = 0
                        Catch ex As Exception
                        End Try
                    ElseIf GlobalVariable1.Data_Pattern = "Patterns-3" Then
                        ' The Patterns-3 branch repeats the same steps on PA3_cDs and
                        ' DataGridView3, with the same filter, binding, export calls and
                        ' empty-result exit.
                        Pattern_RF.DataGridView3.DataSource = Nothing
                        Dim dtPA3 As DataTable = GlobalVariable1.PA3_cDs.Tables(0).Copy()
                        GlobalVariable1.PA3_cDs = New DataSet
                        Dim dtTask As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dtTask = dtPA3.Select("[" & strCount_Occurrence & "]  > " & strOccurrence_Value).CopyToDataTable()
                            Else
                                dtTask = dtPA3
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End Try

                        GlobalVariable1.PA3_cDs.Tables.Add(dtTask)
                        Pattern_RF.DataGridView3.DataSource = (GlobalVariable1.PA3_cDs.Tables(0)).DefaultView
                        Try
                            GlobalVariable1.Ds_Export = New DataTable
                            GlobalVariable1.Ds_Export = GlobalVariable1.PA3_cDs.Tables(0)
                            Me.Hide()

                            GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                GlobalVariable1.TL_Variance = "True"
                            Else
                                GlobalVariable1.TL_Variance = "False"
                            End If
                            Dim Frm_ExpRes As New Frm_ExportResult
                            Frm_ExpRes.TreadLine_Load()
                            Frm_ExpRes.Chk_SelectAll.Checked = True
                            Frm_ExpRes.TrendLine_SelectAll()
                            Frm_ExpRes.TreadLine()
                            Try
                                If GlobalVariable1.TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            GlobalVariable1.TrendLine_Variance = 0
                        Catch ex As Exception
                        End Try
                    ElseIf GlobalVariable1.Data_Pattern = "Patterns-4" Then
                        ' The Patterns-4 branch repeats the same steps on PA4_cDs and
                        ' DataGridView4. Its table is detached by Copy before PA4_cDs is replaced.
                        Pattern_RF.DataGridView4.DataSource = Nothing
                        Dim dtPA4 As DataTable = GlobalVariable1.PA4_cDs.Tables(0).Copy()
                        GlobalVariable1.PA4_cDs = New DataSet
                        Dim dtTask As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dtTask = dtPA4.Select("[" & strCount_Occurrence & "]  > " & strOccurrence_Value).CopyToDataTable()
                            Else
                                dtTask = dtPA4
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End Try

                        GlobalVariable1.PA4_cDs.Tables.Add(dtTask)
                        Pattern_RF.DataGridView4.DataSource = (GlobalVariable1.PA4_cDs.Tables(0)).DefaultView
                        Try
                            GlobalVariable1.Ds_Export = New DataTable
                            GlobalVariable1.Ds_Export = GlobalVariable1.PA4_cDs.Tables(0)
                            Me.Hide()

                            GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                GlobalVariable1.TL_Variance = "True"
                            Else
                                GlobalVariable1.TL_Variance = "False"
                            End If
                            Dim Frm_ExpRes As New Frm_ExportResult
                            Frm_ExpRes.TreadLine_Load()
                            Frm_ExpRes.Chk_SelectAll.Checked = True
                            Frm_ExpRes.TrendLine_SelectAll()
                            Frm_ExpRes.TreadLine()
                            Try
                                If GlobalVariable1.TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            GlobalVariable1.TrendLine_Variance = 0
                        Catch ex As Exception
                        End Try
                    ElseIf GlobalVariable1.Data_Pattern = "Patterns-5" Then
                        ' The Patterns-5 branch repeats the same steps on PA5_cDs and
                        ' DataGridView5, and Ds_Export ends up pointing at the table bound to that
                        ' grid.
                        Pattern_RF.DataGridView5.DataSource = Nothing
                        Dim dtPA5 As DataTable = GlobalVariable1.PA5_cDs.Tables(0).Copy()
                        GlobalVariable1.PA5_cDs = New DataSet
                        Dim dtTask As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dtTask = dtPA5.Select("[" & strCount_Occurrence & "]  > " & strOccurrence_Value).CopyToDataTable()
                            Else
                                dtTask = dtPA5
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End Try
                        GlobalVariable1.PA5_cDs.Tables.Add(dtTask)
                        Pattern_RF.DataGridView5.DataSource = (GlobalVariable1.PA5_cDs.Tables(0)).DefaultView
                        Try
                            GlobalVariable1.Ds_Export = New DataTable
                            GlobalVariable1.Ds_Export = GlobalVariable1.PA5_cDs.Tables(0)
                            Me.Hide()

                            GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                GlobalVariable1.TL_Variance = "True"
                            Else
                                GlobalVariable1.TL_Variance = "False"
                            End If
                            Dim Frm_ExpRes As New Frm_ExportResult
                            Frm_ExpRes.TreadLine_Load()
                            Frm_ExpRes.Chk_SelectAll.Checked = True
                            Frm_ExpRes.TrendLine_SelectAll()
                            Frm_ExpRes.TreadLine()
                            Try
                                If GlobalVariable1.TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            GlobalVariable1.TrendLine_Variance = 0
                        Catch ex As Exception
                        End Try
                    ElseIf GlobalVariable1.Data_Pattern = "Patterns-6" Then
                        ' The Patterns-6 branch repeats the same steps on PA6_cDs and
                        ' DataGridView6, with the same strict greater-than filter on Count_PS.
                        Pattern_RF.DataGridView6.DataSource = Nothing
                        Dim dtPA6 As DataTable = GlobalVariable1.PA6_cDs.Tables(0).Copy()
                        GlobalVariable1.PA6_cDs = New DataSet
                        Dim dtTask As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dtTask = dtPA6.Select("[" & strCount_Occurrence & "]  > " & strOccurrence_Value).CopyToDataTable()
                            Else
                                dtTask = dtPA6
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End Try

                        GlobalVariable1.PA6_cDs.Tables.Add(dtTask)
                        Pattern_RF.DataGridView6.DataSource = (GlobalVariable1.PA6_cDs.Tables(0)).DefaultView
                        Try
                            GlobalVariable1.Ds_Export = New DataTable
                            GlobalVariable1.Ds_Export = GlobalVariable1.PA6_cDs.Tables(0)
                            Me.Hide()

                            GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                GlobalVariable1.TL_Variance = "True"
                            Else
                                GlobalVariable1.TL_Variance = "False"
                            End If
                            Dim Frm_ExpRes As New Frm_ExportResult
                            Frm_ExpRes.TreadLine_Load()
                            Frm_ExpRes.Chk_SelectAll.Checked = True
                            Frm_ExpRes.TrendLine_SelectAll()
                            Frm_ExpRes.TreadLine()
                            Try
                                If GlobalVariable1.TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            GlobalVariable1.TrendLine_Variance = 0
                        Catch ex As Exception
                        End Try
                    ElseIf GlobalVariable1.Data_Pattern = "Patterns-7" Then
                        ' The Patterns-7 branch repeats the same steps on PA7_cDs and
                        ' DataGridView7. A filter that leaves no rows again ends the run with the
                        ' condition message.
                        Pattern_RF.DataGridView7.DataSource = Nothing
                        Dim dtPA7 As DataTable = GlobalVariable1.PA7_cDs.Tables(0).Copy()
                        GlobalVariable1.PA7_cDs = New DataSet
                        Dim dtTask As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dtTask = dtPA7.Select("[" & strCount_Occurrence & "]  > " & strOccurrence_Value).CopyToDataTable()
                            Else
                                dtTask = dtPA7
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End Try

                        GlobalVariable1.PA7_cDs.Tables.Add(dtTask)
                        Pattern_RF.DataGridView7.DataSource = (GlobalVariable1.PA7_cDs.Tables(0)).DefaultView
                        Try
                            GlobalVariable1.Ds_Export = New DataTable
                            GlobalVariable1.Ds_Export = GlobalVariable1.PA7_cDs.Tables(0)
                            Me.Hide()

                            GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                GlobalVariable1.TL_Variance = "True"
                            Else
                                GlobalVariable1.TL_Variance = "False"
                            End If
                            Dim Frm_ExpRes As New Frm_ExportResult
                            Frm_ExpRes.TreadLine_Load()
                            Frm_ExpRes.Chk_SelectAll.Checked = True
                            Frm_ExpRes.TrendLine_SelectAll()
                            Frm_ExpRes.TreadLine()
                            Try
                                If GlobalVariable1.TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            GlobalVariable1.TrendLine_Variance = 0
                        Catch ex As Exception
                        End Try
                    ElseIf GlobalVariable1.Data_Pattern = "Patterns-8" Then
                        ' The Patterns-8 branch repeats the same steps on PA8_cDs and
                        ' DataGridView8, and Frm_ExportResult is called in the same order.
                        Pattern_RF.DataGridView8.DataSource = Nothing
                        Dim dtPA8 As DataTable = GlobalVariable1.PA8_cDs.Tables(0).Copy()
                        GlobalVariable1.PA8_cDs = New DataSet
                        Dim dtTask As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dtTask = dtPA8.Select("[" & strCount_Occurrence & "]  > " & strOccurrence_Value).CopyToDataTable()
                            Else
                                dtTask = dtPA8
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End Try

                        GlobalVariable1.PA8_cDs.Tables.Add(dtTask)
                        Pattern_RF.DataGridView8.DataSource = (GlobalVariable1.PA8_cDs.Tables(0)).DefaultView
                        Try
                            GlobalVariable1.Ds_Export = New DataTable
                            GlobalVariable1.Ds_Export = GlobalVariable1.PA8_cDs.Tables(0)
                            Me.Hide()

                            GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                GlobalVariable1.TL_Variance = "True"
                            Else
                                GlobalVariable1.TL_Variance = "False"
                            End If
                            Dim Frm_ExpRes As New Frm_ExportResult
                            Frm_ExpRes.TreadLine_Load()
                            Frm_ExpRes.Chk_SelectAll.Checked = True
                            Frm_ExpRes.TrendLine_SelectAll()
                            Frm_ExpRes.TreadLine()
                            Try
                                If GlobalVariable1.TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            GlobalVariable1.TrendLine_Variance = 0
                        Catch ex As Exception
                        End Try
                    ElseIf GlobalVariable1.Data_Pattern = "Patterns-9" Then
                        ' The Patterns-9 branch repeats the same steps on PA9_cDs and
                        ' DataGridView9.
                        Pattern_RF.DataGridView9.DataSource = Nothing
                        Dim dtPA9 As DataTable = GlobalVariable1.PA9_cDs.Tables(0).Copy()
                        GlobalVariable1.PA9_cDs = New DataSet
                        Dim dtTask As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dtTask = dtPA9.Select("[" & strCount_Occurrence & "]  > " & strOccurrence_Value).CopyToDataTable()
                            Else
                                dtTask = dtPA9
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End Try

                        GlobalVariable1.PA9_cDs.Tables.Add(dtTask)
                        Pattern_RF.DataGridView9.DataSource = (GlobalVariable1.PA9_cDs.Tables(0)).DefaultView
                        Try
                            GlobalVariable1.Ds_Export = New DataTable
                            GlobalVariable1.Ds_Export = GlobalVariable1.PA9_cDs.Tables(0)
                            Me.Hide()

                            GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                GlobalVariable1.TL_Variance = "True"
                            Else
                                GlobalVariable1.TL_Variance = "False"
                            End If
                            Dim Frm_ExpRes As New Frm_ExportResult
                            Frm_ExpRes.TreadLine_Load()
                            Frm_ExpRes.Chk_SelectAll.Checked = True
                            Frm_ExpRes.TrendLine_SelectAll()
                            Frm_ExpRes.TreadLine()
                            Try
                                If GlobalVariable1.TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            GlobalVariable1.TrendLine_Variance = 0
                        Catch ex As Exception
                        End Try
                    ElseIf GlobalVariable1.Data_Pattern = "Patterns-All" Then
                        ' The Patterns-All branch uses PA_cDs and DataGridView10; its steps match
                        ' those of the numbered branches.
                        Pattern_RF.DataGridView10.DataSource = Nothing
                        Dim dtPA As DataTable = GlobalVariable1.PA_cDs.Tables(0).Copy()
                        GlobalVariable1.PA_cDs = New DataSet
                        Dim dtTask As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dtTask = dtPA.Select("[" & strCount_Occurrence & "]  > " & strOccurrence_Value).CopyToDataTable()
                            Else
                                dtTask = dtPA
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True

                            Exit Sub
                        End Try

                        GlobalVariable1.PA_cDs.Tables.Add(dtTask)
                        Pattern_RF.DataGridView10.DataSource = (GlobalVariable1.PA_cDs.Tables(0)).DefaultView
                        Try
                            GlobalVariable1.Ds_Export = New DataTable
                            GlobalVariable1.Ds_Export = GlobalVariable1.PA_cDs.Tables(0)
                            Me.Hide()

                            GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                GlobalVariable1.TL_Variance = "True"
                            Else
                                GlobalVariable1.TL_Variance = "False"
                            End If
                            Dim Frm_ExpRes As New Frm_ExportResult
                            Frm_ExpRes.TreadLine_Load()
                            Frm_ExpRes.Chk_SelectAll.Checked = True
                            Frm_ExpRes.TrendLine_SelectAll()
                            Frm_ExpRes.TreadLine()
                            Try
                                If GlobalVariable1.TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            GlobalVariable1.TrendLine_Variance = 0
                        Catch ex As Exception
                        End Try
                    End If

                    ' EndPrb runs once the selected pattern table has been handled, or at once
                    ' when Data_Pattern matched no branch.
                    GlobalVariable1.EndPrb()

                    ' A display-form chart is drawn from DrillDataSet.Tables(0); otherwise
                    ' AddTrendLine is called. A failure in either is shown, and AdditionalOptions
                    ' still runs.
                    PRISAREX_PF.processThread.Show("Adding Trendline...Please wait...")
                    Try
                        If Rb_DisplayForm.Checked = True Then
                            addTrendlineNewlogic(GlobalVariable1.DrillDataSet.Tables(0))
                        Else
                            Call AddTrendLine()
                        End If

                    Catch ex As Exception
                        MessageBox.Show("Unable to add trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                    ' Both branches call AdditionalOptions, so it runs whether or not rb_Chart is
                    ' checked, and it also runs after a trendline error has been shown.
                    If rb_Chart.Checked = True Then
                        AdditionalOptions()

                    Else
                        AdditionalOptions()

                    End If

                    ' EndPrb is called twice here, and this path reaches it once more after the
                    ' inner Try.
                    GlobalVariable1.EndPrb()
                    GlobalVariable1.EndPrb()

                Else
                    ' In the non-trendline path, a new Frm_Pattern_Result is created and used
                    ' according to Result_Form.
                    Dim PatternResultForm As New Frm_Pattern_Result
                    If GlobalVariable1.Result_Form = "ResultForm" Then
                        ' For "ResultForm", the dialog blocks until it is closed and is disposed
                        ' right after. Control then falls through to the audit entry below.
                        PatternResultForm.ShowDialog()
                        PatternResultForm.Dispose()

                    ElseIf GlobalVariable1.Result_Form = "ExcelSheet" Then

                        ' For "ExcelSheet", STartProgressBar and EndProgressBar frame the export;
                        ' they are separate from StartPrB and EndPrb. Load_Event_Code is called on
                        ' the unshown form before ExportToExcel.
                        GlobalVariable1.STartProgressBar()
                        PatternResultForm.Load_Event_Code()

                        ' wk holds the name of the workbook that is active before the export.
                        ' After Copy makes a new workbook active, wk is used to switch back and
                        ' delete sheets from the original workbook.
                        Dim wk As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                        ' Both lists are emptied before ExportToExcel and read after it. The count
                        ' of AryClassifyFld selects the case below, and the names it holds are the
                        ' sheets that get copied. AryClassifyDel names the sheets to delete from
                        ' wk. If nothing is added to AryClassifyFld, the count is 0 and Case Else
                        ' applies.
                        GlobalVariable1.AryClassifyFld.Clear()
                        GlobalVariable1.AryClassifyDel.Clear()
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        PatternResultForm.ExportToExcel()

                        Try
                            ' Only a new-workbook target copies and saves the sheets. With
                            ' "Existing", the sheets stay where ExportToExcel wrote them.
                            If GlobalVariable1.WB_Status = "New" Then
                                Dim strWBLocation As String, strWBName As String
                                strWBLocation = GlobalVariable1.WB_Location
                                strWBName = GlobalVariable1.WB_Name
                                Dim iCount As Integer = 0
                                iCount = GlobalVariable1.AryClassifyFld.Count
                                ' Sheets(array).Copy with no position puts all named sheets into
                                ' one new workbook and makes it active: two names give one
                                ' workbook with both sheets. Only 1 to 15 names are handled. With
                                ' any other count nothing is copied or saved.
                                Select Case iCount
                                    ' Each case lists exactly iCount names, from AryClassifyFld(0)
                                    ' to AryClassifyFld(iCount - 1), so no index goes past the
                                    ' list. The group is selected and its first sheet made active
                                    ' before the same group is copied.
                                    Case 1
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0)}).Copy()
                                    Case 2
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1)}).Copy()
                                    Case 3
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2)}).Copy()
                                    Case 4
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3)}).Copy()
                                    Case 5
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4)}).Copy()
                                    Case 6
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5)}).Copy()
                                    Case 7
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6)}).Copy()
                                    Case 8
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7)}).Copy()
                                    Case 9
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8)}).Copy()
                                    Case 10
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9)}).Copy()
                                    Case 11
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10)}).Copy()
                                    Case 12
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11)}).Copy()
                                    Case 13
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12)}).Copy()
                                    Case 14
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13)}).Copy()
                                    Case 15
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13), GlobalVariable1.AryClassifyFld(14)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13), GlobalVariable1.AryClassifyFld(14)}).Copy()
                                    ' Exit Try jumps past SaveAs and the deletions to
                                    ' EndProgressBar below, and no message is shown.
                                    Case Else
                                        Exit Try
                                End Select
                                ' NewWorkBook holds the workbook that Copy made active, so it can
                                ' be brought back to the front after the deletions in wk.
                                Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)
                                ' The save path is plain string concatenation with no separator
                                ' added. Location C:\Out\ with name Result gives C:\Out\Result,
                                ' while C:\Out with Result gives C:\OutResult. ChDir also sets the
                                ' current directory to the location.
                                ChDir(strWBLocation)
                                CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook).SaveAs(strWBLocation + strWBName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                                ' Application.Sheets refers to the active workbook, so wk is
                                ' activated first. This makes the deletions below act on the
                                ' source workbook, not on the new copy.
                                Globals.ThisAddIn.Application.Workbooks(wk).Activate()
                                ' DisplayAlerts is set to False again before each Delete so that
                                ' Excel does not ask for confirmation. A name that is not a sheet
                                ' of wk throws, and the Catch then shows the save-failure message
                                ' even though SaveAs has already run.
                                For k As Integer = 0 To GlobalVariable1.AryClassifyDel.Count - 1
                                    Dim VarWorksheet As String = Nothing
                                    VarWorksheet = GlobalVariable1.AryClassifyDel(k).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(VarWorksheet).Delete()
                                Next
                                NewWorkBook.Activate()

                            End If

                        Catch ex As Exception
                            ' Any failure in the copy, save or delete steps shows this warning.
                            ' The progress bar, disposal and restores below still run afterwards.
                            MessageBox.Show("The result workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Try
                        ' Cleanup for the sheet path. The Exit Sub skips the audit entry and the
                        ' EndPrb near the end.
                        GlobalVariable1.EndProgressBar()
                        PatternResultForm.Dispose()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                    ' The audit entry records the row count of cDs.Tables(0) and is written only
                    ' when Svr_sCAAT_Active is False and cDs holds a table (the pattern results
                    ' are kept in PA1_cDs to PA_cDs, not in cDs).
                    If Server_Connection.Svr_sCAAT_Active = False AndAlso GlobalVariable1.cDs.Tables.Count > 0 Then
                        GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                    End If
                End If
            Catch ex As Exception
                ' Catch for everything from the audit-variable step onwards. EndPrb is called
                ' before the message is shown, and it is called again just after this Try.
                GlobalVariable1.EndPrb()
                MessageBox.Show("The pattern analysis could not be completed. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

            ' Reached after the trendline path, after the result-form path and after the handled
            ' exception above. It is not reached after the Exit Sub in the sheet path or after the
            ' early exits in the trendline branches.
            GlobalVariable1.EndPrb()
        Catch ex As Exception
        End Try
        ' Reached on every path that does not Exit Sub, including failures swallowed above, so
        ' Excel's alerts and screen updating are switched back on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    End Class
