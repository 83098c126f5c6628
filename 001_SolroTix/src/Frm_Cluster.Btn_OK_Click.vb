' Handles the OK button of the cluster form. It checks the chosen output options, copies the
' form's selections into shared variables, and then either builds a trend line for one cluster or
' has Frm_ClusterResult show or export the result. Nearly all state passes through variables
' declared outside this method, such as the gRe* fields, the Perc_Ary_* lists, the C1_cDs to
' CA_cDs datasets and the workbook settings, so the order of assignments matters to the forms and
' routines called later. Excel alerts and screen updating are switched off during the run and
' switched back on before each return that follows a message. In the trend-line route, a filtered
' copy of one cluster table is bound to a result grid, passed through Frm_ExportResult and then
' charted; otherwise the result form is shown modally or exported to sheets, which can be copied
' into a newly saved workbook. Option Compare Text makes every string comparison in the file
' ignore case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_Cluster
    Inherits Form

    ''' <summary>
    ''' Runs once per click and takes one of two routes. The eLambda route returns at once. The
    ''' other route either stops at a validation message or goes on to a trend line or a result
    ''' display. Nothing is returned; results are left in shared variables, grids, forms and
    ''' workbooks.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click

        ' Because Option Compare Text is set, this test also matches "true" or "TRUE". The eLambda
        ' route returns before alerts or screen updating are touched, so there is nothing to
        ' restore on that path.
        If eLambda_Status = "True" Then
            eLambda_ClassificationCluster_Function()
            Exit Sub
        Else

            ' Alerts and screen updating are switched off before validation. They are restored at
            ' the end of the run and before every early return.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' Data_Cluster is reset at the start of every run so that a value left by an earlier
            ' run cannot select a cluster branch in the trend-line block. Only an exact match with
            ' one of the Clusters-... texts there changes it again.
            Data_Cluster = "NUll"
            ' The If and the ElseIf together cover both checkbox states, so D_ClusterStatistics
            ' always ends up as the text "True" or "False".
            If Chk_Statistics.Checked = True Then
                D_ClusterStatistics = "True"
            ElseIf Chk_Statistics.Checked = False Then
                D_ClusterStatistics = "False"
            End If
            ' The workbook location and name are checked only when output goes to an Excel sheet
            ' in a new workbook. In Visual Basic, comparing a String with Nothing is also true for
            ' an empty string, so a blank entry fails the same way as an unset one.
            If (Rb_ExcelSheet.Checked = True) Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                    If ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                End If
            End If
            'Select Result Display Format
            Try
                ' Result_Form and the WB_* values are read again near the end to choose between
                ' the modal result form and the Excel export. If neither radio button is checked,
                ' or ExcelSheetLoc_NewWB is neither "Old_WB" nor "New_WB", these variables keep
                ' their earlier values. Any exception here is swallowed.
                If Rb_ResultForm.Checked Then
                    Result_Form = "ResultForm"
                ElseIf Rb_ExcelSheet.Checked Then
                    Result_Form = "ExcelSheet"
                    ' For an existing workbook, WB_Location and WB_Name are cleared so that a path
                    ' from a previous run is not carried into this one.
                    If ExcelSheetLoc_NewWB = "Old_WB" Then
                        WB_Status = "Existing"
                        WB_Location = ""
                        WB_Name = ""
                    ElseIf ExcelSheetLoc_NewWB = "New_WB" Then
                        ' For a new workbook, the location and name checked just above are copied
                        ' into the values that the save step later joins into one path.
                        WB_Status = "New"
                        WB_Location = ExcelSheetLoc_WBLocation
                        WB_Name = ExcelSheetLoc_WBName
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' A group-by field is required only for a trend line, and only when
                ' Svr_sCAAT_Active is False. When that flag is on, an empty selection passes this
                ' check.
                If Svr_sCAAT_Active = False Then
                    If TrendLineStatus = True Then
                        If Lst_AnalysisFld.SelectedItem = Nothing Then
                            MessageBox.Show("Please select any one of group by field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                    End If
                End If
                ' These are the chart placement flags. On a worksheet, TrendChartNewsheet and
                ' TrendChartPositionBelow follow their radio buttons. On the display form, both
                ' are forced to False. If neither placement button is checked, all three flags
                ' keep their previous values.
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
            Catch ex As Exception
            End Try

            ' A grid with no rows stops the run. This branch and the next do not use Exit Sub.
            ' They show a message, keep the form visible with Me.Show, and restore the Excel
            ' cursor, alerts and screen updating. They then fall through to the end of the method.
            If (dgIntervals.Rows.Count = 0) Then
                MessageBox.Show("Please fill the intervals to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            ElseIf cboAnalysisField.SelectedItem = "None" Then
                MessageBox.Show("Please select fields to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Else
                Try

                    ' Perc_Quadrant marks this run as free-interval input before the interval
                    ' lists are rebuilt further down.
                    Perc_Quadrant = "PercFreeIntervals"
                    ' lCount is read from the grid now and sets the bound of the interval loop
                    ' later. The row count is not read again in between.
                    Dim lCount As Integer = dgIntervals.Rows.Count
                    ' The start and end lists are emptied so the numeric test further down can
                    ' fill them again. Perc_Ary_MinVal is not cleared here, so grid values are
                    ' appended to whatever it already holds.
                    Perc_Ary_StartVal.Clear()
                    Perc_Ary_EndVal.Clear()
                    Perc_Ary_StartVal1.Clear()
                    Perc_Ary_EndVal1.Clear()

                    ' This is called before any gRe* field is assigned in this method, so the
                    ' selections stored below are the values that remain afterwards.
                    EmptyGlobalVariables()

                    ' Both condition values are set to Nothing before the text box is read. A run
                    ' that stops between here and the condition step therefore leaves no WHERE
                    ' clause from an earlier run.
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing

                    ' Error markers left on controls by a previous attempt are removed before this
                    ' run stores its values.
                    ErrorProvider1.Clear()

                    ' gReFirstFld holds the analysis field name as text. If nothing is selected,
                    ' ToString throws, and the outer Catch ends the run; alerts and screen
                    ' updating are restored after it.
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString
                    ' The group-by list is optional. With no item selected, ToString throws, the
                    ' empty Catch swallows it, and gReGroupBy and gReMinVal keep their earlier
                    ' values. When an item is selected, both receive the same entry.
                    Try
                        gReGroupBy = Lst_AnalysisFld.SelectedItem.ToString
                        gReMinVal = Lst_AnalysisFld.SelectedItem.ToString
                    Catch ex As Exception
                    End Try

                    ' Checked fields are collected in list order into a new ArrayList, and
                    ' unchecked items are skipped. For example, with items A, B and C where only A
                    ' and C are checked, gRESelFld_ToDis becomes A, C. The loop counter gRECount
                    ' is not declared in this method.
                    Try
                        gRESelFld_ToDis = New ArrayList
                        For gRECount = 0 To Lst_SelInputFld.Items.Count - 1
                            If (Lst_SelInputFld.GetItemChecked(gRECount) = True) Then
                                gRESelFld_ToDis.Add((Lst_SelInputFld.Items(gRECount)).ToString)
                            End If
                        Next
                        ' At least one checked field is required. With none, the run stops here
                        ' after the Excel settings are restored.
                        If gRESelFld_ToDis.Count = 0 Then
                            MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If

                    Catch ex As Exception
                    End Try
                    Try
                        ' When a saved template is being updated, it is marked as modified and its
                        ' selected row is removed through Delete_SavedTemplate_SelectedRow. Any
                        ' failure there is ignored and the run continues.
                        If SavedTemplate_UpdateStatus = "True" Then
                            SavedTemplate_ModifiedStatus = "True"
                            Delete_SavedTemplate_SelectedRow()
                        End If
                    Catch ex As Exception

                    End Try

                    ' An empty condition leaves both condition values as Nothing. Otherwise the
                    ' display value is the raw text and the actual value gets a leading WHERE. For
                    ' example, "Amount > 100" gives "Amount > 100" and " WHERE Amount > 100".
                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " + txtCondition.Text
                    End If
                    ' This starts the progress display. EndPrb calls in the trend-line block and
                    ' at the end of the method close it.
                    Call StartPrB()
                    ' The grid is read only while both lists are empty. That holds after the Clear
                    ' calls above unless the calls in between add entries.
                    If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                        With dgIntervals
                            ' The loop stops one row short of Rows.Count, so the grid's last row
                            ' is never read; with 4 rows, rows 0 to 2 are read. Start and end
                            ' cells are tested separately, and a non-numeric cell is skipped
                            ' without its partner, so the two lists can differ in length. A row
                            ' holding 10 and 20 adds 10 to the start list, 20 to the end list, and
                            ' 10 then 20 to Perc_Ary_MinVal.
                            For count = 0 To lCount - 2
                                If IsNumeric(.Rows(count).Cells(0).Value) Then
                                    Perc_Ary_StartVal.Add(.Rows(count).Cells(0).Value)
                                    Perc_Ary_MinVal.Add(.Rows(count).Cells(0).Value)
                                End If
                                If IsNumeric(.Rows(count).Cells(1).Value) Then
                                    Perc_Ary_EndVal.Add(.Rows(count).Cells(1).Value)
                                    Perc_Ary_MinVal.Add(.Rows(count).Cells(1).Value)
                                End If
                            Next count
                        End With
                    End If

                    Try
                        ' Perc_TotalTabs stores the number of start values as text, from "1" to
                        ' "10"; for example, three numeric start cells give "3". With no start
                        ' values, or more than ten, no branch matches and Perc_TotalTabs keeps its
                        ' earlier value.
                        If (Perc_Ary_StartVal.Count = 1) Then
                            Perc_TotalTabs = "1"
                        ElseIf (Perc_Ary_StartVal.Count = 2) Then
                            Perc_TotalTabs = "2"
                        ElseIf (Perc_Ary_StartVal.Count = 3) Then
                            Perc_TotalTabs = "3"
                        ElseIf (Perc_Ary_StartVal.Count = 4) Then
                            Perc_TotalTabs = "4"
                        ElseIf (Perc_Ary_StartVal.Count = 5) Then
                            Perc_TotalTabs = "5"
                        ElseIf (Perc_Ary_StartVal.Count = 6) Then
                            Perc_TotalTabs = "6"
                        ElseIf (Perc_Ary_StartVal.Count = 7) Then
                            Perc_TotalTabs = "7"
                        ElseIf (Perc_Ary_StartVal.Count = 8) Then
                            Perc_TotalTabs = "8"
                        ElseIf (Perc_Ary_StartVal.Count = 9) Then
                            Perc_TotalTabs = "9"
                        ElseIf (Perc_Ary_StartVal.Count = 10) Then
                            Perc_TotalTabs = "10"
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' The cluster option is "Details", "Summary_FreeInterval" when Summary is
                        ' combined with the free-interval button, or plain "Summary".
                        If (Rb_Details.Checked = True) Then
                            gCFClusterOptions = "Details"
                        ElseIf (Rb_Summary.Checked = True) Then
                            If (radioFreeInterval.Checked = True) Then
                                gCFClusterOptions = "Summary_FreeInterval"
                            Else
                                gCFClusterOptions = "Summary"
                            End If
                        End If
                        ' gRePeriodType is copied from gCFClusterOptions even when neither radio
                        ' button is checked. In that case it takes the older gCFClusterOptions
                        ' value.
                        gRePeriodType = gCFClusterOptions
                    Catch ex As Exception
                    End Try

                    Try
                        ' The audit-log copies are reset and then filled from the current gRe*
                        ' values. gReSecFld and gReIncrVal are not assigned in this method; they
                        ' are copied as they stand.
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp

                        Try
                            ' gReMinVal1 takes the same group-by entry. An empty selection is
                            ' ignored and leaves its earlier value.
                            gReMinVal1 = Lst_AnalysisFld.SelectedItem.ToString
                        Catch ex As Exception
                        End Try

                        Try
                            ' Each bound list is joined into one comma-separated string and
                            ' appended to whatever ALgLowerBound and AlgUpperBound hold after the
                            ' reset above. TrimEnd removes the trailing commas, so lower bounds 0,
                            ' 100 and 500 give "0,100,500". An empty list adds nothing.
                            For i = 0 To gLowerBound.Count - 1
                                ALgLowerBound = ALgLowerBound & gLowerBound.Item(i) & ","
                            Next
                            ALgLowerBound = ALgLowerBound.TrimEnd(",")
                            For i = 0 To gUpperBound.Count - 1
                                AlgUpperBound = AlgUpperBound & gUpperBound.Item(i) & ","
                            Next
                            AlgUpperBound = AlgUpperBound.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                        ' The form is closed before any result is produced. The rest of this
                        ' handler still runs afterwards.
                        Me.Close()
                        GFName = "Cluster"
                        ' The grid is emptied only when BG_TrendLine_Status is "Yes" and eCTemp is
                        ' anything other than "Yes".
                        If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                            Empty_Gridview_on_page_Load()
                        End If
                        ' There are two result routes. When TrendLineStatus is True, one cluster
                        ' table is filtered, exported and charted. Otherwise Frm_ClusterResult
                        ' shows or exports the full result.
                        If TrendLineStatus = True Then
                            WINCER_PF.processThread.Show("Extracting data...Please wait...")
                            ' The selected text maps one-to-one onto Data_Cluster. Any other text
                            ' leaves the value set at the start of the run, so no cluster branch
                            ' below runs and control goes straight to adding the trend line. With
                            ' nothing selected, ToString throws and the Catch near the end takes
                            ' over.
                            If cbo_TrendLineValue.SelectedItem.ToString = "Clusters-1" Then
                                Data_Cluster = "Clusters-1"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Clusters-2" Then
                                Data_Cluster = "Clusters-2"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Clusters-3" Then
                                Data_Cluster = "Clusters-3"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Clusters-4" Then
                                Data_Cluster = "Clusters-4"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Clusters-5" Then
                                Data_Cluster = "Clusters-5"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Clusters-6" Then
                                Data_Cluster = "Clusters-6"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Clusters-7" Then
                                Data_Cluster = "Clusters-7"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Clusters-8" Then
                                Data_Cluster = "Clusters-8"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Clusters-9" Then
                                Data_Cluster = "Clusters-9"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Clusters-All" Then
                                Data_Cluster = "Clusters-All"
                            End If

                            ' Cluster_TrendLine is called on a new result form before its grids
                            ' are used. Each branch below reads Tables(0) of its cluster dataset.
                            ' If that table does not exist, the exception ends the run through the
                            ' Catch near the end.
                            Dim _Frm_ClusterResult As New Frm_ClusterResult

                            _Frm_ClusterResult.Cluster_TrendLine()
                            StartPrB()
                            ' Count_PS is the column that the count filter tests. It is wrapped in
                            ' square brackets in the filter expression.
                            Dim CountTrend As String = "Count_PS"
                            ' The text is converted to Integer only when the count filter is on.
                            ' Empty or non-numeric text then throws here, and the Catch near the
                            ' end of the method ends the run without a message. A decimal entry is
                            ' rounded, so 4.6 becomes 5.
                            Dim CountVal As Integer = If(Chk_Count_Occurrence.Checked, CInt(txt_TrendCondtion.Text), 0)

                            ' Each cluster branch follows the same steps with its own dataset and
                            ' grid: unbind the grid, copy the table, replace the dataset, filter,
                            ' rebind, then run the export form. For Clusters-1 these are C1_cDs
                            ' and DataGridView1.
                            If Data_Cluster = "Clusters-1" Then
                                _Frm_ClusterResult.DataGridView1.DataSource = Nothing
                                ' The table is copied before C1_cDs is replaced because a
                                ' DataTable can belong to only one DataSet. The copy has no owner,
                                ' so it, or a table built from it, can be added to the new
                                ' dataset.
                                Dim Dat_Table As DataTable = (C1_cDs.Tables(0).Copy)
                                C1_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        ' With CountVal 5 the expression is [Count_PS]  > 5, which
                                        ' keeps rows whose count is above 5. CopyToDataTable
                                        ' throws when no row matches, and an invalid expression
                                        ' throws inside Select. Both cases go to the Catch below,
                                        ' which shows the condition message and returns.
                                        dt = Dat_Table.Select("[" & CountTrend & "]  > " & CountVal & "").CopyToDataTable
                                    Else
                                        ' Without the count filter, the unfiltered copy itself
                                        ' goes into the new dataset.
                                        dt = Dat_Table
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End Try
                                C1_cDs.Tables.Add(dt)
                                ' The grid is bound to the table's DefaultView, so sorting in the
                                ' grid does not reorder the rows of the table.
                                _Frm_ClusterResult.DataGridView1.DataSource = C1_cDs.Tables(0).DefaultView
                                ' Errors in this export block are swallowed, so the trend line is
                                ' still attempted afterwards. The exception is an "Empty" extract,
                                ' which returns early.
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C1_cDs.Tables(0)
                                    Me.Hide()
                                    ' The result condition is stored trimmed, and TL_Variance
                                    ' records the variance checkbox as "True" or "False" for the
                                    ' export steps that follow. TrendLine_Variance is cleared once
                                    ' those steps finish.
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If (Chk_Variances.Checked = True) Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If


                                    ' The export form is driven in a fixed order: its trend-line
                                    ' setup is loaded, Select All is ticked and applied, and
                                    ' TreadLine runs. TL_ExtractValue is read only after
                                    ' TreadLine, so it must be set by then.
                                    Dim _Frm_ExportResult As New Frm_ExportResult
                                    _Frm_ExportResult.TreadLine_Load()
                                    _Frm_ExportResult.Chk_SelectAll.Checked = True
                                    _Frm_ExportResult.TrendLine_SelectAll()
                                    _Frm_ExportResult.TreadLine()
                                    Try
                                        ' An "Empty" extract ends the run with a message and the
                                        ' Excel settings restored, and no trend line is added.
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
                            ElseIf Data_Cluster = "Clusters-2" Then
                                ' Clusters-2 repeats the first branch with C2_cDs and
                                ' DataGridView2. The filter, the messages and the export steps are
                                ' the same.
                                _Frm_ClusterResult.DataGridView2.DataSource = Nothing

                                ' The copy is taken before C2_cDs is replaced, because of the same
                                ' single-owner rule as in the first branch.
                                Dim Dat_Table As DataTable = (C2_cDs.Tables(0).Copy)
                                C2_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = Dat_Table.Select("[" & CountTrend & "]  > " & CountVal & "").CopyToDataTable
                                    Else
                                        dt = Dat_Table
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End Try
                                C2_cDs.Tables.Add(dt)
                                _Frm_ClusterResult.DataGridView2.DataSource = C2_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C2_cDs.Tables(0)
                                    Me.Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If (Chk_Variances.Checked = True) Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim _Frm_ExportResult As New Frm_ExportResult

                                    _Frm_ExportResult.TreadLine_Load()
                                    _Frm_ExportResult.Chk_SelectAll.Checked = True
                                    _Frm_ExportResult.TrendLine_SelectAll()
                                    _Frm_ExportResult.TreadLine()
                                    Try
                                        ' After TreadLine, an "Empty" extract stops the run here
                                        ' as well, before the trend line is added.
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
                            ElseIf Data_Cluster = "Clusters-3" Then
                                ' Clusters-3 works on C3_cDs and DataGridView3 with the same
                                ' steps. The count filter keeps only rows with Count_PS strictly
                                ' greater than the entered value, so entering 0 drops rows whose
                                ' count is 0 or less.
                                _Frm_ClusterResult.DataGridView3.DataSource = Nothing
                                Dim Dat_Table As DataTable = (C3_cDs.Tables(0).Copy)
                                C3_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = Dat_Table.Select("[" & CountTrend & "]  > " & CountVal & "").CopyToDataTable
                                    Else
                                        dt = Dat_Table
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End Try
                                ' The filtered table becomes table 0 of the new C3_cDs and is
                                ' shown through its DefaultView.
                                C3_cDs.Tables.Add(dt)
                                _Frm_ClusterResult.DataGridView3.DataSource = C3_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C3_cDs.Tables(0)
                                    Me.Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If (Chk_Variances.Checked = True) Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If


                                    Dim _Frm_ExportResult As New Frm_ExportResult
                                    _Frm_ExportResult.TreadLine_Load()
                                    _Frm_ExportResult.Chk_SelectAll.Checked = True
                                    _Frm_ExportResult.TrendLine_SelectAll()
                                    _Frm_ExportResult.TreadLine()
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
                            ElseIf Data_Cluster = "Clusters-4" Then
                                ' Clusters-4 uses C4_cDs and DataGridView4. It shows the same
                                ' message and returns early when no row matches, as the first
                                ' branch does.
                                _Frm_ClusterResult.DataGridView4.DataSource = Nothing
                                Dim Dat_Table As DataTable = (C4_cDs.Tables(0).Copy)
                                C4_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = Dat_Table.Select("[" & CountTrend & "]  > " & CountVal & "").CopyToDataTable
                                    Else
                                        dt = Dat_Table
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End Try
                                C4_cDs.Tables.Add(dt)
                                _Frm_ClusterResult.DataGridView4.DataSource = C4_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C4_cDs.Tables(0)
                                    Me.Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If (Chk_Variances.Checked = True) Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If


                                    ' The four export calls run in this order in every branch, and
                                    ' TrendLine_SelectAll is called only after Chk_SelectAll is
                                    ' ticked.
                                    Dim _Frm_ExportResult As New Frm_ExportResult
                                    _Frm_ExportResult.TreadLine_Load()
                                    _Frm_ExportResult.Chk_SelectAll.Checked = True
                                    _Frm_ExportResult.TrendLine_SelectAll()
                                    _Frm_ExportResult.TreadLine()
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
                            ElseIf Data_Cluster = "Clusters-5" Then
                                ' Clusters-5 uses C5_cDs and DataGridView5. Only one branch runs
                                ' per click, because Data_Cluster holds a single value.
                                _Frm_ClusterResult.DataGridView5.DataSource = Nothing
                                Dim Dat_Table As DataTable = (C5_cDs.Tables(0).Copy)
                                C5_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = Dat_Table.Select("[" & CountTrend & "]  > " & CountVal & "").CopyToDataTable
                                    Else
                                        dt = Dat_Table
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End Try
                                C5_cDs.Tables.Add(dt)
                                _Frm_ClusterResult.DataGridView5.DataSource = C5_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C5_cDs.Tables(0)
                                    Me.Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If (Chk_Variances.Checked = True) Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If


                                    Dim _Frm_ExportResult As New Frm_ExportResult
                                    _Frm_ExportResult.TreadLine_Load()
                                    _Frm_ExportResult.Chk_SelectAll.Checked = True
                                    _Frm_ExportResult.TrendLine_SelectAll()
                                    _Frm_ExportResult.TreadLine()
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
                            ElseIf Data_Cluster = "Clusters-6" Then
                                ' Clusters-6 uses C6_cDs and DataGridView6 and otherwise matches
                                ' the first branch.
                                _Frm_ClusterResult.DataGridView6.DataSource = Nothing
                                Dim Dat_Table As DataTable = (C6_cDs.Tables(0).Copy)
                                C6_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = Dat_Table.Select("[" & CountTrend & "]  > " & CountVal & "").CopyToDataTable
                                    Else
                                        dt = Dat_Table
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End Try
                                C6_cDs.Tables.Add(dt)
                                _Frm_ClusterResult.DataGridView6.DataSource = C6_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C6_cDs.Tables(0)
                                    Me.Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If (Chk_Variances.Checked = True) Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If


                                    Dim _Frm_ExportResult As New Frm_ExportResult
                                    _Frm_ExportResult.TreadLine_Load()
                                    _Frm_ExportResult.Chk_SelectAll.Checked = True
                                    _Frm_ExportResult.TrendLine_SelectAll()
                                    _Frm_ExportResult.TreadLine()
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
                            ElseIf Data_Cluster = "Clusters-7" Then
                                ' Clusters-7 uses C7_cDs and DataGridView7 and otherwise matches
                                ' the first branch.
                                _Frm_ClusterResult.DataGridView7.DataSource = Nothing
                                Dim Dat_Table As DataTable = (C7_cDs.Tables(0).Copy)
                                C7_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = Dat_Table.Select("[" & CountTrend & "]  > " & CountVal & "").CopyToDataTable
                                    Else
                                        dt = Dat_Table
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End Try
                                C7_cDs.Tables.Add(dt)
                                _Frm_ClusterResult.DataGridView7.DataSource = C7_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C7_cDs.Tables(0)
                                    Me.Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If (Chk_Variances.Checked = True) Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If


                                    Dim _Frm_ExportResult As New Frm_ExportResult
                                    _Frm_ExportResult.TreadLine_Load()
                                    _Frm_ExportResult.Chk_SelectAll.Checked = True
                                    _Frm_ExportResult.TrendLine_SelectAll()
                                    _Frm_ExportResult.TreadLine()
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
                            ElseIf Data_Cluster = "Clusters-8" Then
                                ' Clusters-8 uses C8_cDs and DataGridView8 and otherwise matches
                                ' the first branch.
                                _Frm_ClusterResult.DataGridView8.DataSource = Nothing
                                Dim Dat_Table As DataTable = (C8_cDs.Tables(0).Copy)
                                C8_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = Dat_Table.Select("[" & CountTrend & "]  > " & CountVal & "").CopyToDataTable
                                    Else
                                        dt = Dat_Table
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End Try
                                C8_cDs.Tables.Add(dt)
                                _Frm_ClusterResult.DataGridView8.DataSource = C8_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C8_cDs.Tables(0)
                                    Me.Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If (Chk_Variances.Checked = True) Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim _Frm_ExportResult As New Frm_ExportResult
                                    _Frm_ExportResult.TreadLine_Load()
                                    _Frm_ExportResult.Chk_SelectAll.Checked = True
                                    _Frm_ExportResult.TrendLine_SelectAll()
                                    _Frm_ExportResult.TreadLine()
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
                            ElseIf Data_Cluster = "Clusters-9" Then
                                ' Clusters-9 uses C9_cDs and DataGridView9, the last of the
                                ' numbered clusters.
                                _Frm_ClusterResult.DataGridView9.DataSource = Nothing
                                Dim Dat_Table As DataTable = (C9_cDs.Tables(0).Copy)
                                C9_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = Dat_Table.Select("[" & CountTrend & "]  > " & CountVal & "").CopyToDataTable
                                    Else
                                        dt = Dat_Table
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End Try
                                C9_cDs.Tables.Add(dt)
                                _Frm_ClusterResult.DataGridView9.DataSource = C9_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C9_cDs.Tables(0)
                                    Me.Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If (Chk_Variances.Checked = True) Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If


                                    Dim _Frm_ExportResult As New Frm_ExportResult
                                    _Frm_ExportResult.TreadLine_Load()
                                    _Frm_ExportResult.Chk_SelectAll.Checked = True
                                    _Frm_ExportResult.TrendLine_SelectAll()
                                    _Frm_ExportResult.TreadLine()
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
                            ElseIf Data_Cluster = "Clusters-All" Then
                                ' Clusters-All uses CA_cDs and DataGridView10 rather than a
                                ' numbered dataset. The filter and export steps are the same as in
                                ' the other branches.
                                _Frm_ClusterResult.DataGridView10.DataSource = Nothing
                                Dim Dat_Table As DataTable = (CA_cDs.Tables(0).Copy)
                                CA_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = Dat_Table.Select("[" & CountTrend & "]  > " & CountVal & "").CopyToDataTable
                                    Else
                                        dt = Dat_Table
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End Try
                                CA_cDs.Tables.Add(dt)
                                _Frm_ClusterResult.DataGridView10.DataSource = CA_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = CA_cDs.Tables(0)
                                    Me.Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If (Chk_Variances.Checked = True) Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If


                                    Dim _Frm_ExportResult As New Frm_ExportResult
                                    _Frm_ExportResult.TreadLine_Load()
                                    _Frm_ExportResult.Chk_SelectAll.Checked = True
                                    _Frm_ExportResult.TrendLine_SelectAll()
                                    _Frm_ExportResult.TreadLine()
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
                            ' EndPrb closes the progress display started just after the result
                            ' form was created, before the trend-line step begins.
                            EndPrb()
                            WINCER_PF.processThread.Show("Adding Trendline...Please wait...")
                            Try
                                ' With the display-form option, addTrendlineNewlogic builds the
                                ' trend line from table 0 of DrillDataSet; otherwise AddTrendLine
                                ' is used. A failure in either is swallowed, so AdditionalOptions
                                ' still runs.
                                If Rb_DisplayForm.Checked Then
                                    addTrendlineNewlogic(DrillDataSet.Tables(0))
                                Else
                                    AddTrendLine()
                                End If
                            Catch ex As Exception

                            End Try
                            ' AdditionalOptions runs whichever chart option is selected.
                            If (rb_Chart.Checked = True) Then
                                AdditionalOptions()
                            Else
                                AdditionalOptions()
                            End If
                            EndPrb()
                            EndPrb()
                        Else
                            ' Without a trend line, Result_Form, set during validation, sends the
                            ' result to a modal result form or to Excel sheets.
                            Dim _Frm_ClusterResult As New Frm_ClusterResult
                            If Result_Form = "ResultForm" Then
                                ' ShowDialog blocks until the result form closes. The audit-log
                                ' entry is written afterwards.
                                _Frm_ClusterResult.ShowDialog()
                            ElseIf Result_Form = "ExcelSheet" Then
                                ' In the Excel route, the form's load code runs directly and the
                                ' result is exported to sheets instead of being displayed.
                                STartProgressBar()
                                _Frm_ClusterResult.Load_Event_Code()
                                Dim ws_ddd As String
                                ' The active workbook's name is kept so that this workbook can be
                                ' activated again after the selected sheets are copied into a new
                                ' one.
                                ws_ddd = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                                ' AryClassifyFld and AryClassifyDel are cleared just before
                                ' ExportToExcel, so the steps below see only entries added during
                                ' this export.
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                _Frm_ClusterResult.ExportToExcel()
                                Try
                                    ' For a new workbook, the sheets named in AryClassifyFld are
                                    ' selected, the first one is activated, and the group is
                                    ' copied. In Excel, Copy with no destination puts the sheets
                                    ' into a new workbook, which then becomes active.
                                    If WB_Status = "New" Then
                                        Dim DirectoryPath, Filename As String
                                        DirectoryPath = WB_Location
                                        Filename = WB_Name
                                        Dim iCount As Integer = 0
                                        iCount = AryClassifyFld.Count
                                        ' Handles 1 to 15 sheet names. With none or more than 15,
                                        ' nothing is copied or saved.
                                        If iCount = 1 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                        ElseIf iCount = 2 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                        ElseIf iCount = 3 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                        ElseIf iCount = 4 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                        ElseIf iCount = 5 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                        ElseIf iCount = 6 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                                        ElseIf iCount = 7 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                                        ElseIf iCount = 8 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                                        ElseIf iCount = 9 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()
                                        ElseIf iCount = 10 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                                        ElseIf iCount = 11 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()
                                        ElseIf iCount = 12 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()
                                        ElseIf iCount = 13 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()
                                        ElseIf iCount = 14 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()
                                        ElseIf iCount = 15 Then
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                                        Else
                                            ' Exit Try skips the save and the sheet removal, and
                                            ' control continues after the Try block.
                                            Exit Try
                                        End If
                                        ' NewWorkBook captures the workbook created by Copy while
                                        ' it is still active, so it can be brought back after the
                                        ' original workbook is activated again.
                                        Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)
                                        ' ChDir throws if the location does not exist, and the
                                        ' Catch below reports it. SaveAs joins location and name
                                        ' with no separator, so a location ...\Out with the name
                                        ' Res saves as ...\OutRes. xlOpenXMLWorkbook saves in the
                                        ' .xlsx format.
                                        ChDir(DirectoryPath)
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(DirectoryPath & Filename, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False, AccessMode:=Excel.XlSaveAsAccessMode.xlNoChange)
                                        ' The original workbook is activated again by its stored
                                        ' name, and each sheet listed in AryClassifyDel is deleted
                                        ' from it. DisplayAlerts set to False suppresses Excel's
                                        ' delete confirmation.
                                        Globals.ThisAddIn.Application.Workbooks(ws_ddd).Activate()
                                        For tCountTemp = 0 To AryClassifyDel.Count - 1
                                            Dim sStrName As String = Nothing
                                            sStrName = AryClassifyDel.Item(tCountTemp).ToString
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(sStrName).Delete()
                                        Next
                                        ' The saved workbook is brought to the front at the end.
                                        NewWorkBook.Activate()
                                    End If
                                Catch ex As Exception
                                    ' Any failure in the save path closes the progress bar and
                                    ' shows the exception text. The run then finishes through the
                                    ' lines below.
                                    EndProgressBar()
                                    MessageBox.Show("The result workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End Try
                                ' The Excel route returns here with the settings restored, so it
                                ' writes no audit-log entry.
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                            ' The audit log receives the row count of table 0 of cDs, and only
                            ' when Svr_sCAAT_Active is False.
                            If Svr_sCAAT_Active = False Then
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                            End If
                        End If
                    Catch ex As Exception
                        ' Any exception in the result stage ends here with the progress display
                        ' closed; this includes a failed CInt conversion or a missing cluster
                        ' table. The lines after the Try still run.
                        EndPrb()
                    End Try
                    ' On the normal path, both progress displays are closed here as well.
                    EndProgressBar()
                    EndPrb()
                Catch ex As Exception
                End Try
                ' Every run through the main Else branch that does not return earlier ends here.
                ' The progress bar is closed, and Excel alerts and screen updating are switched
                ' back on.
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
        End If
    End Sub


End Class
