' Turns the quadrant pattern dialog's choices into shared settings and then runs one of three
' paths. When eLambda_Status is "True" the work is handed to
' eLambda_ClassificationQuadrant_Function and nothing else runs. Otherwise the inputs are checked
' in order, and the first failing check shows a message and exits. The choices (quadrant flags,
' layout, sort, destination workbook) are then stored in globals and in audit-log copies, and the
' form closes. After that the handler either builds a trendline from one quadrant's dataset, or
' runs the result form as a dialog or as an Excel export that can be copied into a new workbook.
' Option Compare Text makes every string = and <> in this file case-insensitive, so "true", "TRUE"
' and "True" all match the flag tests.
Option Compare Text
Imports Microsoft.Office.Interop

Partial Public Class Frm_Data_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every string flag in this handler ("True"/"False", "Yes", "New_WB") is shared state that
    ''' other forms and modules read. The order of the assignments matters: validation comes first,
    ''' then EmptyGlobalVariables clears the globals, then they are refilled, and only then are the
    ''' audit copies taken.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click

        'Based On X and Y axis
        Try
            ' This runs before the eLambda branch, so that branch also sees the chosen quadrant
            ' mode. When neither radio button is checked, QuadrantsAnalysis_Status keeps the value
            ' it had from an earlier run.
            If Rb_XAndyAxis.Checked = True Then
                QuadrantsAnalysis_Status = "BasedOnXAndYAxis"
            ElseIf Rb_Values.Checked = True Then
                QuadrantsAnalysis_Status = "BasedOnValues"
            End If
        Catch ex As Exception

        End Try

        ' The eLambda path ends the handler here. None of the validation, global resets, audit
        ' values or screen-updating changes below happen on that path.
        If eLambda_Status = "True" Then
            eLambda_ClassificationQuadrant_Function()
        Else
            Try
                ' Chk_All counts as a selection, so ticking only All passes this check. The
                ' message appears only when all five boxes are clear.
                If Me.Chk_Q1.Checked = False And Me.Chk_Q2.Checked = False And Me.Chk_Q3.Checked = False And Me.Chk_Q4.Checked = False And Me.Chk_All.Checked = False Then
                    MessageBox.Show("Please select at least one Type", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            Catch ex As Exception

            End Try

            Try
                If Sampling_Status = True Then
                    gReGroupBy = Convert.ToString(Sampling_Status)
                End If
            Catch ex As Exception

            End Try

            ' The globals are cleared after the first checks and before any of them is refilled,
            ' so values from an earlier run cannot leak into this one. gReCondtoDisp and
            ' gReActualcond are nulled here and rebuilt from txtCondition further down.
            EmptyGlobalVariables()
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
            Me.ErrorProvider1.Clear()
            'Statistic Check
            If (Chk_Statistics.Checked = True) Then
                ' The statistics choice is stored as the text "True" or "False", not as a Boolean.
                ' Readers of QuadrantStatistics must compare strings.
                QuadrantStatistics = "True"
            ElseIf (Chk_Statistics.Checked = False) Then
                QuadrantStatistics = "False"
            End If
            ' Only an export to a new workbook needs a location and a name. A String compared with
            ' = Nothing in VB is also True for "", so an empty box fails this check the same way
            ' an unset value does.
            If (Me.Rb_ExcelSheet.Checked = True) Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            '''''for trendline
            Try
                ' A trendline needs at least one checked group-by field. With TrendLineStatus off,
                ' this check is skipped entirely.
                If TrendLineStatus Then
                    If Cbo_AnalysisFld.CheckedItems.Count = 0 Then
                        MessageBox.Show("Please select any one of group by field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                ' These three flags are set only when the chart option is chosen. Rendering on a
                ' worksheet uses the new-sheet and below-data choices, while the display form
                ' forces both to False. If neither placement radio is checked, all three keep
                ' their earlier values.
                If (rb_Chart.Checked = True) Then
                    If (Rb_WorkSheet.Checked = True) Then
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
                    ElseIf (Rb_DisplayForm.Checked = True) Then
                        TrendChartDisplayForm = True
                        TrendChartNewsheet = False
                        TrendChartPositionBelow = False
                    End If
                End If
            Catch ex As Exception

            End Try
            '''''''

            Try
                ' "None" is the placeholder entry in both combos. Because of Option Compare Text,
                ' "none" is rejected as well. The primary field is checked before the secondary
                ' one, so only the first missing field is reported.
                If cboAnalysisField.SelectedItem.ToString = "" Or cboAnalysisField.SelectedItem.ToString = "None" Then
                    MessageBox.Show("Please select primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf (Cbo_SummaryField.SelectedItem.ToString = "" Or Cbo_SummaryField.SelectedItem.ToString = "None") Then
                    MessageBox.Show("Please select seconadry field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception

            End Try


            'new userlistbox
            Try
                ' gRESelFld_ToDis is rebuilt from scratch on every click and holds the checked
                ' field names in list order, e.g. items A,B,C with A and C checked gives
                ' {"A","C"}.
                gRESelFld_ToDis = New ArrayList()
                Dim iCount_1 As Integer = 0
                While iCount_1 <= Me.Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(iCount_1) = True Then
                        gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items.Item(iCount_1).ToString())
                    End If
                    iCount_1 = iCount_1 + 1
                End While
                ' An empty selection reshows the form and resets the Excel cursor before exiting,
                ' so the user can pick fields and press OK again.
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            Try
                ' This runs after the checks above, so a check that exits the handler leaves the
                ' saved-template row in place.
                If SavedTemplate_UpdateStatus = "True" Then
                    ' The modified flag is set before the delete call, so it stays "True" even if
                    ' Delete_SavedTemplate_SelectedRow throws and the empty Catch swallows the
                    ' error.
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try
            ' Screen updating and alerts stay off for the rest of the run, once the input checks
            ' above have passed. The normal end restores them, and each trendline error exit
            ' restores them itself.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            'Condition Currency and rounding
            Dim CFCurIndxPos As Integer = 0
            Dim gCFRoundindxPos As Integer = 0
            Dim gPerIndxPos As Integer = 0
            Dim gCurFldName As String = Nothing
            Dim gRound As String = Nothing

            'Condition Allow on Summary Concept
            Dim cnt2 As Integer = gCFOrderFields.Count - 1
            ' CFCurIndxPos ends as the one-based position of the primary field in gCFOrderFields,
            ' or 0 when the field is absent. For example, with gCFOrderFields {"Date","Amount"}
            ' and primary "amount", the match is at cnt 1, so CFCurIndxPos becomes 2. With an
            ' empty list, cnt2 is -1 and the loop never runs.
            For cnt = 0 To cnt2
                If gCFOrderFields(cnt) = cboAnalysisField.SelectedItem.ToString Then
                    CFCurIndxPos = cnt + 1
                    Exit For
                End If
            Next
            'Rvariance
            gReFirstFld = cboAnalysisField.SelectedItem.ToString
            gReSecFld = Cbo_SummaryField.SelectedItem.ToString
            ' Each checked item overwrites gReIncrVal, so it ends holding only the last checked
            ' group-by field. With nothing checked, it keeps whatever EmptyGlobalVariables left.
            For iCount As Integer = 0 To Me.Cbo_AnalysisFld.CheckedItems.Count - 1
                gReIncrVal = Me.Cbo_AnalysisFld.CheckedItems(iCount).ToString
            Next
            ' The primary and secondary ranges are copied from PriMin/PriMax and SecMin/SecMax as
            ' they stand at this moment, so those values must already be set before OK is pressed.
            gReMinVal = PriMin
            gReMaxVal = PriMax
            gReMinVal1 = SecMin
            gReMaxVal1 = SecMax
            'preparing style query
            If Me.txtCondition.Text = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf Me.txtCondition.Text <> Nothing Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " & txtCondition.Text
            End If

            ' Each of the five boxes adds exactly one tag. A checked box appends
            ' "Pub_QuadrantT<n>" to gLowerBound, and an unchecked box appends "Pub_QuadrantF<n>"
            ' to gUpperBound, with Chk_All as n = 5. With Q1 and Q3 checked, gLowerBound gets T1,
            ' T3 and gUpperBound gets F2, F4, F5. Pub_Quadrant1..5 carry the same choice as "True"
            ' or "False" text.
            If (Me.Chk_Q1.Checked = True) Then
                Pub_Quadrant1 = "True"
                gLowerBound.Add("Pub_QuadrantT1")
            Else
                Pub_Quadrant1 = "False"
                gUpperBound.Add("Pub_QuadrantF1")
            End If
            If (Me.Chk_Q2.Checked = True) Then
                Pub_Quadrant2 = "True"
                gLowerBound.Add("Pub_QuadrantT2")
            Else
                Pub_Quadrant2 = "False"
                gUpperBound.Add("Pub_QuadrantF2")
            End If
            If (Me.Chk_Q3.Checked = True) Then
                Pub_Quadrant3 = "True"
                gLowerBound.Add("Pub_QuadrantT3")
            Else
                Pub_Quadrant3 = "False"
                gUpperBound.Add("Pub_QuadrantF3")
            End If
            If (Me.Chk_Q4.Checked = True) Then
                Pub_Quadrant4 = "True"
                gLowerBound.Add("Pub_QuadrantT4")
            Else
                Pub_Quadrant4 = "False"
                gUpperBound.Add("Pub_QuadrantF4")
            End If
            If (Me.Chk_All.Checked = True) Then
                Pub_Quadrant5 = "True"
                gLowerBound.Add("Pub_QuadrantT5")
            Else
                Pub_Quadrant5 = "False"
                gUpperBound.Add("Pub_QuadrantF5")
            End If
            Try
                ' The layout and sort choices are stored as text. If neither radio of a pair is
                ' checked, the global keeps its previous value.
                If (Rb_Details.Checked = True) Then
                    gCFPatternOptions = "Details"
                ElseIf (Rb_Summary.Checked = True) Then
                    gCFPatternOptions = "Summary"
                End If
            Catch ex As Exception

            End Try

            Try
                If (Rb_Ascending.Checked = True) Then
                    Pattern_Result = "Ascending"
                ElseIf (Rb_Descending.Checked = True) Then
                    Pattern_Result = "Descending"
                End If
            Catch ex As Exception

            End Try
            Try

                If (Me.Rb_ResultForm.Checked = True) Then
                    Result_Form = "ResultForm"
                ElseIf (Me.Rb_ExcelSheet.Checked = True) Then
                    Result_Form = "ExcelSheet"
                    If (ExcelSheetLoc_NewWB = "Old_WB") Then
                        WB_Status = "Existing"
                        WB_Location = ""
                        WB_Name = ""
                    ElseIf (ExcelSheetLoc_NewWB = "New_WB") Then
                        WB_Status = "New"
                        WB_Location = ExcelSheetLoc_WBLocation
                        WB_Name = ExcelSheetLoc_WBName
                    End If
                End If
            Catch ex As Exception

            End Try
            'audit log
            EmptyAuditLogVariables()
            ' The audit copies are taken only after every global above has its final value for
            ' this run, so the log matches what the analysis actually uses.
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgRePeriodType = gCFPatternOptions
            ALgReIncrVal = gReIncrVal
            ALgReActualcond = gReActualcond
            ALgReCondtoDisp = gReCondtoDisp
            ALgReMaxVal = gReMaxVal
            ALgReMinVal = gReMinVal
            ALgReRngFrom = gReMaxVal1
            ALgReRngTo = gReMinVal1
            'ends here
            Try
                gReGroupBy = Convert.ToString(Sampling_Status)
            Catch ex As Exception

            End Try
            Try
                ' Both tag lists are joined with commas and the trailing comma is trimmed. For
                ' example, tags T1 and T3 give "Pub_QuadrantT1,Pub_QuadrantT3". The text is
                ' appended to whatever ALgLowerBound and AlgUpperBound hold after
                ' EmptyAuditLogVariables.
                For Fldlister = 0 To gLowerBound.Count - 1
                    ALgLowerBound = ALgLowerBound & gLowerBound(Fldlister) & ","
                Next
                ALgLowerBound = ALgLowerBound.TrimEnd(",")

                For Fldlister = 0 To gUpperBound.Count - 1
                    AlgUpperBound = AlgUpperBound & gUpperBound(Fldlister) & ","
                Next
                AlgUpperBound = AlgUpperBound.TrimEnd(",")
            Catch ex As Exception

            End Try

            Try
                ' Only "Count" and "Sum - Primary" are recognised. Any other selection leaves
                ' Pattern_Result_Sort as it was.
                If Me.Cbo_SelectFld.SelectedItem.ToString = "Count" Then
                    Pattern_Result_Sort = "Count"
                ElseIf Me.Cbo_SelectFld.SelectedItem.ToString = "Sum - Primary" Then
                    Pattern_Result_Sort = "Sum - Primary"
                End If
            Catch ex As Exception

            End Try
            'audit log
            Try
                ' The audit field joins order and sort key, e.g. "Ascending,Count". A Nothing part
                ' counts as empty in string +, giving ",Count".
                gReintFld = Pattern_Result + "," + Pattern_Result_Sort
            Catch ex As Exception

            End Try

            'ends here
            Me.Close()
            ' The handler keeps running after Me.Close above, and the branches below still read
            ' this form's controls, such as cbo_TrendLineValue and Rb_DisplayForm.
            GFName = "Quadrants"
            ' The grid is cleared only for a background trendline that is not flagged by eCTemp as
            ' "Yes".
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If
            PRISAREX_PF.processThread.Show("Extracting data...Please wait...")
            ' For a trendline, the checkbox flags set earlier are replaced so that only the
            ' quadrant named in cbo_TrendLineValue is "True". If the selected text matches none of
            ' the five entries, the checkbox flags stay as they were, and the If chain below
            ' handles only the first "True" flag in the order 1, 2, 3, 4, All.
            If TrendLineStatus = True Then 'Trendline
                If cbo_TrendLineValue.SelectedItem.ToString = "Quadrants-1" Then
                    Pub_Quadrant1 = "True"
                    Pub_Quadrant2 = "False"
                    Pub_Quadrant3 = "False"
                    Pub_Quadrant4 = "False"
                    Pub_Quadrant5 = "False"
                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Quadrants-2" Then
                    Pub_Quadrant1 = "False"
                    Pub_Quadrant2 = "True"
                    Pub_Quadrant3 = "False"
                    Pub_Quadrant4 = "False"
                    Pub_Quadrant5 = "False"
                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Quadrants-3" Then
                    Pub_Quadrant1 = "False"
                    Pub_Quadrant2 = "False"
                    Pub_Quadrant3 = "True"
                    Pub_Quadrant4 = "False"
                    Pub_Quadrant5 = "False"
                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Quadrants-4" Then
                    Pub_Quadrant1 = "False"
                    Pub_Quadrant2 = "False"
                    Pub_Quadrant3 = "False"
                    Pub_Quadrant4 = "True"
                    Pub_Quadrant5 = "False"
                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Quadrants-All" Then
                    Pub_Quadrant1 = "False"
                    Pub_Quadrant2 = "False"
                    Pub_Quadrant3 = "False"
                    Pub_Quadrant4 = "False"
                    Pub_Quadrant5 = "True"
                End If

                ' Quadrant_TrendLine runs on the result form before any Q1_cDs..QA_cDs table is
                ' read below. Exactly one quadrant branch then runs.
                Dim myFrm As New Frm_ResultForm_PatternAnalysis_Data
                myFrm.Quadrant_TrendLine() ' Load event
                StartPrB()
                Dim Cntname As String = "Count_PS"
                ' The text is converted to Integer only when the count filter is on. It is the
                ' threshold for the count filter below.
                Dim Cnt As Integer = If(Chk_Count_Occurrence.Checked, CInt(txt_TrendCondtion.Text), 0)
                ' The table is copied before Q1_cDs is replaced with a new DataSet. A DataTable
                ' that still belongs to another DataSet cannot be added to a new one, so the
                ' detached copy, or a filtered copy of it, becomes the only table of the fresh
                ' set. With the count filter on and Cnt = 5, the filter text is "[Count_PS]  > 5",
                ' which keeps rows whose Count_PS is above 5.
                If Pub_Quadrant1 = "True" Then
                    myFrm.DataGridView1.DataSource = Nothing
                    Dim Test As DataTable
                    Test = Q1_cDs.Tables(0).Copy()
                    Q1_cDs = New DataSet
                    Dim T1 As DataTable
                    Try

                        If Chk_Count_Occurrence.Checked = True Then

                            T1 = Test.Select("[" & Cntname & "]" & "  > " & Cnt & "").CopyToDataTable
                        Else
                            T1 = Test
                        End If

                    Catch ex As Exception
                        ' CopyToDataTable throws when no row passes the filter, and Select throws
                        ' when Count_PS is missing. Both reach this message. By then Q1_cDs has
                        ' already been replaced with an empty DataSet, so the quadrant's data is
                        ' gone until it is loaded again.
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True

                        Exit Sub
                    End Try

                    Q1_cDs.Tables.Add(T1)
                    ' The grid is bound to the new dataset's DefaultView, and Ds_Export below
                    ' points at the same table instance rather than a copy.
                    myFrm.DataGridView1.DataSource = Q1_cDs.Tables(0).DefaultView
                    'add trendline
                    Try
                        Ds_Export = New DataTable
                        Ds_Export = Q1_cDs.Tables(0)
                        Me.Hide()
                        ' The variance text is trimmed and stored before the export form is built,
                        ' so Frm_ExportResult can read it through TrendLine_Variance and
                        ' TL_Variance.
                        TrendLine_Variance = Trim(txt_Resultcondition.Text)
                        If Chk_Variances.Checked = True Then
                            TL_Variance = "True"
                        Else
                            TL_Variance = "False"
                        End If
                        ' The export form's steps run in a fixed order: load, tick Select All,
                        ' apply the selection, then build the trendline. TL_ExtractValue is tested
                        ' only after TreadLine has run.
                        Dim myFrm_1 As New Frm_ExportResult
                        myFrm_1.TreadLine_Load()
                        myFrm_1.Chk_SelectAll.Checked = True
                        myFrm_1.TrendLine_SelectAll()
                        myFrm_1.TreadLine()
                        Try
                            ' An "Empty" result restores screen updating and alerts before
                            ' exiting, since this exit skips the restore at the end of the
                            ' handler.
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try

                        ' TrendLine_Variance is cleared only when the branch finishes without an
                        ' exit.
                        TrendLine_Variance = Nothing
                    Catch ex As Exception

                    End Try


                ElseIf Pub_Quadrant2 = "True" Then
                    ' Same steps as the quadrant-1 branch, working on Q2_cDs and DataGridView2,
                    ' including replacing the dataset before filtering.
                    myFrm.DataGridView2.DataSource = Nothing
                    Dim Test As DataTable
                    Dim T1 As DataTable
                    Test = Q2_cDs.Tables(0).Copy()
                    Q2_cDs = New DataSet
                    Try

                        If Chk_Count_Occurrence.Checked = True Then

                            T1 = Test.Select("[" & Cntname & "]" & "  > " & Cnt & "").CopyToDataTable
                        Else
                            T1 = Test
                        End If

                    Catch ex As Exception
                        ' As in quadrant 1, Q2_cDs is already empty when this error exit runs.
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True

                        Exit Sub
                    End Try

                    Q2_cDs.Tables.Add(T1)
                    myFrm.DataGridView2.DataSource = Q2_cDs.Tables(0).DefaultView
                    'add trendline
                    Try
                        Ds_Export = New DataTable
                        Ds_Export = Q2_cDs.Tables(0)
                        Me.Hide()
                        TrendLine_Variance = Trim(txt_Resultcondition.Text)

                        If Chk_Variances.Checked = True Then
                            TL_Variance = "True"
                        Else
                            TL_Variance = "False"
                        End If

                        ' Same export-form sequence and "Empty" check as in quadrant 1.
                        Dim myFrm_2 As New Frm_ExportResult
                        myFrm_2.TreadLine_Load()
                        myFrm_2.Chk_SelectAll.Checked = True
                        myFrm_2.TrendLine_SelectAll()
                        myFrm_2.TreadLine()
                        Try
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try
                        TrendLine_Variance = Nothing
                    Catch ex As Exception

                    End Try


                ElseIf Pub_Quadrant3 = "True" Then
                    ' Same steps as the quadrant-1 branch, working on Q3_cDs and DataGridView3.
                    myFrm.DataGridView3.DataSource = Nothing
                    Dim Test As DataTable

                    Dim T1 As DataTable
                    Test = Q3_cDs.Tables(0).Copy()
                    Q3_cDs = New DataSet
                    Try

                        If Chk_Count_Occurrence.Checked = True Then

                            T1 = Test.Select("[" & Cntname & "]" & "  > " & Cnt & "").CopyToDataTable
                        Else
                            T1 = Test
                        End If

                    Catch ex As Exception
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                    Q3_cDs.Tables.Add(T1)
                    myFrm.DataGridView3.DataSource = Q3_cDs.Tables(0).DefaultView

                    'add trendline
                    Try
                        Ds_Export = New DataTable
                        Ds_Export = Q3_cDs.Tables(0)
                        Me.Hide()
                        TrendLine_Variance = Trim(txt_Resultcondition.Text)
                        If Chk_Variances.Checked = True Then
                            TL_Variance = "True"
                        Else
                            TL_Variance = "False"
                        End If
                        ' Same export-form sequence and "Empty" check as in quadrant 1.
                        Dim myFrm_3 As New Frm_ExportResult
                        myFrm_3.TreadLine_Load()
                        myFrm_3.Chk_SelectAll.Checked = True
                        myFrm_3.TrendLine_SelectAll()
                        myFrm_3.TreadLine()
                        Try
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try
                        TrendLine_Variance = Nothing
                    Catch ex As Exception

                    End Try


                ElseIf Pub_Quadrant4 = "True" Then
                    ' Same steps as the quadrant-1 branch, working on Q4_cDs and DataGridView4.
                    myFrm.DataGridView4.DataSource = Nothing
                    Dim Test As DataTable

                    Dim T1 As DataTable
                    Test = Q4_cDs.Tables(0).Copy()
                    Q4_cDs = New DataSet
                    Try

                        If Chk_Count_Occurrence.Checked = True Then

                            T1 = Test.Select("[" & Cntname & "]" & "  > " & Cnt & "").CopyToDataTable
                        Else
                            T1 = Test
                        End If

                    Catch ex As Exception
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                    Q4_cDs.Tables.Add(T1)
                    myFrm.DataGridView4.DataSource = Q4_cDs.Tables(0).DefaultView
                    'add trendline
                    Try
                        Ds_Export = New DataTable
                        Ds_Export = Q4_cDs.Tables(0)
                        Me.Hide()
                        TrendLine_Variance = Trim(txt_Resultcondition.Text)
                        If Chk_Variances.Checked = True Then
                            TL_Variance = "True"
                        Else
                            TL_Variance = "False"
                        End If
                        ' Same export-form sequence and "Empty" check as in quadrant 1.
                        Dim myFrm_4 As New Frm_ExportResult

                        myFrm_4.TreadLine_Load()
                        myFrm_4.Chk_SelectAll.Checked = True
                        myFrm_4.TrendLine_SelectAll()
                        myFrm_4.TreadLine()
                        Try
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try
                        TrendLine_Variance = Nothing
                    Catch ex As Exception

                    End Try


                ElseIf Pub_Quadrant5 = "True" Then
                    ' The All box maps to QA_cDs and DataGridView5, with the same copy, replace
                    ' and filter steps as the other quadrants.
                    myFrm.DataGridView5.DataSource = Nothing
                    Dim Test As DataTable

                    Dim T1 As DataTable
                    Test = QA_cDs.Tables(0).Copy()
                    QA_cDs = New DataSet
                    Try

                        If Chk_Count_Occurrence.Checked = True Then

                            T1 = Test.Select("[" & Cntname & "]" & "  > " & Cnt & "").CopyToDataTable
                        Else
                            T1 = Test
                        End If

                    Catch ex As Exception
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                    QA_cDs.Tables.Add(T1)
                    myFrm.DataGridView5.DataSource = QA_cDs.Tables(0).DefaultView
                    'add trendline
                    Try
                        Ds_Export = New DataTable
                        Ds_Export = QA_cDs.Tables(0)
                        Me.Hide()
                        TrendLine_Variance = Trim(txt_Resultcondition.Text)
                        If Chk_Variances.Checked = True Then
                            TL_Variance = "True"
                        Else
                            TL_Variance = "False"
                        End If
                        ' Same export-form sequence and "Empty" check as in quadrant 1.
                        Dim myFrm_5 As New Frm_ExportResult
                        myFrm_5.TreadLine_Load()
                        myFrm_5.Chk_SelectAll.Checked = True
                        myFrm_5.TrendLine_SelectAll()
                        myFrm_5.TreadLine()
                        Try
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try
                        TrendLine_Variance = Nothing
                    Catch ex As Exception

                    End Try


                End If

                ' This closes the progress bar opened by StartPrB before the trendline is drawn
                ' under its own progress message.
                EndPrb()

                PRISAREX_PF.processThread.Show("Adding Trendline...Please wait...")
                'add trendine 
                Try
                    ' On the display form the trendline is built from DrillDataSet's first table.
                    ' Otherwise AddTrendLine draws it. A failure in either is swallowed, and
                    ' AdditionalOptions still runs.
                    If Rb_DisplayForm.Checked = True Then
                        addTrendlineNewlogic(DrillDataSet.Tables(0))
                    Else
                        AddTrendLine()
                    End If
                Catch ex As Exception

                End Try
                ' AdditionalOptions runs whichever of the chart or sparkline options is checked.
                If rb_Chart.Checked = True Then
                    AdditionalOptions()
                Else
                    AdditionalOptions()
                End If
                EndPrb()
                EndPrb()
            Else

                ' This is the non-trendline path. Frm1 either shows the result modally and is
                ' disposed once the dialog closes, or loads its data and exports it to Excel.
                Dim Frm1 As New Frm_ResultForm_PatternAnalysis_Data()
                If (Result_Form = "ResultForm") Then
                    Frm1.ShowDialog()
                    Frm1.Dispose()
                ElseIf (Result_Form = "ExcelSheet") Then
                    STartProgressBar()
                    Frm1.Load_Event_Code()
                    ' The source workbook's name is captured before the export, so the code can
                    ' return to it by name later to delete sheets. The two sheet lists are emptied
                    ' first so they carry no names from an earlier run.
                    Dim sActive As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                    AryClassifyFld.Clear()
                    AryClassifyDel.Clear()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Frm1.ExportToExcel()
                    Frm1.Dispose()
                    Try
                        ' For a new workbook, the sheets named in AryClassifyFld are selected
                        ' together and copied. Sheets.Copy with no target creates a new workbook
                        ' holding those sheets, and that workbook becomes the active one. Counts
                        ' from 1 to 15 are handled. For example, three names build a three-element
                        ' array, and the first sheet is activated before the copy.
                        If WB_Status = "New" Then
                            Dim sPath As String = WB_Location
                            Dim sFile As String = WB_Name

                            Dim Nos As Integer = 0
                            Nos = AryClassifyFld.Count
                            Select Case Nos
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
                                ' With zero names or more than 15, the copy, save and delete steps
                                ' are all skipped. Control jumps to EndProgressBar and the restore
                                ' below.
                                Case Else
                                    Exit Try
                            End Select
                            ' The reference is taken right after Copy, when the active workbook is
                            ' the new copy, so it can be reactivated after the sheets are deleted
                            ' from the source.
                            Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

                            Try
                                ' SaveAs concatenates path and name directly, so WB_Location must
                                ' end with a path separator. For example, "D:\Out\" plus "Result"
                                ' gives "D:\Out\Result", saved in the .xlsx format. A failed save
                                ' only shows a message, and the sheet deletion below still runs.
                                ChDir(sPath)
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(sPath & sFile, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                            Catch saveEx As Exception
                                EndProgressBar()
                                MessageBox.Show("The workbook could not be saved. " & saveEx.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                            ' Returns to the source workbook to delete the sheets listed in
                            ' AryClassifyDel, then activates the new workbook again.
                            Globals.ThisAddIn.Application.Workbooks(sActive).Activate()

                            ' Each deletion runs with alerts off, so Excel removes the sheet
                            ' without asking for confirmation. The names are resolved against the
                            ' source workbook, which was reactivated just before this loop.
                            For D_Cnt = 0 To AryClassifyDel.Count - 1

                                Dim dWsName As String = Nothing
                                dWsName = AryClassifyDel(D_Cnt).ToString()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.Sheets(dWsName).Delete()
                            Next
                            NewWorkBook.Activate()
                        End If
                    Catch ex As Exception
                        ' EndProgressBar is called here and again after the Try, so a failure
                        ' still closes the progress bar before the message is shown.
                        EndProgressBar()
                        MessageBox.Show("The result workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    ' The Excel export path ends here after restoring alerts and screen updating.
                    ' It never reaches the audit entry or the template code below.
                    Exit Sub
                End If
                ' The audit entry records the row count of Ds, the last quadrant table the result
                ' form filled, and only when no server connection is active.
                If Server_Connection.Svr_sCAAT_Active = False Then
                    AddToAuditLog(Ds.Tables(0).Rows.Count)
                End If
            End If
            ' The trendline settings below are gathered only for a background trendline run with
            ' no server connection active.
            If Server_Connection.Svr_sCAAT_Active = False Then
                If BG_TrendLine_Status = "Yes" Then

                    Dim act3 As String = Nothing
                    act3 = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\Templates\"
                    Dim tmp_GroupBy As String = Nothing
                    Dim tmp_TrendType As String = Nothing
                    Dim tmp_PriSortType As String = Nothing
                    Dim tmp_sparkType As String = Nothing
                    Dim tmp_TrColSortType As String = Nothing
                    Dim tmp_TrwinLoss As String = Nothing
                    Dim tmp_GroupChartNewSheet As String = Nothing
                    Dim tmp_GroupChartBelow As String = Nothing
                    Dim Tmp_TrendCondition As String = Nothing
                    Dim Tmp_ResultsCondition As String = Nothing
                    Try

                        tmp_GroupBy = "Details"
                        If rb_SparkLine.Checked = True Then
                            tmp_sparkType = "SparkLine"
                            If rb_Lines.Checked = True Then
                                tmp_TrwinLoss = "Line"
                            ElseIf rb_Column.Checked = True Then
                                tmp_TrwinLoss = "Column"
                            ElseIf rb_winLoss.Checked = True Then
                                tmp_TrwinLoss = "Winloss"
                            End If
                        ElseIf rb_Chart.Checked = True Then
                            tmp_sparkType = "Chart"
                            tmp_GroupChartNewSheet = TrendChartNewsheet.ToString
                            tmp_GroupChartBelow = TrendChartPositionBelow.ToString
                        End If

                        If rb_PriAscending.Checked = True Then
                            tmp_PriSortType = "Asc"
                        ElseIf rb_PriDescending.Checked = True Then
                            tmp_PriSortType = "Desc"
                        End If

                        If rb_TrColAsc.Checked = True Then
                            tmp_TrColSortType = "Asc"
                        ElseIf rb_TrColDesc.Checked = True Then
                            tmp_TrColSortType = "Desc"
                        End If
                        'current Count and values
                        If Chk_Count_Occurrence.Checked = True Then
                            Tmp_TrendCondition = txt_TrendCondtion.Text
                        End If
                        'added variances
                        If Chk_Variances.Checked = True Then
                            Tmp_ResultsCondition = txt_Resultcondition.Text
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        ' The tab name comes from the selected trendline entry. If nothing is
                        ' selected, ToString throws and BG_TrendLine_ResultTabNAme keeps its
                        ' previous value.
                        BG_TrendLine_ResultTabNAme = cbo_TrendLineValue.SelectedItem.ToString
                    Catch ex As Exception

                    End Try

                End If
            End If
            ' The trendline and result-form paths both finish here, where the cursor, alerts and
            ' screen updating that were turned off after validation are restored.
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        End If
    End Sub


End Class
