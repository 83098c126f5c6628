' Runs the OK action of a pattern-analysis dialog in an Excel add-in: it checks the form, copies
' its choices into shared module-level values, turns the two interval grids into start/end lists
' and comma-joined strings, and builds extra select and group-by column text. It then either draws
' a trendline from one pattern table or opens or exports the pattern results. Other forms do most
' of the work through shared state rather than arguments: PA*_cDs is read after a
' Frm_Analysis_Pattern_Result call, Frm_ExportResult runs after Ds_Export and the TL_* values are
' set, and AddToAuditLog runs after the ALg* copies are filled. Order matters: the datasets are
' reset first, PatternsAnalysis_TrendLine must run before any PA*_cDs.Tables(0) is read, and
' ExportToExcel runs before its sheet lists are used. Option Compare Text makes the = and <>
' string comparisons in this file case-insensitive, so "none" matches "None" and "patterns-1"
' matches "Patterns-1".
Option Compare Text

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports PRISAREX_PF

Partial Public Class Frm_Analysis_Pattern
    Inherits System.Windows.Forms.Form

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        ' When eLambda_Status is "True" the whole dialog is handed to
        ' eLambda_Classifier_Pattern_Function and nothing below runs; this exit comes before Excel
        ' alerts and screen updating are changed, so there is nothing to restore.
        If eLambda_Status = "True" Then
            eLambda_Classifier_Pattern_Function()
            Exit Sub
        End If
        ' Alerts and screen updating stay off while data is gathered and sheets are built; each
        ' validation exit below turns both back on before leaving, and the end of the method does
        ' the same.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' Workbook location and name are only required when the Excel-sheet output option is
        ' chosen. In VB a String compared with Nothing is compared as an empty string, so
        ' Trim(...) = Nothing is true for blank or all-space text. Any exception raised inside
        ' this check is swallowed and the run goes on.
        Try
            If (Rb_ExcelSheet.Checked = True) Then
                If Trim(Txt_ExistingLocation.Text) = Nothing Then
                    MessageBox.Show("Please select location to save workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True

                    Exit Sub
                End If
                If Trim(Txt_TempName.Text) = Nothing Then
                    MessageBox.Show("Please enter workbook name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True

                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try

        ' Each run starts with ten new empty DataSets, PA1_cDs to PA9_cDs for the numbered
        ' patterns and PA_cDs for all patterns, so tables from an earlier run cannot be read as
        ' this run's result. The trendline branches read Tables(0) of one of these after
        ' PatternsAnalysis_TrendLine, and that read throws if no table has been added by then.
        PA1_cDs = New DataSet()
        PA2_cDs = New DataSet()
        PA3_cDs = New DataSet()
        PA4_cDs = New DataSet()
        PA5_cDs = New DataSet()
        PA6_cDs = New DataSet()
        PA7_cDs = New DataSet()
        PA8_cDs = New DataSet()
        PA9_cDs = New DataSet()
        PA_cDs = New DataSet()

        '29 Nov added trendline condtion:start
        If Chk_Statistics.Checked = True Then
            ' PatternStatistics is kept as the text "True" or "False" rather than a Boolean; since
            ' Checked is Boolean, one of the two branches always runs.
            PatternStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            PatternStatistics = "False"
        End If
        ' The three trend-chart flags are only touched when the chart result style is chosen. With
        ' another style, or with chart but neither target radio checked, they keep the values left
        ' from the previous run. The worksheet target reads the new-sheet and below-data radios,
        ' while the display-form target forces both placement flags to False.
        If rb_Chart.Checked = True Then
            If Rb_WorkSheet.Checked = True Then
                TrendChartDisplayForm = False
                If rb_newsheet.Checked = True Then
                    TrendChartNewsheet = True

                Else
                    TrendChartNewsheet = False

                End If
                If rb_BelowData.Checked = True Then
                    TrendChartPositionBelow = True
                Else
                    TrendChartPositionBelow = False
                End If
            ElseIf Rb_DisplayForm.Checked = True Then
                TrendChartDisplayForm = True
                TrendChartNewsheet = False
                TrendChartPositionBelow = False
            End If
        End If
        '29 Nov added trendline condtion:end


        If dgIntervals.Rows.Count <= 1 And dgIntervals1.Rows.Count <= 1 Then
            ' Reached when both interval grids have at most one row. The fill loops below stop at
            ' Count - 2, so a grid's last row is never read and a grid with one row counts as
            ' empty. Me.Show keeps the dialog on screen and the cursor is set back to the default
            ' so the user can correct the entry.
            MessageBox.Show("Please fill the intervals to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If


        ' The analysis field chosen here ends up in gReMinVal and gReMinVal1 below; "None" means
        ' no field has been picked.
        If Cbo_AnalysisFld.SelectedItem = "None" Then
            MessageBox.Show("Please select analysis field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If

        ' The primary field choice becomes gReFirstFld, and "None" is rejected in the same way as
        ' for the analysis field.
        If cboAnalysisField.SelectedItem.ToString = "None" Then
            MessageBox.Show("Please select primary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If


        ' The secondary field, stored as gReSecFld, is checked the same way; the test that primary
        ' and secondary differ comes later, after the shared lists have been cleared.
        If Cbo_SummaryField.SelectedItem.ToString = "None" Then
            MessageBox.Show("Please select secondary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If


        Try
            ' Result_Form decides what happens when no trendline is asked for: "ResultForm" shows
            ' the result dialog and "ExcelSheet" exports to a new workbook. WB_Status, WB_Location
            ' and WB_Name are only set for the Excel path and are read when the exported sheets
            ' are saved. If neither radio is checked, Result_Form keeps its earlier value.
            If Rb_ResultForm.Checked = True Then
                Result_Form = "ResultForm"

            ElseIf Rb_ExcelSheet.Checked = True Then
                Result_Form = "ExcelSheet"
                WB_Status = "New"
                WB_Location = Trim(Txt_ExistingLocation.Text)
                WB_Name = Trim(Txt_TempName.Text)

            End If
        Catch ex As Exception
        End Try

        Try

            ' Perc_Quadrant is set to the fixed mode text "PercFreeIntervals" on every run of this
            ' dialog, before any interval values are read.
            Perc_Quadrant = "PercFreeIntervals"
            ' i and j count each grid's rows including its last row, which the loops below leave
            ' out by running only to i - 2 and j - 2; with three rows, rows 0 and 1 are read.
            Dim i As Integer = dgIntervals.Rows.Count
            Dim j As Integer = dgIntervals1.Rows.Count

            ' Only these four lists are emptied here, so the Count = 0 guards before the fill
            ' loops are true unless something called in between adds to them.
            Perc_Ary_StartVal.Clear()
            Perc_Ary_EndVal.Clear()
            Perc_Ary_StartVal1.Clear()
            Perc_Ary_EndVal1.Clear()

            ' EmptyGlobalVariables is called before the gRe* fields are set from the form, so
            ' whatever it resets is then given this run's values rather than the other way round.
            EmptyGlobalVariables()

            ' Both condition strings are cleared here and set again from txtCondition once the
            ' field checks have passed.
            gReCondtoDisp = Nothing
            gReActualcond = Nothing

            ' Clearing ErrorProvider1 removes error marks left on controls by an earlier attempt.
            ErrorProvider1.Clear()

            ' These three names are stored before the checks below, so on an early exit they
            ' already hold the new selections.
            gReFirstFld = cboAnalysisField.SelectedItem.ToString
            gReSecFld = Cbo_SummaryField.SelectedItem.ToString
            gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString

            ' A field cannot be both primary and secondary; with Option Compare Text, names that
            ' differ only in letter case count as the same.
            If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub

            End If


            Try
                ' gRESelFld_ToDis is rebuilt on each run from the checked entries of
                ' Lst_SelInputFld, in list order; for items A, B, C with only A and C checked it
                ' holds "A", "C". At least one entry must be checked.
                gRESelFld_ToDis = New ArrayList()

                Dim SelInputFlds As Integer = Lst_SelInputFld.Items.Count - 1
                ' Indexes run from 0 to Count - 1; with an empty list the loop does not run and
                ' the check below stops the method.
                For ColCnt As Integer = 0 To SelInputFlds
                    If Lst_SelInputFld.GetItemChecked(ColCnt) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(ColCnt).ToString)
                    End If
                Next

                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If


            Catch ex As Exception
            End Try
            Try
                ' When a saved template is being updated, its selected row is deleted once the
                ' checks above have passed. Any failure there is ignored.
                If SavedTemplate_UpdateStatus = "True" Then
                    ' The modified flag is set before the delete call, so it stays "True" even
                    ' when the delete throws and the error is ignored.
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try


            ' An empty condition leaves both strings Nothing. Otherwise the text is kept as typed
            ' for display and prefixed with " WHERE " for the query, so "[Amount] > 100" becomes "
            ' WHERE [Amount] > 100". The text is not trimmed, so text made only of spaces is
            ' treated as a condition.
            If txtCondition.Text = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf txtCondition.Text <> Nothing Then
                gReCondtoDisp = txtCondition.Text
                ' gReCondtoDisp keeps the plain text for showing to the user, and gReActualcond
                ' keeps the query clause.
                gReActualcond = " WHERE " & txtCondition.Text
            End If
            ' This is the first of two StartPrB calls; the trendline path calls it again after
            ' PatternsAnalysis_TrendLine, and EndPrb is called at the end of that path and again
            ' after the main Try.
            StartPrB()
            If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                ' Each grid row holds a start value in column 0 and an end value in column 1, and
                ' only values that pass IsNumeric are kept. Start and end are tested separately,
                ' so rows (0, 100), (100, x), (200, 300) give starts 0, 100, 200 but ends 100,
                ' 300, and the two lists no longer line up by index. Values are added as the cell
                ' objects, not converted to numbers.
                With dgIntervals
                    For k As Integer = 0 To i - 2
                        If IsNumeric(.Rows(k).Cells(0).Value) Then
                            Perc_Ary_StartVal.Add(.Rows(k).Cells(0).Value)
                            ' Perc_Ary_MinVal gathers the first grid's starts and ends in row
                            ' order, start before end, so rows (0, 100) and (100, 200) add 0, 100,
                            ' 100, 200.
                            Perc_Ary_MinVal.Add(.Rows(k).Cells(0).Value)
                        End If
                        If IsNumeric(.Rows(k).Cells(1).Value) Then
                            Perc_Ary_EndVal.Add(.Rows(k).Cells(1).Value)
                            Perc_Ary_MinVal.Add(.Rows(k).Cells(1).Value)
                        End If

                    Next


                End With
            End If

            If Perc_Ary_StartVal1.Count = 0 And Perc_Ary_EndVal1.Count = 0 Then
                ' The second grid is read the same way into the ...1 lists; those feed the
                ' audit-log bounds below, while the first grid's lists feed gReIncrVal, gReintFld
                ' and the tab count.
                With dgIntervals1
                    For k As Integer = 0 To j - 2
                        If IsNumeric(.Rows(k).Cells(0).Value) Then
                            Perc_Ary_StartVal1.Add(.Rows(k).Cells(0).Value)
                            Perc_Ary_MinVal1.Add(.Rows(k).Cells(0).Value)
                        End If
                        If IsNumeric(.Rows(k).Cells(1).Value) Then
                            Perc_Ary_EndVal1.Add(.Rows(k).Cells(1).Value)
                            Perc_Ary_MinVal1.Add(.Rows(k).Cells(1).Value)
                        End If
                    Next
                End With
            End If

            Try
                ' Perc_TotalTabs becomes the number of first-grid start values as text, from "1"
                ' to "10"; for example three numeric start cells give "3". With no start values or
                ' more than ten, no branch matches and the earlier value stays.
                If Perc_Ary_StartVal.Count = 1 Then
                    Perc_TotalTabs = "1"
                ElseIf Perc_Ary_StartVal.Count = 2 Then
                    Perc_TotalTabs = "2"
                ElseIf Perc_Ary_StartVal.Count = 3 Then
                    Perc_TotalTabs = "3"
                ElseIf Perc_Ary_StartVal.Count = 4 Then
                    Perc_TotalTabs = "4"
                ElseIf Perc_Ary_StartVal.Count = 5 Then
                    Perc_TotalTabs = "5"
                ElseIf Perc_Ary_StartVal.Count = 6 Then
                    Perc_TotalTabs = "6"
                ElseIf Perc_Ary_StartVal.Count = 7 Then
                    Perc_TotalTabs = "7"
                ElseIf Perc_Ary_StartVal.Count = 8 Then
                    Perc_TotalTabs = "8"
                ElseIf Perc_Ary_StartVal.Count = 9 Then
                    Perc_TotalTabs = "9"
                ElseIf Perc_Ary_StartVal.Count = 10 Then
                    Perc_TotalTabs = "10"

                End If
            Catch ex As Exception
            End Try

            Try
                ' Pattern_Result holds the chosen sort direction; it is also copied into
                ' ALgReRngFrom for the audit log.
                If Rb_Ascending.Checked = True Then
                    Pattern_Result = "Ascending"
                ElseIf Rb_Descending.Checked = True Then
                    Pattern_Result = "Descending"
                End If
            Catch ex As Exception
            End Try

            Try


                ' Pattern_Result_Sort takes one of the four listed sort keys and any other entry
                ' keeps the earlier value. A missing selection makes ToString throw, which the
                ' empty catch ignores. The key is later copied into ALgReMaxVal.
                If Cbo_SelectFld.SelectedItem.ToString = "Count" Then
                    Pattern_Result_Sort = "Count"
                ElseIf Cbo_SelectFld.SelectedItem.ToString = "Sum - Primary" Then
                    Pattern_Result_Sort = "Sum - Primary"
                ElseIf Cbo_SelectFld.SelectedItem.ToString = "Sum - Secondary" Then
                    Pattern_Result_Sort = "Sum - Secondary"
                ElseIf Cbo_SelectFld.SelectedItem.ToString = "Product" Then
                    Pattern_Result_Sort = "Product"
                End If

            Catch ex As Exception
            End Try

            Try
                ' Details mode gives "Details"; Summary mode gives "Summary_FreeInterval" when the
                ' free-interval radio is checked and "Summary" otherwise. gRePeriodType receives
                ' the same text, which is an earlier value when neither mode radio is checked.
                If Rb_Details.Checked = True Then
                    gCFClusterOptions = "Details"
                ElseIf Rb_Summary.Checked = True Then
                    If radioFreeInterval.Checked = True Then
                        gCFClusterOptions = "Summary_FreeInterval"
                    Else
                        gCFClusterOptions = "Summary"
                    End If
                End If

                gRePeriodType = gCFClusterOptions

            Catch ex As Exception
            End Try

            Try
                ' ALgLowerBound and AlgUpperBound are built by appending to their current values
                ' and are not reset in this method, so their start depends on the state
                ' EmptyAuditLogVariables leaves. Second-grid starts 0, 50, 100 give "0,50,100,"
                ' and TrimEnd drops the final comma, leaving "0,50,100".
                EmptyAuditLogVariables()
                Try

                    Dim p As Integer
                    For p = 0 To Perc_Ary_StartVal1.Count - 1
                        ALgLowerBound = ALgLowerBound & Perc_Ary_StartVal1(p) & ","
                    Next
                    ' If no start value was read and the string is still Nothing, TrimEnd throws,
                    ' the empty catch ends this block, and the upper bound is then not built
                    ' either.
                    ALgLowerBound = ALgLowerBound.TrimEnd(",")

                    Dim l As Integer
                    For l = 0 To Perc_Ary_EndVal1.Count - 1
                        AlgUpperBound = AlgUpperBound & Perc_Ary_EndVal1(l) & ","

                    Next
                    AlgUpperBound = AlgUpperBound.TrimEnd(",")

                Catch ex As Exception
                End Try

                Try
                    ' gReIncrVal and gReintFld are reset to Nothing before joining, so they hold
                    ' only this run's first-grid starts and ends, for example "0,100,200" and
                    ' "100,200,300".
                    gReIncrVal = Nothing
                    Dim p As Integer
                    For p = 0 To Perc_Ary_StartVal.Count - 1
                        gReIncrVal = gReIncrVal & Perc_Ary_StartVal(p) & ","
                    Next
                    ' With no first-grid start values gReIncrVal is still Nothing here, so TrimEnd
                    ' throws; the catch then skips the gReintFld rebuild, and that field keeps its
                    ' value from the previous run.
                    gReIncrVal = gReIncrVal.TrimEnd(",")

                    gReintFld = Nothing

                    Dim l As Integer
                    For l = 0 To Perc_Ary_EndVal.Count - 1
                        gReintFld = gReintFld & Perc_Ary_EndVal(l) & ","
                    Next
                    gReintFld = gReintFld.TrimEnd(",")
                Catch ex As Exception
                End Try

                ' These audit copies are taken after all gRe* values and sort settings are final;
                ' since strings are immutable, later assignments to the gRe* fields do not change
                ' them.
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReActualcond = gReActualcond
                ALgReCondtoDisp = gReCondtoDisp

                ' gReMinVal1 gets the same analysis field name as gReMinVal, while ALgReMaxVal
                ' takes the sort key and ALgReRngFrom the sort direction.
                gReMinVal1 = Cbo_AnalysisFld.SelectedItem.ToString
                ALgReMaxVal = Pattern_Result_Sort
                ALgReRngFrom = Pattern_Result

                ' The group-by choices in lstGrpSelFlds are handed on before the dialog is closed.
                AddGroupByFieldsPost(lstGrpSelFlds)

                ' The rest of the method still reads this form's controls after this call,
                ' including the display-field list, the trendline options and the radio buttons.
                Me.Close()

                ' GFName is set to the fixed label "Pattern Analysis" only after all checks have
                ' passed.
                GFName = "Pattern Analysis"

                ' The grid views are emptied first only when BG_TrendLine_Status is "Yes" and
                ' eCTemp is anything other than "Yes".
                If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                    Empty_Gridview_on_page_Load()
                End If

                Try
                    ' SelectFlds2Display and SelectFlds2GroupBy are rebuilt from the extra display
                    ' fields. A field listed in gCFNum becomes an Access-style IIF that turns a
                    ' null Sum into 0 and is aliased Sum_<name>. Any other field is selected as
                    ' itself and also added to the group-by text. Both strings begin with a comma
                    ' so they can be appended after an existing column list.
                    SelectFlds2Display = ""
                    SelectFlds2GroupBy = ""
                    SelectedFldsCount.Clear()

                    ' With nothing checked, both strings stay empty and SelectedFldsCount stays
                    ' cleared.
                    If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then


                    Else

                        Dim p As Integer
                        For p = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                            Dim AddFld As String = Nothing

                            AddFld = Chk_AddFieldsToDisplay.CheckedItems.Item(p).ToString

                            If gCFNum.Contains(AddFld) Then
                                ' Wrapping Sum in IIF makes a group with no values yield 0 instead
                                ' of null.
                                SelectFlds2Display = SelectFlds2Display & "IIF(Sum([" & AddFld & "]) is null,0,sum([" & AddFld & "])) as [Sum_" & AddFld & "],"
                            Else
                                SelectFlds2Display = SelectFlds2Display & "[" & AddFld & "] as [" & AddFld & "],"
                                ' Fields other than those in gCFNum are selected without an
                                ' aggregate, which is why they go into the group-by text as well.
                                SelectFlds2GroupBy = SelectFlds2GroupBy & "[" & AddFld & "],"
                            End If


                            ' SelectedFldsCount lists every checked display field, numeric or not,
                            ' in checked order.
                            SelectedFldsCount.Add(AddFld)

                        Next

                        ' For checked fields Amount (in gCFNum) and Region, the display text
                        ' becomes ",IIF(Sum([Amount]) is null,0,sum([Amount])) as
                        ' [Sum_Amount],[Region] as [Region]" and the group-by text ",[Region]".
                        ' When only gCFNum fields are checked, the group-by text is "," before
                        ' trimming and ends as an empty string. Field names are placed inside
                        ' brackets exactly as listed.
                        SelectFlds2Display = "," & SelectFlds2Display
                        SelectFlds2GroupBy = "," & SelectFlds2GroupBy

                        SelectFlds2Display = SelectFlds2Display.TrimEnd(",")
                        SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(",")

                    End If


                Catch ex As Exception
                End Try

                ' TrendLineStatus chooses between drawing a trendline from one pattern table and
                ' showing or exporting the full results.
                If TrendLineStatus = True Then

                    processThread.Show("Extracting data...Please wait...")
                    ' Data_Pattern takes the chosen pattern name. A name outside this list leaves
                    ' the previous value, and the branch below is then picked from that value, or
                    ' none runs. A missing selection throws, and the main catch calls EndPrb.
                    If cbo_TrendLineValue.SelectedItem.ToString = "Patterns-1" Then
                        Data_Pattern = "Patterns-1"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-2" Then
                        Data_Pattern = "Patterns-2"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-3" Then
                        Data_Pattern = "Patterns-3"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-4" Then
                        Data_Pattern = "Patterns-4"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-5" Then
                        Data_Pattern = "Patterns-5"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-6" Then
                        Data_Pattern = "Patterns-6"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-7" Then
                        Data_Pattern = "Patterns-7"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-8" Then
                        Data_Pattern = "Patterns-8"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-9" Then
                        Data_Pattern = "Patterns-9"
                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Patterns-All" Then
                        Data_Pattern = "Patterns-All"
                    End If

                    ' This result form is never shown; it is created only so
                    ' PatternsAnalysis_TrendLine can run on it and its grids can be bound to the
                    ' filtered tables.
                    Dim objform113 As New Frm_Analysis_Pattern_Result
                    objform113.PatternsAnalysis_TrendLine()

                    StartPrB()
                    ' Count_PS is the column that the occurrence threshold is tested against in
                    ' every branch.
                    Dim Count_Occurrence As String = "Count_PS"
                    ' The text is converted to Integer here, outside the branch Try blocks, only
                    ' when the count occurrence box is checked. Blank or non-numeric text then
                    ' throws, and the catch near the end of this block runs EndPrb without
                    ' drawing a trendline.
                    Dim GlobalCondition As Integer = If(Chk_Count_Occurrence.Checked, CInt(txt_TrendCondtion.Text), 0)
                    ' Each pattern branch follows the same steps with its own dataset and grid.
                    ' The table is copied first because a DataTable can belong to only one
                    ' DataSet; the copy has no owner, so it can be added to the fresh DataSet that
                    ' replaces the old one. Either the filtered rows or the whole copy then go
                    ' back in as Tables(0).
                    If Data_Pattern = "Patterns-1" Then
                        objform113.DataGridView1.DataSource = Nothing

                        ' A missing Tables(0) throws here and goes to the catch at the end of the
                        ' main block, which calls EndPrb without showing a message.
                        Dim dt As DataTable = PA1_cDs.Tables(0).Copy
                        ' The old DataSet is dropped and replaced, so PA1_cDs ends up holding only
                        ' the table added below.
                        PA1_cDs = New DataSet
                        Dim dt2 As DataTable

                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                ' With a threshold of 5 the filter is "[Count_PS]  > 5" and keeps
                                ' the rows whose count is above 5. CopyToDataTable throws when no
                                ' row matches, so an empty result shows the same "valid condition"
                                ' message as a bad column or expression.
                                dt2 = dt.Select("[" & Count_Occurrence & "]  > " & GlobalCondition & "").CopyToDataTable
                            Else
                                ' Without the threshold box, the unfiltered copy is used as it is.
                                dt2 = dt
                            End If
                        Catch ex As Exception
                            ' This exit calls EndPrb itself because the EndPrb calls further down
                            ' are skipped.
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End Try

                        PA1_cDs.Tables.Add(dt2)
                        ' The grid is bound to the new table's DefaultView, so it shows only the
                        ' rows that passed the filter.
                        objform113.DataGridView1.DataSource = PA1_cDs.Tables(0).DefaultView
                        Try

                            ' Ds_Export ends up referring to the filtered table itself, and the
                            ' variance values are set next. The Frm_ExportResult calls that follow
                            ' take no arguments, so any input they use has to come from shared
                            ' values like these.
                            Ds_Export = New DataTable()
                            Ds_Export = PA1_cDs.Tables(0)
                            Me.Hide()
                            ' TrendLine_Variance receives the trimmed variance text, and
                            ' TL_Variance records as "True" or "False" whether the variance box is
                            ' checked.
                            TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                TL_Variance = "True"
                            Else
                                TL_Variance = "False"
                            End If
                            'Variance Display
                            Dim objform98 As New Frm_ExportResult
                            ' The export form is never shown; its trendline steps are called in
                            ' this order, with Chk_SelectAll checked before TrendLine_SelectAll
                            ' runs.
                            objform98.TreadLine_Load()
                            objform98.Chk_SelectAll.Checked = True
                            objform98.TrendLine_SelectAll()
                            objform98.TreadLine()
                            Try
                                ' TL_ExtractValue is read after TreadLine; "Empty" ends the run
                                ' here with alerts and screen updating restored, so AddTrendLine
                                ' and AdditionalOptions are not reached.
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True

                                    ' Exit Sub inside nested Try blocks runs no catch, so the
                                    ' EndPrb calls later in the method are not reached from here.
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            ' TrendLine_Variance is reset after use; if any step in this block
                            ' throws, the reset is skipped and the error is ignored.
                            TrendLine_Variance = 0

                        Catch ex As Exception
                        End Try

                    ElseIf Data_Pattern = "Patterns-2" Then
                        ' Same steps as the Patterns-1 branch, applied to PA2_cDs and
                        ' DataGridView2.
                        objform113.DataGridView2.DataSource = Nothing

                        Dim dt As DataTable = PA2_cDs.Tables(0).Copy
                        PA2_cDs = New DataSet
                        Dim dt2 As DataTable

                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                ' GlobalCondition was read once before the branches, so every
                                ' pattern is filtered with the same threshold.
                                dt2 = dt.Select("[" & Count_Occurrence & "]  > " & GlobalCondition & "").CopyToDataTable
                            Else
                                dt2 = dt

                            End If
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End Try

                        PA2_cDs.Tables.Add(dt2)
                        objform113.DataGridView2.DataSource = PA2_cDs.Tables(0).DefaultView
                        Try

                            Ds_Export = New DataTable()
                            Ds_Export = PA2_cDs.Tables(0)
                            Me.Hide()
                            TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                TL_Variance = "True"
                            Else
                                TL_Variance = "False"
                            End If
                            'Variance Display
                            Dim objform99 As New Frm_ExportResult
                            ' Each branch creates its own Frm_ExportResult instance, so no state
                            ' held on the form carries over from another branch.
                            objform99.TreadLine_Load()
                            objform99.Chk_SelectAll.Checked = True
                            objform99.TrendLine_SelectAll()
                            objform99.TreadLine()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True

                                    Exit Sub
                                End If

                            Catch ex As Exception
                            End Try

                            TrendLine_Variance = 0

                        Catch ex As Exception
                        End Try

                    ElseIf Data_Pattern = "Patterns-3" Then
                        ' Same steps as the Patterns-1 branch, applied to PA3_cDs and
                        ' DataGridView3.
                        objform113.DataGridView3.DataSource = Nothing

                        Dim dt As DataTable = PA3_cDs.Tables(0).Copy
                        PA3_cDs = New DataSet
                        Dim dt2 As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dt2 = dt.Select("[" & Count_Occurrence & "]  > " & GlobalCondition & "").CopyToDataTable
                            Else
                                dt2 = dt
                            End If
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End Try

                        PA3_cDs.Tables.Add(dt2)
                        objform113.DataGridView3.DataSource = PA3_cDs.Tables(0).DefaultView
                        Try

                            Ds_Export = New DataTable()
                            Ds_Export = PA3_cDs.Tables(0)
                            Me.Hide()
                            TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                TL_Variance = "True"
                            Else
                                TL_Variance = "False"
                            End If
                            'Variance Display
                            Dim objform100 As New Frm_ExportResult
                            objform100.TreadLine_Load()
                            objform100.Chk_SelectAll.Checked = True
                            objform100.TrendLine_SelectAll()
                            objform100.TreadLine()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True

                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            TrendLine_Variance = 0

                        Catch ex As Exception
                        End Try

                    ElseIf Data_Pattern = "Patterns-4" Then
                        ' Same steps as the Patterns-1 branch, applied to PA4_cDs and
                        ' DataGridView4.
                        objform113.DataGridView4.DataSource = Nothing

                        Dim dt As DataTable = PA4_cDs.Tables(0).Copy
                        PA4_cDs = New DataSet
                        Dim dt2 As DataTable

                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dt2 = dt.Select("[" & Count_Occurrence & "]  > " & GlobalCondition & "").CopyToDataTable
                            Else
                                dt2 = dt
                            End If
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End Try

                        PA4_cDs.Tables.Add(dt2)
                        objform113.DataGridView4.DataSource = PA4_cDs.Tables(0).DefaultView
                        Try

                            Ds_Export = New DataTable()
                            Ds_Export = PA4_cDs.Tables(0)
                            Me.Hide()
                            TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                TL_Variance = "True"
                            Else
                                TL_Variance = "False"
                            End If
                            'Variance Display
                            Dim objform101 As New Frm_ExportResult
                            objform101.TreadLine_Load()
                            objform101.Chk_SelectAll.Checked = True
                            objform101.TrendLine_SelectAll()
                            objform101.TreadLine()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True

                                    Exit Sub
                                End If

                            Catch ex As Exception
                            End Try

                            TrendLine_Variance = 0

                        Catch ex As Exception
                        End Try

                    ElseIf Data_Pattern = "Patterns-5" Then
                        ' Same steps as the Patterns-1 branch, applied to PA5_cDs and
                        ' DataGridView5.
                        objform113.DataGridView5.DataSource = Nothing

                        Dim dt As DataTable = PA5_cDs.Tables(0).Copy
                        PA5_cDs = New DataSet
                        Dim dt2 As DataTable
                        Try

                            If Chk_Count_Occurrence.Checked = True Then
                                dt2 = dt.Select("[" & Count_Occurrence & "]  > " & GlobalCondition & "").CopyToDataTable
                            Else
                                dt2 = dt
                            End If
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End Try

                        PA5_cDs.Tables.Add(dt2)
                        objform113.DataGridView5.DataSource = PA5_cDs.Tables(0).DefaultView
                        Try

                            Ds_Export = New DataTable()
                            Ds_Export = PA5_cDs.Tables(0)
                            Me.Hide()
                            TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                TL_Variance = "True"
                            Else
                                TL_Variance = "False"
                            End If
                            'Variance Display
                            Dim objform102 As New Frm_ExportResult
                            objform102.TreadLine_Load()
                            objform102.Chk_SelectAll.Checked = True
                            objform102.TrendLine_SelectAll()
                            objform102.TreadLine()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True

                                    Exit Sub
                                End If

                            Catch ex As Exception
                            End Try

                            TrendLine_Variance = 0

                        Catch ex As Exception
                        End Try

                    ElseIf Data_Pattern = "Patterns-6" Then
                        ' Same steps as the Patterns-1 branch, applied to PA6_cDs and
                        ' DataGridView6.
                        objform113.DataGridView6.DataSource = Nothing

                        Dim dt As DataTable = PA6_cDs.Tables(0).Copy
                        PA6_cDs = New DataSet
                        Dim dt2 As DataTable
                        Try

                            If Chk_Count_Occurrence.Checked = True Then
                                dt2 = dt.Select("[" & Count_Occurrence & "]  > " & GlobalCondition & "").CopyToDataTable
                            Else
                                dt2 = dt
                            End If
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End Try

                        PA6_cDs.Tables.Add(dt2)
                        objform113.DataGridView6.DataSource = PA6_cDs.Tables(0).DefaultView
                        Try

                            Ds_Export = New DataTable()
                            Ds_Export = PA6_cDs.Tables(0)
                            Me.Hide()
                            TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                TL_Variance = "True"
                            Else
                                TL_Variance = "False"
                            End If
                            'Variance Display
                            Dim objform103 As New Frm_ExportResult
                            objform103.TreadLine_Load()
                            objform103.Chk_SelectAll.Checked = True
                            objform103.TrendLine_SelectAll()
                            objform103.TreadLine()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True

                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            TrendLine_Variance = 0

                        Catch ex As Exception
                        End Try

                    ElseIf Data_Pattern = "Patterns-7" Then
                        ' Same steps as the Patterns-1 branch, applied to PA7_cDs and
                        ' DataGridView7.
                        objform113.DataGridView7.DataSource = Nothing

                        Dim dt As DataTable = PA7_cDs.Tables(0).Copy
                        PA7_cDs = New DataSet
                        Dim dt2 As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dt2 = dt.Select("[" & Count_Occurrence & "]  > " & GlobalCondition & "").CopyToDataTable
                            Else
                                dt2 = dt
                            End If
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End Try

                        PA7_cDs.Tables.Add(dt2)
                        objform113.DataGridView7.DataSource = PA7_cDs.Tables(0).DefaultView
                        Try

                            Ds_Export = New DataTable()
                            Ds_Export = PA7_cDs.Tables(0)
                            Me.Hide()
                            TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                TL_Variance = "True"
                            Else
                                TL_Variance = "False"
                            End If
                            'Variance Display
                            Dim objform104 As New Frm_ExportResult
                            objform104.TreadLine_Load()
                            objform104.Chk_SelectAll.Checked = True
                            objform104.TrendLine_SelectAll()
                            objform104.TreadLine()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True

                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            TrendLine_Variance = 0

                        Catch ex As Exception
                        End Try

                    ElseIf Data_Pattern = "Patterns-8" Then
                        ' Same steps as the Patterns-1 branch, applied to PA8_cDs and
                        ' DataGridView8.
                        objform113.DataGridView8.DataSource = Nothing

                        Dim dt As DataTable = PA8_cDs.Tables(0).Copy
                        PA8_cDs = New DataSet
                        Dim dt2 As DataTable

                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dt2 = dt.Select("[" & Count_Occurrence & "]  > " & GlobalCondition & "").CopyToDataTable
                            Else
                                dt2 = dt
                            End If
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End Try

                        PA8_cDs.Tables.Add(dt2)
                        objform113.DataGridView8.DataSource = PA8_cDs.Tables(0).DefaultView
                        Try

                            Ds_Export = New DataTable()
                            Ds_Export = PA8_cDs.Tables(0)
                            Me.Hide()
                            TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                TL_Variance = "True"
                            Else
                                TL_Variance = "False"
                            End If
                            'Variance Display
                            Dim objform105 As New Frm_ExportResult
                            objform105.TreadLine_Load()
                            objform105.Chk_SelectAll.Checked = True
                            objform105.TrendLine_SelectAll()
                            objform105.TreadLine()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True

                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            TrendLine_Variance = 0

                        Catch ex As Exception
                        End Try

                    ElseIf Data_Pattern = "Patterns-9" Then
                        ' Same steps as the Patterns-1 branch, applied to PA9_cDs and
                        ' DataGridView9.
                        objform113.DataGridView9.DataSource = Nothing


                        Dim dt As DataTable = PA9_cDs.Tables(0).Copy
                        PA9_cDs = New DataSet
                        Dim dt2 As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dt2 = dt.Select("[" & Count_Occurrence & "]  > " & GlobalCondition & "").CopyToDataTable
                            Else
                                dt2 = dt
                            End If
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End Try

                        PA9_cDs.Tables.Add(dt2)

                        objform113.DataGridView9.DataSource = PA9_cDs.Tables(0).DefaultView
                        Try

                            Ds_Export = New DataTable()
                            Ds_Export = PA9_cDs.Tables(0)
                            Me.Hide()
                            TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                TL_Variance = "True"
                            Else
                                TL_Variance = "False"
                            End If
                            'Variance Display
                            Dim objform106 As New Frm_ExportResult
                            objform106.TreadLine_Load()
                            objform106.Chk_SelectAll.Checked = True
                            objform106.TrendLine_SelectAll()
                            objform106.TreadLine()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True

                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            TrendLine_Variance = 0

                        Catch ex As Exception
                        End Try

                    ElseIf Data_Pattern = "Patterns-All" Then
                        ' The all-patterns choice uses PA_cDs and DataGridView10 but otherwise
                        ' repeats the Patterns-1 steps.
                        objform113.DataGridView10.DataSource = Nothing

                        Dim dt As DataTable = PA_cDs.Tables(0).Copy
                        PA_cDs = New DataSet
                        Dim dt2 As DataTable
                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                dt2 = dt.Select("[" & Count_Occurrence & "]  > " & GlobalCondition & "").CopyToDataTable
                            Else
                                dt2 = dt
                            End If
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End Try

                        PA_cDs.Tables.Add(dt2)
                        objform113.DataGridView10.DataSource = PA_cDs.Tables(0).DefaultView

                        Try

                            Ds_Export = New DataTable()
                            Ds_Export = PA_cDs.Tables(0)
                            Me.Hide()
                            TrendLine_Variance = Trim(txt_Resultcondition.Text)
                            If Chk_Variances.Checked = True Then
                                TL_Variance = "True"
                            Else
                                TL_Variance = "False"
                            End If
                            'Variance Display
                            Dim objform107 As New Frm_ExportResult
                            objform107.TreadLine_Load()
                            objform107.Chk_SelectAll.Checked = True
                            objform107.TrendLine_SelectAll()
                            objform107.TreadLine()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True

                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try

                            TrendLine_Variance = 0

                        Catch ex As Exception
                        End Try
                    End If

                    ' The extraction stage ends here, and a second processThread message is shown
                    ' while the trendline is added.
                    EndPrb()
                    processThread.Show("Adding Trendline...Please wait...")

                    Try
                        ' When the display-form target is chosen, the trendline is built from
                        ' DrillDataSet.Tables(0); otherwise AddTrendLine is called. Any error in
                        ' either is ignored and the run continues.
                        If Rb_DisplayForm.Checked = True Then
                            addTrendlineNewlogic(DrillDataSet.Tables(0))

                        Else
                            AddTrendLine()
                        End If
                    Catch ex As Exception
                    End Try

                    ' Both branches call AdditionalOptions, so it runs for every result style.
                    If rb_Chart.Checked = True Then
                        AdditionalOptions()
                    Else
                        AdditionalOptions()
                    End If
                    ' These two EndPrb calls match the two StartPrB calls, one before the interval
                    ' loops and one after PatternsAnalysis_TrendLine; the EndPrb after the main
                    ' Try then runs as well.
                    EndPrb()
                    EndPrb()
                Else


                    ' Without a trendline, the pattern results go either to a modal result dialog
                    ' or to a new workbook. ShowDialog blocks until the dialog is closed and then
                    ' falls through to the audit-log step, while the Excel path returns from its
                    ' own branch.
                    Dim _frmResult As New Frm_Analysis_Pattern_Result
                    If Result_Form = "ResultForm" Then
                        _frmResult.ShowDialog()
                    ElseIf Result_Form = "ExcelSheet" Then

                        ' STartProgressBar is paired with EndProgressBar below, on both the
                        ' success and the failure route of the save.
                        STartProgressBar()
                        _frmResult.Load_Event_Code()
                        Dim Analysis_WB As String
                        ' The name of the active workbook is saved before the export so that
                        ' workbook can be made active again after the copied sheets are saved.
                        Analysis_WB = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' Both lists are emptied before ExportToExcel; after the export,
                        ' AryClassifyFld gives the sheets to copy into the new workbook and
                        ' AryClassifyDel the sheets to delete from the analysis workbook.
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        ' Alerts and screen updating are set off again right before ExportToExcel,
                        ' whatever the load step left them at.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        _frmResult.ExportToExcel()

                        Try
                            ' Only WB_Status "New" saves a workbook, and this dialog sets it to
                            ' "New" whenever the Excel-sheet option is chosen.
                            If WB_Status = "New" Then
                                ' For location "Reports" and name "Q1", the file is saved as
                                ' "Reports\Q1.xlsx".
                                Dim WB_Path As String = WB_Location & "\"
                                Dim WB_File As String = WB_Name & ".xlsx"

                                Dim ArySize As Integer = 0
                                ArySize = AryClassifyFld.Count
                                ' The sheet names are passed as one array so Excel selects, and
                                ' then copies, them as a group; Copy with no target puts the
                                ' copies into a new workbook, which becomes the active one. Each
                                ' case lists the first N names, for N from 1 to 15; for
                                ' AryClassifyFld holding "P1" and "P2", Case 2 copies both into
                                ' one new workbook.
                                Select Case ArySize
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
                                    Case Else
                                        ' With no sheet names or more than 15, Exit Try leaves
                                        ' before the save, so no workbook is saved and no message
                                        ' is shown.
                                        Exit Try
                                End Select


                                ' ChDir sets the current folder to the target, though SaveAs is
                                ' given the full path anyway and writes the .xlsx format. With
                                ' DisplayAlerts off, an existing file of the same name is replaced
                                ' without a prompt.
                                ChDir(WB_Path)
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WB_Path & WB_File, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                ' The analysis workbook is made active again so the unqualified
                                ' Sheets calls in the loop act on it rather than on the new
                                ' workbook.
                                Globals.ThisAddIn.Application.Workbooks(Analysis_WB).Activate()
                                For cnt As Integer = 0 To AryClassifyDel.Count - 1
                                    Dim DelWbname As String = Nothing
                                    DelWbname = AryClassifyDel(cnt).ToString
                                    ' DisplayAlerts is set off before each delete so Excel removes
                                    ' the sheet without asking for confirmation.
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(DelWbname).Delete()

                                Next
                                ' After SaveAs, the new workbook's name is the file name, so it
                                ' can be activated by WB_File and is left in front for the user.
                                Globals.ThisAddIn.Application.Workbooks(WB_File).Activate()
                            End If
                        Catch ex As Exception
                            ' On any failure the progress bar is ended and the exception message
                            ' is shown; EndProgressBar is then called once more after the Try.
                            EndProgressBar()
                            MessageBox.Show("Unable to save workbook. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try

                        ' Reached after the save, after its failure and after a skipped save, so
                        ' the progress bar is ended on all three routes.
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True

                        ' The Excel path returns here, so it skips the audit-log and
                        ' template-option steps below.
                        Exit Sub


                    End If
                    ' The audit log is written here only when the server connection is inactive and
                    ' BG_TrendLine_Status is "Yes", and it records the row count of cDs.Tables(0).
                    If Server_Connection.Svr_sCAAT_Active = False And BG_TrendLine_Status = "Yes" Then
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                    End If


                End If
                ' Together with the earlier check, a result-dialog run writes one audit entry
                ' either way, and a trendline run writes one only when BG_TrendLine_Status is not
                ' "Yes". Nothing is logged while the server connection is active.
                If Server_Connection.Svr_sCAAT_Active = False Then
                    If BG_TrendLine_Status = "Yes" Then

                        Dim MasterPath As String = Nothing
                        ' MasterPath points to a per-user Templates folder under ProgramData,
                        ' built from Environment.UserName.
                        MasterPath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\Templates\"
                        Dim str_DrillDownLevel As String = Nothing
                        Dim str_SorValues As String = Nothing
                        Dim str_ResultStyle As String = Nothing
                        Dim str_PriSort As String = Nothing
                        Dim str_SecSort As String = Nothing
                        Dim str_TrendChartNewSheet As String = Nothing
                        Dim str_TrendChartNewBelow As String = Nothing
                        Dim str_CntOccuCondition As String = Nothing
                        Dim str_TrendVariance As String = Nothing
                        Dim str_GraphType As String = Nothing
                        Try
                            ''--------If trend line is option then the values for the output is collected in the below variables.
                            str_DrillDownLevel = "Details"

                            ' Sparkline output records the graph type, and chart output records
                            ' the two placement flags as the text "True" or "False" from
                            ' Boolean.ToString. Any value whose radio is not checked stays
                            ' Nothing.
                            If rb_SparkLine.Checked = True Then
                                str_ResultStyle = "SparkLine"
                                If rb_Lines.Checked = True Then
                                    ' rb_Lines, rb_Column and rb_winLoss give "Line", "Column" or
                                    ' "Winloss"; if none is checked, str_GraphType stays Nothing.
                                    str_GraphType = "Line"
                                ElseIf rb_Column.Checked = True Then
                                    str_GraphType = "Column"
                                ElseIf rb_winLoss.Checked = True Then
                                    str_GraphType = "Winloss"
                                End If
                            ElseIf rb_Chart.Checked = True Then
                                str_ResultStyle = "Chart"
                                str_TrendChartNewSheet = TrendChartNewsheet.ToString
                                str_TrendChartNewBelow = TrendChartPositionBelow.ToString
                            End If

                            '' Based on the checked values the Primary sorting and Trend Line can have either Ascending or Descending order
                            If rb_PriAscending.Checked = True Then
                                str_PriSort = "Asc"
                            ElseIf rb_PriDescending.Checked = True Then
                                str_PriSort = "Desc"
                            End If

                            ' The trend column sort is captured the same way and stays Nothing
                            ' when neither radio is checked.
                            If rb_TrColAsc.Checked = True Then
                                str_SecSort = "Asc"
                            ElseIf rb_TrColDesc.Checked = True Then
                                str_SecSort = "Desc"
                            End If

                            ''Checkbox with the values of condtion sort and variance is also collected
                            If Chk_Count_Occurrence.Checked = True Then
                                ' The threshold and variance texts are captured as typed, and only
                                ' when their boxes are checked.
                                str_CntOccuCondition = txt_TrendCondtion.Text
                            End If
                            If Chk_Variances.Checked = True Then
                                str_TrendVariance = txt_Resultcondition.Text
                            End If

                        Catch ex As Exception
                        End Try

                        Try
                            ' The chosen pattern name, such as "Patterns-3", is kept as
                            ' BG_TrendLine_ResultTabNAme; a missing selection throws and is
                            ' ignored.
                            BG_TrendLine_ResultTabNAme = cbo_TrendLineValue.SelectedItem.ToString
                        Catch ex As Exception
                        End Try

                    Else
                        ' This repeats the outer condition, so it is always true here and the log
                        ' is written whenever BG_TrendLine_Status is not "Yes".
                        If Server_Connection.Svr_sCAAT_Active = False Then
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                        End If
                    End If
                End If

                ' gReReRunStatus is set to False only when the run gets this far without an
                ' exception.
                gReReRunStatus = False
            Catch ex As Exception
                ' After an error anywhere in the main block, EndPrb runs here and again just after
                ' the Try.
                EndPrb()
            End Try
            EndPrb()
        Catch ex As Exception
        End Try
        ' Every path that reaches the end of the method, including those whose errors were caught,
        ' turns alerts and screen updating back on here.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
