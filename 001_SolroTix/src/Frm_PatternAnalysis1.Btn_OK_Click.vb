' Validates the quadrant analysis form, copies its settings into shared GlobalVariable1 state, and
' then runs one of three paths: the classifier routine, a trend-line pass over one quadrant's
' result table, or a hand-off to Frm_ResultForm_PatternAnalysis for an on-screen result or an
' Excel export. Control runs top to bottom through guarded steps, and any step can show a message
' and exit early. The field names, quadrant flags, bound lists, audit-log copies and SQL fragments
' written here are read later by the result and export forms, so all of them are set before those
' forms are called. Under Option Compare Text, every = and <> test between strings in this file
' ignores case.
Option Compare Text
Partial Public Class Frm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler ends in one of three ways. If eLambda_Status is "True", only the classifier
    ''' routine runs. If TrendLineStatus is True, a quadrant table is filtered and charted.
    ''' Otherwise the result form is shown or exported to Excel, and each way has its own early
    ''' exits.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Stays 0 unless the trend-line branch has count occurrence checked and its text box
        ' converts to an Integer.
        Dim Countoccur As Integer

        ' Records how quadrants are formed. If neither radio button is checked,
        ' QuadrantAnalysis_Status keeps whatever value it already held, and any error here is
        ' ignored.
        Try
            If Me.Rb_XAndyAxis.Checked = True Then
                GlobalVariable1.QuadrantAnalysis_Status = "BasedOnXAndYAxis"
            ElseIf (Me.Rb_Values.Checked = True) Then
                GlobalVariable1.QuadrantAnalysis_Status = "BasedOnValues"
            End If
        Catch ex As Exception

        End Try
        ' The classifier path skips every check and assignment below. Screen updating and alerts
        ' are switched off only further down, so this path never has to restore them.
        If GlobalVariable1.eLambda_Status = "True" Then
            eLambda_Classifier_Quadrant_Function()
        Else
            ' The workbook location and name are required only when results go to an Excel sheet
            ' in a new workbook. Comparing a String with Nothing in VB also matches the empty
            ' string, so a blank location or name is rejected as well.
            If (Rb_ExcelSheet.Checked = True) Then
                ' In VB, `= Nothing` on a String is true for both Nothing and "". A cleared text
                ' value therefore stops the run here, just like one that was never set.
                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                    If GlobalVariable1.ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf GlobalVariable1.ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If

            Try
                ' At least one of the four quadrant boxes or the All box must be ticked. Each tick
                ' later decides which bound list gets that quadrant's token.
                If Chk_Q1.Checked = False And Chk_Q2.Checked = False And Chk_Q3.Checked = False And Chk_Q4.Checked = False And Chk_All.Checked = False Then
                    MessageBox.Show("Please select at least one Type", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            Try
                ' When sampling is on, Convert.ToString(True) stores the text "True" in
                ' gReGroupBy. The sampling step further down assigns gReGroupBy again from
                ' Sampling_Status, whatever this step left there.
                If GlobalVariable1.Sampling_Status = True Then
                    GlobalVariable1.gReGroupBy = Convert.ToString(GlobalVariable1.Sampling_Status)
                End If
            Catch ex As Exception

            End Try


            ' Runs only after the quadrant, workbook and eLambda checks, so a run rejected above
            ' leaves the previous globals untouched. The two condition fields are then cleared
            ' explicitly, and the condition step below sets them again.
            GlobalVariable1.EmptyGlobalVariables()
            GlobalVariable1.gReCondtoDisp = Nothing
            GlobalVariable1.gReActualcond = Nothing

            ErrorProvider1.Clear()
            ' QuadrantStatistics is stored as the text "True" or "False", not as a Boolean.
            ' Checked can only be True or False, so one of the two values is always written.
            If Chk_Statistics.Checked = True Then
                GlobalVariable1.QuadrantStatistics = "True"
            ElseIf Chk_Statistics.Checked = False Then
                GlobalVariable1.QuadrantStatistics = "False"
            End If

            Try
                ' Chart placement is recorded only when the chart option is chosen. Showing the
                ' chart on the form forces the new-sheet and below-data flags to False. If neither
                ' placement radio is checked, all three TrendChart globals keep their previous
                ' values.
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
            Try
                ' Option Compare Text makes these comparisons case-insensitive, so "none" also
                ' counts as no selection. A combo with no selected item also counts as no
                ' selection.
                If Convert.ToString(Cbo_AnalysisFld.SelectedItem) = "" Or Convert.ToString(Cbo_AnalysisFld.SelectedItem) = "None" Then
                    ' Checked in a fixed order: the analysis field (Cbo_AnalysisFld), then the
                    ' primary field (cboAnalysisField), then the secondary field
                    ' (Cbo_SummaryField). Only the first missing choice is reported.
                    ' Convert.ToString turns a null SelectedItem into "", so the empty test covers
                    ' a combo with no selection.
                    MessageBox.Show("Please select analysis field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Convert.ToString(cboAnalysisField.SelectedItem) = "" Or Convert.ToString(cboAnalysisField.SelectedItem) = "None" Then
                    MessageBox.Show("Please select primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Convert.ToString(Cbo_SummaryField.SelectedItem) = "" Or Convert.ToString(Cbo_SummaryField.SelectedItem) = "None" Then
                    MessageBox.Show("Please select seconadry field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            Try
                Dim count As Integer
                ' A new list is built on every click, so fields from an earlier run never carry
                ' over. Checked items keep their list order. For example, with items A, B, C and
                ' only B and C checked, the list becomes B, C.
                GlobalVariable1.gRESelFld_ToDis = New ArrayList
                For count = 0 To Me.Lst_SelInputFld.Items.Count - 1
                    If Me.Lst_SelInputFld.GetItemChecked(count) Then
                        GlobalVariable1.gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items(count).ToString)
                    End If
                Next
                ' When no field is checked, the form is shown again and Excel's cursor is reset
                ' before exiting. Screen updating has not been switched off yet at this point, so
                ' it needs no restoring.
                If GlobalVariable1.gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            Try
                ' When a saved template is being updated, it is marked as modified and its
                ' selected row is deleted before the new settings are written. A failure here is
                ' ignored, and the run continues.
                If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                    GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                    GlobalVariable1.Delete_SavedTemplate_SelectedRow()

                End If
            Catch ex As Exception
            End Try
            ' Screen updating and alerts stay off for the rest of the run, once the input checks
            ' above have passed. They are switched back on only on the exit paths that restore
            ' them explicitly.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim Fielddescn As Integer = 0
            Dim SummaryFieldDescn As Integer = 0
            Dim ColDescp As Integer = 0
            Dim analysis As String = Nothing
            Dim FldAnalysis As String = Nothing
            ' Fielddescn becomes the 1-based position of the primary field in gCFOrderFields, or
            ' stays 0 if that field is not in the list. For example, with order Date, Amount,
            ' Region and primary field Amount, the loop stops at index 1 and Fielddescn becomes 2.
            For count As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                If GlobalVariable1.gCFOrderFields(count) = cboAnalysisField.SelectedItem.ToString Then
                    Fielddescn = count + 1
                    Exit For
                End If
            Next

            ' The primary and secondary combos feed gReFirstFld and gReSecFld, and the analysis
            ' combo feeds gReIncrVal. SelectedItem.ToString assumes the three combo checks above
            ' passed, because a combo with no selection would throw here outside any Try.
            GlobalVariable1.gReFirstFld = cboAnalysisField.SelectedItem.ToString
            GlobalVariable1.gReSecFld = Cbo_SummaryField.SelectedItem.ToString

            GlobalVariable1.gReIncrVal = Cbo_AnalysisFld.SelectedItem.ToString
            ' The primary min and max come from the form's PriMin and PriMax, and the secondary
            ' pair from SecMin and SecMax. The audit-log step copies them again further down.
            GlobalVariable1.gReMinVal = PriMin
            GlobalVariable1.gReMaxVal = PriMax

            GlobalVariable1.gReMinVal1 = SecMin
            GlobalVariable1.gReMaxVal1 = SecMax

            ' An empty condition box leaves both condition globals Nothing. Otherwise the display
            ' copy keeps the raw text and the query copy gets a leading " WHERE ". For example,
            ' "Amount > 100" becomes " WHERE Amount > 100". The text is inserted as typed, so it
            ' must already be valid in the query's own syntax.
            If txtCondition.Text = Nothing Then
                GlobalVariable1.gReCondtoDisp = Nothing
                GlobalVariable1.gReActualcond = Nothing

            ElseIf txtCondition.Text <> Nothing Then
                GlobalVariable1.gReCondtoDisp = txtCondition.Text
                GlobalVariable1.gReActualcond = " WHERE " & Me.txtCondition.Text
            End If
            ' Every quadrant box adds exactly one token: gLowerBound gets Pub_QuadrantTn when box
            ' n is checked, and gUpperBound gets Pub_QuadrantFn when it is not. The two lists
            ' therefore always hold five tokens between them. For example, with Q1 and Q3 checked,
            ' gLowerBound holds T1, T3 and gUpperBound holds F2, F4, F5.
            GlobalVariable1.gLowerBound = New ArrayList
            GlobalVariable1.gUpperBound = New ArrayList
            If Chk_Q1.Checked = True Then
                GlobalVariable1.Pub_Quadrant1 = "True"
                GlobalVariable1.gLowerBound.Add("Pub_QuadrantT1")

            Else
                GlobalVariable1.Pub_Quadrant1 = "False"
                GlobalVariable1.gUpperBound.Add("Pub_QuadrantF1")
            End If

            If Chk_Q2.Checked = True Then
                GlobalVariable1.Pub_Quadrant2 = "True"
                GlobalVariable1.gLowerBound.Add("Pub_QuadrantT2")
            Else
                GlobalVariable1.Pub_Quadrant2 = "False"
                GlobalVariable1.gUpperBound.Add("Pub_QuadrantF2")
            End If
            If Chk_Q3.Checked = True Then
                GlobalVariable1.Pub_Quadrant3 = "True"
                GlobalVariable1.gLowerBound.Add("Pub_QuadrantT3")
            Else
                GlobalVariable1.Pub_Quadrant3 = "False"
                GlobalVariable1.gUpperBound.Add("Pub_QuadrantF3")
            End If
            If Chk_Q4.Checked = True Then
                GlobalVariable1.Pub_Quadrant4 = "True"
                GlobalVariable1.gLowerBound.Add("Pub_QuadrantT4")
            Else
                GlobalVariable1.Pub_Quadrant4 = "False"
                GlobalVariable1.gUpperBound.Add("Pub_QuadrantF4")
            End If
            ' The All box uses slot 5, both in the Pub_Quadrant flags and in the bound tokens. The
            ' trend-line branch later reads Pub_Quadrant5 to pick the QA_cDs table.
            If Chk_All.Checked = True Then
                GlobalVariable1.Pub_Quadrant5 = "True"
                GlobalVariable1.gLowerBound.Add("Pub_QuadrantT5")
            Else
                GlobalVariable1.Pub_Quadrant5 = "False"
                GlobalVariable1.gUpperBound.Add("Pub_QuadrantF5")
            End If

            Try
                ' Details or Summary is stored as gCFPatternOptions, which the audit log later
                ' records as the period type. If neither radio is checked, the previous value
                ' stays.
                If Rb_Details.Checked = True Then
                    GlobalVariable1.gCFPatternOptions = "Details"
                ElseIf Rb_Summary.Checked = True Then
                    GlobalVariable1.gCFPatternOptions = "Summary"
                End If
            Catch ex As Exception

            End Try

            Try
                ' The sort direction goes into Pattern_Result and is later joined with the sort
                ' field into gReintFld. An unchecked pair leaves the earlier direction in place.
                If Rb_Ascending.Checked = True Then
                    GlobalVariable1.Pattern_Result = "Ascending"
                ElseIf Rb_Descending.Checked = True Then
                    GlobalVariable1.Pattern_Result = "Descending"
                End If
            Catch ex As Exception

            End Try
            Try
                ' Result_Form decides which branch runs near the end. For Excel output, an
                ' existing workbook clears the saved location and name, and a new workbook copies
                ' the location and name that were checked at the top of the handler.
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

            ' The audit-log values are cleared first, then filled from the run globals just set,
            ' so they mirror this run's choices. The range pair takes the secondary values: From
            ' gets gReMaxVal1 and To gets gReMinVal1.
            GlobalVariable1.EmptyAuditLogVariables()
            GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
            GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
            GlobalVariable1.ALgRePeriodType = GlobalVariable1.gCFPatternOptions
            GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
            GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
            GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
            GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
            GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal

            GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReMaxVal1
            GlobalVariable1.ALgReRngTo = GlobalVariable1.gReMinVal1


            '---Sampling Option - Audit Trial
            Try
                ' Assigned on every run, whether sampling is on or off. For example,
                ' Sampling_Status False stores the text "False".
                GlobalVariable1.gReGroupBy = Convert.ToString(GlobalVariable1.Sampling_Status)
            Catch ex As Exception
            End Try


            Try
                ' The selected group-by list box is handed to AddGroupByFieldsPost. Any error it
                ' raises is ignored, and processing continues.
                GlobalVariable1.AddGroupByFieldsPost(Me.lstGrpSelFlds)
            Catch ex As Exception

            End Try

            Try
                Dim i As Integer
                ' Each token is appended with a trailing comma to the audit value, and the last
                ' comma is then trimmed. For example, T1, T3 becomes
                ' "Pub_QuadrantT1,Pub_QuadrantT3". The lower and upper lists are joined separately
                ' into ALgLowerBound and AlgUpperBound.
                For i = 0 To GlobalVariable1.gLowerBound.Count - 1
                    GlobalVariable1.ALgLowerBound = GlobalVariable1.ALgLowerBound & GlobalVariable1.gLowerBound(i) & ","
                Next i
                GlobalVariable1.ALgLowerBound = GlobalVariable1.ALgLowerBound.TrimEnd(",")

                For i = 0 To GlobalVariable1.gUpperBound.Count - 1
                    GlobalVariable1.AlgUpperBound = GlobalVariable1.AlgUpperBound & GlobalVariable1.gUpperBound(i) & ","
                Next i
                GlobalVariable1.AlgUpperBound = GlobalVariable1.AlgUpperBound.TrimEnd(",")

            Catch ex As Exception

            End Try

            Try
                ' Only the two listed sort choices are recorded. Any other text leaves
                ' Pattern_Result_Sort unchanged. A combo with no selection throws on ToString, the
                ' error is caught, and the old value is kept.
                If Me.Cbo_SelectFld.SelectedItem.ToString = "Count" Then
                    GlobalVariable1.Pattern_Result_Sort = "Count"
                ElseIf Me.Cbo_SelectFld.SelectedItem.ToString = "Sum - Primary" Then
                    GlobalVariable1.Pattern_Result_Sort = "Sum - Primary"
                End If
            Catch ex As Exception

            End Try

            Try
                ' Joins the sort direction and the sort field with a comma. For example,
                ' Descending with Count gives "Descending,Count".
                GlobalVariable1.gReintFld = GlobalVariable1.Pattern_Result & "," & GlobalVariable1.Pattern_Result_Sort
            Catch ex As Exception

            End Try

            ' The form is closed before the remaining steps, but the handler keeps running. Later
            ' steps still read this form's check boxes, combos and text boxes, and call Me.Hide.
            Me.Close()

            GlobalVariable1.GFName = "Quadrant Analysis"
            ' Both tests ignore case. The grid reset runs only when BG_TrendLine_Status is "Yes"
            ' and eCTemp is anything other than "Yes".
            If GlobalVariable1.BG_TrendLine_Status = "Yes" And GlobalVariable1.eCTemp <> "Yes" Then
                GlobalVariable1.Empty_Gridview_on_page_Load()
            End If

            Try
                ' The three display globals are reset on every run, so a run with no extra fields
                ' leaves both SQL fragments empty and the count list cleared.
                GlobalVariable1.SelectFlds2Display = ""
                GlobalVariable1.SelectFlds2GroupBy = ""
                GlobalVariable1.SelectedFldsCount.Clear()

                If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then
                Else
                    Dim i As Integer
                    For i = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                        Dim FiedName As String = Nothing
                        FiedName = Chk_AddFieldsToDisplay.CheckedItems.Item(i).ToString
                        ' Numeric fields, those found in gCFNum, become a null-safe sum aliased
                        ' Sum_name. Other fields are selected as they are and also added to the
                        ' group-by list. For example, numeric Amount and text Region give
                        ' ",IIF(Sum([Amount]) is null,0,sum([Amount])) as [Sum_Amount],[Region] as
                        ' [Region]" and ",[Region]".
                        If GlobalVariable1.gCFNum.Contains(FiedName) Then
                            GlobalVariable1.SelectFlds2Display = GlobalVariable1.SelectFlds2Display & "IIF(Sum([" & FiedName & "]) is null,0,sum([" & FiedName & "])) as [Sum_" & FiedName & "],"
                        Else
                            GlobalVariable1.SelectFlds2Display = GlobalVariable1.SelectFlds2Display & "[" & FiedName & "] as [" & FiedName & "],"
                            GlobalVariable1.SelectFlds2GroupBy = GlobalVariable1.SelectFlds2GroupBy & "[" & FiedName & "],"
                        End If
                        GlobalVariable1.SelectedFldsCount.Add(FiedName)
                    Next i
                    ' The leading comma lets each fragment be appended after an existing column
                    ' list, and the trailing comma is then trimmed. With only numeric fields, the
                    ' group-by text goes from "" to "," and is trimmed back to "", so no group-by
                    ' columns are added.
                    GlobalVariable1.SelectFlds2Display = "," & GlobalVariable1.SelectFlds2Display
                    GlobalVariable1.SelectFlds2GroupBy = "," & GlobalVariable1.SelectFlds2GroupBy
                    GlobalVariable1.SelectFlds2Display = GlobalVariable1.SelectFlds2Display.TrimEnd(",")
                    GlobalVariable1.SelectFlds2GroupBy = GlobalVariable1.SelectFlds2GroupBy.TrimEnd(",")
                End If
            Catch ex As Exception

            End Try

            ' The wait window opens before either branch. The trend-line branch closes it through
            ' EndProgressBar on its error exits and before adding the trend line.
            PRISAREX_PF.processThread.Show("Extracting data...Please wait...")
            If GlobalVariable1.TrendLineStatus = True Then
                ' In trend-line mode, the combo overrides the check boxes so that exactly one
                ' quadrant flag is "True". If the combo text matches none of the five values, the
                ' check-box flags stay, and the If chain below picks the lowest-numbered flag that
                ' is "True".
                If cbo_TrendLineValue.SelectedItem.ToString = "Quadrants-1" Then
                    GlobalVariable1.Pub_Quadrant1 = "True"
                    GlobalVariable1.Pub_Quadrant2 = "False"
                    GlobalVariable1.Pub_Quadrant3 = "False"
                    GlobalVariable1.Pub_Quadrant4 = "False"
                    GlobalVariable1.Pub_Quadrant5 = "False"
                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Quadrants-2" Then
                    GlobalVariable1.Pub_Quadrant1 = "False"
                    GlobalVariable1.Pub_Quadrant2 = "True"
                    GlobalVariable1.Pub_Quadrant3 = "False"
                    GlobalVariable1.Pub_Quadrant4 = "False"
                    GlobalVariable1.Pub_Quadrant5 = "False"
                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Quadrants-3" Then
                    GlobalVariable1.Pub_Quadrant1 = "False"
                    GlobalVariable1.Pub_Quadrant2 = "False"
                    GlobalVariable1.Pub_Quadrant3 = "True"
                    GlobalVariable1.Pub_Quadrant4 = "False"
                    GlobalVariable1.Pub_Quadrant5 = "False"
                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Quadrants-4" Then
                    GlobalVariable1.Pub_Quadrant1 = "False"
                    GlobalVariable1.Pub_Quadrant2 = "False"
                    GlobalVariable1.Pub_Quadrant3 = "False"
                    GlobalVariable1.Pub_Quadrant4 = "True"
                    GlobalVariable1.Pub_Quadrant5 = "False"
                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Quadrants-All" Then
                    GlobalVariable1.Pub_Quadrant1 = "False"
                    GlobalVariable1.Pub_Quadrant2 = "False"
                    GlobalVariable1.Pub_Quadrant3 = "False"
                    GlobalVariable1.Pub_Quadrant4 = "False"
                    GlobalVariable1.Pub_Quadrant5 = "True"
                End If

                Dim frmPtn_ResultTl As New Frm_ResultForm_PatternAnalysis
                ' QuadrantAnalysis_TrendLine is called on a new result form before any of the
                ' Qn_cDs datasets are read below. Each quadrant branch then binds the filtered
                ' table to that form's matching grid.
                frmPtn_ResultTl.QuadrantAnalysis_TrendLine()
                GlobalVariable1.StartPrB()

                Dim FieldName As String
                ' Count_PS is the column the count-occurrence filter compares against, in every
                ' quadrant branch.
                FieldName = "Count_PS"

                ' When count occurrence is checked, the text box is converted to Integer here, so
                ' the row filter always compares against a whole number. For example, "5" gives the
                ' filter "[Count_PS]  > 5". Text that is not a whole number stops the run like an
                ' invalid condition below.
                Try
                    ' Conversion goes through a number parse, so decimal text is rounded rather
                    ' than rejected. For example, "2.5" becomes 2 under banker's rounding, while
                    ' empty or non-numeric text throws and takes the Catch path.
                    If Chk_Count_Occurrence.Checked = True Then Countoccur = txt_TrendCondtion.Text
                Catch ex As Exception
                    GlobalVariable1.EndProgressBar()
                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End Try

                If GlobalVariable1.Pub_Quadrant1 = "True" Then
                    frmPtn_ResultTl.DataGridView1.DataSource = Nothing

                    ' The table is copied and Q1_cDs is replaced with an empty DataSet before the
                    ' result is added back. A DataTable that still belongs to one DataSet cannot
                    ' be added to another, and both the copy and the output of CopyToDataTable
                    ' belong to none. For example, with Countoccur 3, only rows whose Count_PS is
                    ' 4 or more are kept.
                    Dim MyTable As DataTable = GlobalVariable1.Q1_cDs.Tables(0).Copy()
                    GlobalVariable1.Q1_cDs = New DataSet

                    Dim dtValue As DataTable
                    Try
                        If Chk_Count_Occurrence.Checked = True Then
                            ' CopyToDataTable throws when the filter matches no rows, and Select
                            ' throws on a malformed filter. Both cases end up in the Catch, which
                            ' closes the wait window, shows the condition message, restores
                            ' Excel's settings and exits.
                            dtValue = MyTable.Select("[" & FieldName & "]  > " & Countoccur & "").CopyToDataTable
                        Else
                            dtValue = MyTable
                        End If
                    Catch ex As Exception
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                    GlobalVariable1.Q1_cDs.Tables.Add(dtValue)
                    frmPtn_ResultTl.DataGridView1.DataSource = GlobalVariable1.Q1_cDs.Tables(0).DefaultView
                    Try
                        GlobalVariable1.Ds_Export = New DataTable
                        ' The New DataTable is replaced at once, so Ds_Export ends up as the same
                        ' table object that the grid shows, not a separate copy.
                        GlobalVariable1.Ds_Export = GlobalVariable1.Q1_cDs.Tables(0)
                        Me.Hide()
                        ' The trimmed variance text and the variance flag (the text "True" or
                        ' "False") are set before the export form runs, because the export form's
                        ' trend-line steps run right after. TrendLine_Variance is reset to 0 once
                        ' those steps return.
                        GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                        If Chk_Variances.Checked = True Then
                            GlobalVariable1.TL_Variance = "True"
                        Else
                            GlobalVariable1.TL_Variance = "False"
                        End If
                        Dim frm_expot2tl As New Frm_ExportResult
                        ' The export form is driven in a fixed order: TreadLine_Load, then the
                        ' select-all box is ticked, then TrendLine_SelectAll, then TreadLine.
                        ' TL_ExtractValue is read only after TreadLine returns.
                        frm_expot2tl.TreadLine_Load()
                        frm_expot2tl.Chk_SelectAll.Checked = True
                        frm_expot2tl.TrendLine_SelectAll()
                        frm_expot2tl.TreadLine()
                        Try
                            ' An "Empty" extract stops the run with a message and restores Excel's
                            ' screen updating and alerts. The trend line is then never added.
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

                ElseIf GlobalVariable1.Pub_Quadrant2 = "True" Then
                    ' Quadrant 2 follows the same steps as quadrant 1, using DataGridView2 and
                    ' Q2_cDs: copy the table, rebuild the DataSet, filter on Count_PS, export,
                    ' then check for an empty extract.
                    frmPtn_ResultTl.DataGridView2.DataSource = Nothing

                    Dim MyTable As DataTable = GlobalVariable1.Q2_cDs.Tables(0).Copy()
                    GlobalVariable1.Q2_cDs = New DataSet
                    Dim dtValue As DataTable
                    Try
                        If Chk_Count_Occurrence.Checked = True Then
                            dtValue = MyTable.Select("[" & FieldName & "]  > " & Countoccur & "").CopyToDataTable
                        Else
                            dtValue = MyTable
                        End If
                    Catch ex As Exception
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                    GlobalVariable1.Q2_cDs.Tables.Add(dtValue)
                    frmPtn_ResultTl.DataGridView2.DataSource = GlobalVariable1.Q2_cDs.Tables(0).DefaultView
                    Try
                        GlobalVariable1.Ds_Export = New DataTable
                        GlobalVariable1.Ds_Export = GlobalVariable1.Q2_cDs.Tables(0)
                        Me.Hide()
                        GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                        If Chk_Variances.Checked = True Then
                            GlobalVariable1.TL_Variance = "True"
                        Else
                            GlobalVariable1.TL_Variance = "False"
                        End If
                        Dim frm_expot2tl As New Frm_ExportResult
                        frm_expot2tl.TreadLine_Load()
                        frm_expot2tl.Chk_SelectAll.Checked = True
                        frm_expot2tl.TrendLine_SelectAll()
                        frm_expot2tl.TreadLine()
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


                ElseIf GlobalVariable1.Pub_Quadrant3 = "True" Then
                    ' Quadrant 3 follows the same sequence, using DataGridView3 and Q3_cDs. A
                    ' failed filter or an empty extract exits the same way as in the branches
                    ' above.
                    frmPtn_ResultTl.DataGridView3.DataSource = Nothing

                    Dim MyTable As DataTable = GlobalVariable1.Q3_cDs.Tables(0).Copy()
                    GlobalVariable1.Q3_cDs = New DataSet
                    Dim dtValue As DataTable
                    Try
                        If Chk_Count_Occurrence.Checked = True Then
                            dtValue = MyTable.Select("[" & FieldName & "]  > " & Countoccur & "").CopyToDataTable
                        Else
                            dtValue = MyTable
                        End If
                    Catch ex As Exception
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                    GlobalVariable1.Q3_cDs.Tables.Add(dtValue)
                    frmPtn_ResultTl.DataGridView3.DataSource = GlobalVariable1.Q3_cDs.Tables(0).DefaultView
                    Try
                        GlobalVariable1.Ds_Export = New DataTable
                        GlobalVariable1.Ds_Export = GlobalVariable1.Q3_cDs.Tables(0)
                        Me.Hide()
                        GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                        If Chk_Variances.Checked = True Then
                            GlobalVariable1.TL_Variance = "True"
                        Else
                            GlobalVariable1.TL_Variance = "False"
                        End If
                        Dim frm_expot2tl As New Frm_ExportResult
                        frm_expot2tl.TreadLine_Load()
                        frm_expot2tl.Chk_SelectAll.Checked = True
                        frm_expot2tl.TrendLine_SelectAll()
                        frm_expot2tl.TreadLine()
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


                ElseIf GlobalVariable1.Pub_Quadrant4 = "True" Then
                    ' Quadrant 4 follows the same sequence, using DataGridView4 and Q4_cDs.
                    frmPtn_ResultTl.DataGridView4.DataSource = Nothing

                    Dim MyTable As DataTable = GlobalVariable1.Q4_cDs.Tables(0).Copy()
                    GlobalVariable1.Q4_cDs = New DataSet
                    Dim dtValue As DataTable
                    Try
                        If Chk_Count_Occurrence.Checked = True Then
                            dtValue = MyTable.Select("[" & FieldName & "]  > " & Countoccur & "").CopyToDataTable
                        Else
                            dtValue = MyTable
                        End If
                    Catch ex As Exception
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                    GlobalVariable1.Q4_cDs.Tables.Add(dtValue)
                    frmPtn_ResultTl.DataGridView4.DataSource = GlobalVariable1.Q4_cDs.Tables(0).DefaultView
                    Try
                        GlobalVariable1.Ds_Export = New DataTable
                        GlobalVariable1.Ds_Export = GlobalVariable1.Q4_cDs.Tables(0)
                        Me.Hide()
                        GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                        If Chk_Variances.Checked = True Then
                            GlobalVariable1.TL_Variance = "True"
                        Else
                            GlobalVariable1.TL_Variance = "False"
                        End If
                        Dim frm_expot2tl As New Frm_ExportResult
                        frm_expot2tl.TreadLine_Load()
                        frm_expot2tl.Chk_SelectAll.Checked = True
                        frm_expot2tl.TrendLine_SelectAll()
                        frm_expot2tl.TreadLine()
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

                ElseIf GlobalVariable1.Pub_Quadrant5 = "True" Then
                    ' The All choice (Pub_Quadrant5) uses DataGridView5 and the QA_cDs dataset,
                    ' with otherwise the same steps as the single quadrants.
                    frmPtn_ResultTl.DataGridView5.DataSource = Nothing

                    Dim MyTable As DataTable = GlobalVariable1.QA_cDs.Tables(0).Copy()
                    GlobalVariable1.QA_cDs = New DataSet
                    Dim dtValue As DataTable
                    Try
                        If Chk_Count_Occurrence.Checked = True Then
                            dtValue = MyTable.Select("[" & FieldName & "]  > " & Countoccur & "").CopyToDataTable
                        Else
                            dtValue = MyTable
                        End If
                    Catch ex As Exception
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                    GlobalVariable1.QA_cDs.Tables.Add(dtValue)
                    frmPtn_ResultTl.DataGridView5.DataSource = GlobalVariable1.QA_cDs.Tables(0).DefaultView
                    Try
                        GlobalVariable1.Ds_Export = New DataTable
                        GlobalVariable1.Ds_Export = GlobalVariable1.QA_cDs.Tables(0)
                        Me.Hide()
                        GlobalVariable1.TrendLine_Variance = Trim(txt_Resultcondition.Text)
                        If Chk_Variances.Checked = True Then
                            GlobalVariable1.TL_Variance = "True"
                        Else
                            GlobalVariable1.TL_Variance = "False"
                        End If
                        Dim frm_expot2tl As New Frm_ExportResult
                        frm_expot2tl.TreadLine_Load()
                        frm_expot2tl.Chk_SelectAll.Checked = True
                        frm_expot2tl.TrendLine_SelectAll()
                        frm_expot2tl.TreadLine()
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
                ' The extraction wait window is closed, and a second one covers adding the trend
                ' line. That second one is closed by EndPrb after the additional options.
                GlobalVariable1.EndProgressBar()
                PRISAREX_PF.processThread.Show("Adding Trendline...Please wait.")
                Try
                    ' When the chart is shown on the form, the trend line is built from the first
                    ' table of DrillDataSet. Otherwise AddTrendLine is used. An error in either
                    ' call is ignored, so the additional options still run.
                    If Rb_DisplayForm.Checked Then
                        addTrendlineNewlogic(GlobalVariable1.DrillDataSet.Tables(0))
                    Else
                        AddTrendLine()

                    End If

                Catch ex As Exception
                End Try

                ' Both branches call AdditionalOptions, so it runs whether or not the chart option
                ' is checked.
                If rb_Chart.Checked Then
                    AdditionalOptions()
                Else
                    AdditionalOptions()
                End If
                GlobalVariable1.EndPrb()

            Else
                Dim frm_a As New Frm_ResultForm_PatternAnalysis
                ' The on-screen result is shown modally and disposed once the dialog closes, and
                ' the run then goes on to the audit log below.
                If GlobalVariable1.Result_Form = "ResultForm" Then
                    frm_a.ShowDialog()
                    frm_a.Dispose()
                ElseIf GlobalVariable1.Result_Form = "ExcelSheet" Then
                    GlobalVariable1.STartProgressBar()
                    Dim str As String
                    frm_a.Load_Event_Code()
                    ' The active workbook's name is saved before the export, so the source
                    ' workbook can be reactivated by name once the sheets are copied to a new
                    ' workbook.
                    str = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                    ' Both sheet lists are cleared before ExportToExcel, and the new-workbook step
                    ' below reads them afterward. AryClassifyFld names the sheets to copy, and
                    ' AryClassifyDel names the sheets to delete from the source workbook.
                    GlobalVariable1.AryClassifyFld.Clear()
                    GlobalVariable1.AryClassifyDel.Clear()

                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    frm_a.ExportToExcel()
                    frm_a.Dispose()
                    Try
                        ' For a new workbook, the exported sheets named in AryClassifyFld are
                        ' copied together. Calling Copy with no position creates a new workbook
                        ' and makes it active. Counts from 1 to 15 are handled. For any other
                        ' count, nothing is copied or saved.
                        If GlobalVariable1.WB_Status = "New" Then
                            Dim FldPath As String
                            Dim FillName As String

                            FldPath = GlobalVariable1.WB_Location
                            ' The path and file name are joined with no separator, so the saved
                            ' location must end with one. For example, a location of D:\Out\ and a
                            ' name of Q give D:\Out\Q.xlsx.
                            FillName = GlobalVariable1.WB_Name & ".xlsx"
                            Dim Anal_count As Integer = 0
                            Anal_count = GlobalVariable1.AryClassifyFld.Count

                            If Anal_count = 1 Then
                                ' Selecting the sheets as a group and activating the first one
                                ' comes before the copy. For example, with three names, sheets 0
                                ' to 2 go together into the new workbook.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0)}).Copy()
                            ElseIf Anal_count = 2 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1)}).Copy()
                            ElseIf Anal_count = 3 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2)}).Copy()
                            ElseIf Anal_count = 4 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3)}).Copy()
                            ElseIf Anal_count = 5 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4)}).Copy()
                            ElseIf Anal_count = 6 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5)}).Copy()
                            ElseIf Anal_count = 7 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6)}).Copy()
                            ElseIf Anal_count = 8 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7)}).Copy()
                            ElseIf Anal_count = 9 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8)}).Copy()
                            ElseIf Anal_count = 10 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9)}).Copy()
                            ElseIf Anal_count = 11 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10)}).Copy()
                            ElseIf Anal_count = 12 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11)}).Copy()
                            ElseIf Anal_count = 13 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12)}).Copy()

                            ElseIf Anal_count = 14 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13)}).Copy()

                            ElseIf Anal_count = 15 Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13), GlobalVariable1.AryClassifyFld(14)}).Select()
                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13), GlobalVariable1.AryClassifyFld(14)}).Copy()
                            Else
                                ' A count of 0, or more than 15, leaves the Try here, so the save,
                                ' the sheet deletion and the activation steps are all skipped.
                                Exit Try
                            End If
                            Try
                                ChDir(FldPath)
                                ' The save uses the .xlsx format. A failed save shows Excel's
                                ' error text, and the steps below still run.
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(FldPath & FillName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                            Catch saveEx As Exception
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show("The workbook could not be saved. " & saveEx.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                            ' The source workbook is reactivated by the name saved before the
                            ' export, so the sheets listed in AryClassifyDel are deleted from it
                            ' and not from the new copy. Alerts are set off before each delete, so
                            ' Excel asks for no confirmation.
                            Globals.ThisAddIn.Application.Workbooks.Item(str).Activate()


                            For i As Integer = 0 To GlobalVariable1.AryClassifyDel.Count - 1
                                Dim DeleteAnalysis_str As String = Nothing
                                DeleteAnalysis_str = GlobalVariable1.AryClassifyDel(i).ToString
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.Sheets(DeleteAnalysis_str).Delete()

                            Next i
                            ' After SaveAs, the new workbook is known by its file name, so
                            ' FillName is used to bring it back to the front.
                            Globals.ThisAddIn.Application.Workbooks.Item(FillName).Activate()
                        End If
                    Catch ex As Exception

                    End Try
                    ' Any error in the new-workbook step other than a failed save is swallowed. The
                    ' progress bar is still ended and Excel's settings are restored.
                    GlobalVariable1.EndProgressBar()

                    ' The Excel path restores alerts and screen updating itself and then exits. It
                    ' therefore skips both the audit log and the cursor reset below.
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True

                    Exit Sub
                End If

                Try
                    ' The audit entry is written only when the server connection is not active. It
                    ' receives the row count of the first table in cDs, and any error is ignored.
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                    End If
                Catch ex As Exception

                End Try
            End If

            ' The trend-line path and the result-form path both end here. They restore the form's
            ' cursor and switch Excel's alerts and screen updating back on.
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub

End Class
