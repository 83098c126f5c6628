' Runs the cluster analysis for the OK button. Unless the lambda-classifier flag is set, it
' validates the form, copies every choice into shared module-level variables, resets the
' per-cluster DataSets and interval lists, and then takes one of two output paths. The trendline
' path takes one cluster's table, can keep only rows whose Count_PS exceeds a typed threshold, and
' drives an export form to build the trendline. The table path either shows the result form
' modally or has it export sheets, which are then copied into a newly saved workbook. The result
' and export forms are created only after the shared variables they run alongside have been
' filled.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_PF

Partial Public Class Frm_ClusterAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Option Compare Text at the top makes every = and &lt;&gt; between strings in this handler
    ''' case-insensitive. So flags such as "true", combo text such as "none" and cluster labels such
    ''' as "clusters-1" match their capitalised forms. Comparisons made inside library calls, such
    ''' as gCFNum.Contains and the DataTable filter string, are not affected by that option.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' When the classifier flag holds "True" in any letter case, all the work goes to
        ' eLambda_Classifier_Cluster_Function and nothing below runs, including the switching of
        ' alerts and screen redraw.
        If eLambda_Status = "True" Then
            eLambda_Classifier_Cluster_Function()
        Else

            ' Alerts and screen redraw stay off for the whole run. The refused inputs, the
            ' trendline exits and the workbook export turn both back on before returning, and the
            ' normal path turns them back on at the end.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            ' Both location checks sit in a Try whose Catch is empty. An exception while reading
            ' the boxes is ignored, and the run carries on as though the folder and name had been
            ' given.
            Try
                ' The folder and workbook name are demanded only when output goes to an Excel
                ' sheet; for result-form output they are not looked at here.
                If Rb_ExcelSheet.Checked = True Then
                    ' Trim(...) = Nothing is true for an empty or whitespace-only box, because VB
                    ' treats Nothing as an empty string in a string comparison. For example "   "
                    ' trims to "" and is refused.
                    If Trim(Txt_ExistingLocation.Text) = Nothing Then
                        Dim error_msg1 As String
                        error_msg1 = "Please select location to save workbook"
                        MessageBox.Show(error_msg1, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Return
                    ElseIf Trim(Txt_TempName.Text) = Nothing Then
                        Dim error_msg1 As String
                        error_msg1 = "Please enter workbook name"
                        MessageBox.Show(error_msg1, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Return
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Every run starts from new DataSets with no tables: the nine numbered clusters, the
            ' all-clusters set CA_cDs, and CS_cDs. The trendline branches below read Tables(0)
            ' from one of them. That read throws unless a call made after this reset has added a
            ' table.
            C1_cDs = New DataSet()
            C2_cDs = New DataSet()
            C3_cDs = New DataSet()
            C4_cDs = New DataSet()
            C5_cDs = New DataSet()
            C6_cDs = New DataSet()
            C7_cDs = New DataSet()
            C8_cDs = New DataSet()
            C9_cDs = New DataSet()
            CA_cDs = New DataSet()
            CS_cDs = New DataSet()

            ' The statistics choice is kept as the text "True" or "False", not as a Boolean.
            If Chk_Statistics.Checked = True Then
                ClusterStatistics = "True"
            ElseIf Chk_Statistics.Checked = False Then
                ClusterStatistics = "False"
            End If
            ' The chart placement flags change only when the chart option is chosen. With any
            ' other option, or with neither placement button checked, they keep whatever an
            ' earlier run left in them.
            If rb_Chart.Checked = True Then
                ' For worksheet placement, TrendChartNewsheet records whether a new sheet is used
                ' and TrendChartPositionBelow whether the chart goes below the data. Both are
                ' Booleans and later become "True" or "False" through ToString() when template
                ' settings are collected.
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
                    ' When the chart is shown on a form, both sheet placement flags are forced to
                    ' False, whatever the sheet option buttons say.
                    TrendChartDisplayForm = True
                    TrendChartNewsheet = False
                    TrendChartPositionBelow = False
                End If
            End If
            Dim error_msg As String
            ' The message shows only when both interval grids have no rows besides their new-entry
            ' row; one grid with a filled row is enough to continue.
            If (dgIntervals.Rows.Count <= 1) And (dgIntervals1.Rows.Count <= 1) Then
                error_msg = "Please fill the intervals to Perform Cluster Analysis."
                MessageBox.Show(error_msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Neither of these two validation messages returns. After the message, the form is
                ' shown again, the Excel cursor is set back to the default pointer, and control
                ' falls through to the end of the handler, where alerts and screen redraw are
                ' switched back on.
                Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            ElseIf (Cbo_AnalysisFld.SelectedItem = "None") And (cboAnalysisField.SelectedItem = "None") And (Cbo_SummaryField.SelectedItem = "None") Then
                error_msg = "Please select fields to Perform Cluster Analysis."
                MessageBox.Show(error_msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Else
                Try
                    ' Result_Form tells the table path below which output to produce, and keeps
                    ' its earlier value if neither button is checked. For Excel output, WB_Status
                    ' is always set to "New" here, which later enables the copy-and-save step. The
                    ' trimmed folder and name are stored for that step.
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
                    ' Perc_Quadrant is set to the fixed mode text "PercFreeIntervals" before the
                    ' interval lists are rebuilt.
                    Perc_Quadrant = "PercFreeIntervals"

                    'If intervals added with deleted rows a variable will hold deleted row count to avoid empty rows added
                    Dim gCFRowCount As Integer
                    ' Grid row counts include the grid's blank new-entry row, which is why the
                    ' loops below stop at Count - 2. With three filled rows, Count is 4 and rows 0
                    ' to 2 are read.
                    gCFRowCount = dgIntervals.Rows.Count

                    Dim gCFRowCount1 As Integer
                    gCFRowCount1 = dgIntervals1.Rows.Count

                    '----clear---------------
                    Perc_Ary_StartVal.Clear()
                    Perc_Ary_EndVal.Clear()
                    Perc_Ary_StartVal1.Clear()
                    Perc_Ary_EndVal1.Clear()

                    EmptyGlobalVariables()

                    ' Both condition strings are reset here. They are set again from txtCondition
                    ' further down, after the remaining checks have passed.
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ''clear
                    ErrorProvider1.Clear()

                    ' The three combo texts are copied to shared variables before any of them is
                    ' compared. If a combo has no selected item, ToString() throws. The outer
                    ' Catch then takes over, and the run ends with nothing produced except alerts
                    ' and redraw being restored.
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString()
                    gReSecFld = Cbo_SummaryField.SelectedItem.ToString()
                    gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString()
                    ' The analysis and summary fields must differ, compared without regard to
                    ' case. Two combos both set to "None" also count as equal. So a run with only
                    ' Cbo_AnalysisFld filled passes the earlier field check but is stopped here.
                    If cboAnalysisField.SelectedItem.ToString() = Cbo_SummaryField.SelectedItem.ToString() Then
                        MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Return
                    End If

                    Try
                        gRESelFld_ToDis = New ArrayList
                        ' The checked items of Lst_SelInputFld are collected, in list order, into
                        ' a new gRESelFld_ToDis, so the list from an earlier run is replaced, not
                        ' extended.
                        For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString())
                            End If
                        Next
                        ' At least one field must be checked. With none checked, the form is shown
                        ' again, the cursor, alerts and redraw are restored, and the handler
                        ' returns. An exception inside the loop is swallowed by the empty Catch,
                        ' and the run continues with whatever was collected so far.
                        If gRESelFld_ToDis.Count = 0 Then
                            MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Show()
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Return
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        ' When a template is being updated, its selected saved row is removed once the
                        ' checks above have passed, and the template is flagged as modified. Any
                        ' failure here is ignored, so the run still goes ahead.
                        If SavedTemplate_UpdateStatus = "True" Then
                            SavedTemplate_ModifiedStatus = "True"
                            Delete_SavedTemplate_SelectedRow()
                        End If

                    Catch ex As Exception

                    End Try

                    ' An empty condition box leaves both condition strings Nothing. Otherwise
                    ' gReCondtoDisp keeps the typed text for display, and gReActualcond gets the
                    ' same text with " WHERE " in front. Typing Amount > 100 gives " WHERE Amount
                    ' > 100".
                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " + txtCondition.Text
                    End If

                    ' The progress display starts here, after the input checks above have passed.
                    StartPrB()
                    If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                        ' Each first-grid row is read cell by cell. A numeric start goes to
                        ' Perc_Ary_StartVal, a numeric end goes to Perc_Ary_EndVal, and both go
                        ' into Perc_Ary_MinVal in start, end order. Non-numeric or empty cells are
                        ' skipped one at a time. So rows (0, 10) and (10, x) give starts [0, 10],
                        ' ends [10] and Perc_Ary_MinVal [0, 10, 10].
                        With dgIntervals
                            For i As Integer = 0 To gCFRowCount - 2
                                If IsNumeric(.Rows(i).Cells(0).Value) Then
                                    Perc_Ary_StartVal.Add(.Rows(i).Cells(0).Value)
                                    Perc_Ary_MinVal.Add(.Rows(i).Cells(0).Value)
                                End If
                                If IsNumeric(.Rows(i).Cells(1).Value) Then
                                    Perc_Ary_EndVal.Add(.Rows(i).Cells(1).Value)
                                    Perc_Ary_MinVal.Add(.Rows(i).Cells(1).Value)
                                End If
                            Next
                        End With
                    End If
                    ' The second grid is read the same way into the lists whose names end in 1. It
                    ' is independent of the first grid, so either grid may be the only one filled.
                    If Perc_Ary_StartVal1.Count = 0 And Perc_Ary_EndVal1.Count = 0 Then
                        With dgIntervals1
                            For i As Integer = 0 To gCFRowCount1 - 2
                                If IsNumeric(.Rows(i).Cells(0).Value) Then
                                    Perc_Ary_StartVal1.Add(.Rows(i).Cells(0).Value)
                                    Perc_Ary_MinVal1.Add(.Rows(i).Cells(0).Value)
                                End If
                                If IsNumeric(.Rows(i).Cells(1).Value) Then
                                    Perc_Ary_EndVal1.Add(.Rows(i).Cells(1).Value)
                                    Perc_Ary_MinVal1.Add(.Rows(i).Cells(1).Value)
                                End If
                            Next
                        End With
                    End If
                    Try
                        ' Perc_TotalTabs holds the number of first-grid start values as text, from
                        ' "1" to "10"; with three numeric starts it becomes "3". With no starts,
                        ' or more than ten, it keeps its earlier value.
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
                        ' The detail or summary choice becomes gCFClusterOptions, with
                        ' free-interval summary as a value of its own, and is copied to
                        ' gRePeriodType. If neither Details nor Summary is checked, both keep
                        ' their earlier values.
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
                    AddGroupByFieldsPost(lstGrpSelFlds)
                    Try
                        ' The audit bounds come from the second grid. Its start values are joined
                        ' with commas and the trailing comma is trimmed, so starts 0, 10 and 20
                        ' give "0,10,20". End values are joined into AlgUpperBound the same way.
                        ' Any failure here is ignored.
                        EmptyAuditLogVariables()
                        Try
                            For i As Integer = 0 To Perc_Ary_StartVal1.Count - 1
                                ALgLowerBound &= Perc_Ary_StartVal1(i) & ","
                            Next
                            ALgLowerBound = ALgLowerBound.TrimEnd(",")
                            For i As Integer = 0 To Perc_Ary_EndVal1.Count - 1
                                AlgUpperBound &= Perc_Ary_EndVal1(i) & ","
                            Next
                            AlgUpperBound = AlgUpperBound.TrimEnd(",")

                        Catch ex As Exception

                        End Try
                        Try
                            ' The first grid's bounds are joined the same way into gReIncrVal
                            ' (starts) and gReintFld (ends), each reset to Nothing first. If the
                            ' first grid gave no starts, gReIncrVal stays Nothing and its TrimEnd
                            ' call throws. The empty Catch then skips building gReintFld, which
                            ' also stays Nothing.
                            gReIncrVal = Nothing
                            For i As Integer = 0 To Perc_Ary_StartVal.Count - 1
                                gReIncrVal &= Perc_Ary_StartVal(i) & ","
                            Next
                            gReIncrVal = gReIncrVal.TrimEnd(",")
                            gReintFld = Nothing

                            For i As Integer = 0 To Perc_Ary_EndVal.Count - 1
                                gReintFld &= Perc_Ary_EndVal(i) & ","
                            Next
                            gReintFld = gReintFld.TrimEnd(",")

                        Catch ex As Exception

                        End Try

                        ' Audit copies of the run settings are taken only after every gRe value
                        ' above is final, so ALgReIncrVal holds the joined first-grid starts and
                        ' ALgReActualcond the WHERE text.
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp

                        ' gReMinVal1 gets the same Cbo_AnalysisFld text already stored in
                        ' gReMinVal.
                        gReMinVal1 = Cbo_AnalysisFld.SelectedItem.ToString()
                        ' The form is closed before any result is produced, yet the code below
                        ' keeps reading its controls. These include the display fields, the
                        ' trendline choices, and the sort and sparkline buttons.
                        Close()
                        GFName = "Cluster Analysis"

                        ' With BG_TrendLine_Status "Yes" and eCTemp anything but "Yes",
                        ' Empty_Gridview_on_page_Load runs before the query fragments are built.
                        ' Both tests ignore letter case.
                        If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                            Empty_Gridview_on_page_Load()
                        End If
                        Try
                            ' Checked display fields become two SQL fragments. A field listed in
                            ' gCFNum is summed under the alias Sum_<field>, with a null sum shown
                            ' as 0. Any other field is selected under its own name and also added
                            ' to the GROUP BY list. Text field Region and numeric field Amount
                            ' give ",[Region] as [Region],IIF(Sum([Amount]) is
                            ' null,0,sum([Amount])) as [Sum_Amount]" and ",[Region]". The leading
                            ' comma lets each fragment follow another column list.
                            SelectFlds2Display = ""
                            SelectFlds2GroupBy = ""
                            SelectedFldsCount.Clear()
                            Dim SelectFields As String

                            ' With nothing checked, both fragments stay empty strings rather than
                            ' a lone comma.
                            If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then
                            Else
                                For i As Integer = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                                    SelectFields = Nothing
                                    SelectFields = Chk_AddFieldsToDisplay.CheckedItems(i).ToString()
                                    If gCFNum.Contains(SelectFields) Then
                                        SelectFlds2Display = SelectFlds2Display & "IIF(Sum([" & SelectFields & "]) is null,0,sum([" & SelectFields & "])) as [Sum_" & SelectFields & "],"
                                    Else
                                        SelectFlds2Display = SelectFlds2Display & "[" & SelectFields & "] as [" & SelectFields & "],"
                                        SelectFlds2GroupBy = SelectFlds2GroupBy & "[" & SelectFields & "],"
                                    End If
                                    ' SelectedFldsCount gets every checked name, summed or not, so
                                    ' its count equals the number of checked display fields.
                                    SelectedFldsCount.Add(SelectFields)
                                Next
                                ' When only numeric fields are checked, the group-by text is just
                                ' the prefixed comma. TrimEnd then turns it back into an empty
                                ' string.
                                SelectFlds2Display = "," & SelectFlds2Display
                                SelectFlds2GroupBy = "," & SelectFlds2GroupBy
                                SelectFlds2Display = SelectFlds2Display.TrimEnd(",")
                                SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(",")
                            End If
                        Catch ex As Exception

                        End Try
                        ' TrendLineStatus chooses the trendline path. Otherwise the table path
                        ' below builds Frm_ClusterAnalysisResult and either shows it or exports
                        ' it.
                        If TrendLineStatus = True Then

                            processThread.Show("Extracting data...Please wait...")

                            Dim TrendLine_Resultsheet As Frm_ClusterAnalysisResult
                            ' Data_Cluster is set only for the ten labels listed. Any other text
                            ' leaves the value from an earlier run. A combo with no selection
                            ' throws in ToString(), and the outer Catch turns that into an early
                            ' end.
                            If cbo_TrendLineValue.SelectedItem.ToString() = "Clusters-1" Then
                                Data_Cluster = "Clusters-1"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "Clusters-2" Then
                                Data_Cluster = "Clusters-2"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "Clusters-3" Then
                                Data_Cluster = "Clusters-3"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "Clusters-4" Then
                                Data_Cluster = "Clusters-4"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "Clusters-5" Then
                                Data_Cluster = "Clusters-5"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "Clusters-6" Then
                                Data_Cluster = "Clusters-6"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "Clusters-7" Then
                                Data_Cluster = "Clusters-7"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "Clusters-8" Then
                                Data_Cluster = "Clusters-8"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "Clusters-9" Then
                                Data_Cluster = "Clusters-9"
                            ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "Clusters-All" Then
                                Data_Cluster = "Clusters-All"
                            End If

                            'End of Cluster selection


                            TrendLine_Resultsheet = New Frm_ClusterAnalysisResult
                            ' A new result form, never shown in this path, runs
                            ' ClusterAnalysis_TrendLine. Below, one of its grids, DataGridView1 to
                            ' DataGridView10, is rebound to the chosen cluster's filtered table.
                            TrendLine_Resultsheet.ClusterAnalysis_TrendLine()


                            'Trendline condition check
                            'Cluster each condition
                            StartPrB()
                            ' Rows are filtered on the Count_PS column with a strict greater-than.
                            ' Threshold 3 builds "[Count_PS]  > 3" and keeps rows with counts of 4
                            ' and up. Threshold 0 keeps every row with a positive count.
                            Dim TrCondition As String = "Count_PS"

                            ' The text is converted to Integer only when the count filter is on.
                            ' The box must then hold a number, or the conversion throws and the
                            ' outer Catch ends the run. Decimals round, so "2.6" becomes 3.
                            Dim Tl_Condtion As Integer = If(Chk_Count_Occurrence.Checked, CInt(txt_TrendCondtion.Text), 0)

                            ' This is the Clusters-1 branch. The table is copied because a
                            ' DataTable can belong to only one DataSet. The copy belongs to none,
                            ' so it or its filtered result can be added to the fresh C1_cDs. The
                            ' grid's binding is cleared before the DataSet it showed is replaced.
                            If Data_Cluster = "Clusters-1" Then
                                TrendLine_Resultsheet.DataGridView1.DataSource = Nothing
                                Dim dt_cond As DataTable
                                dt_cond = C1_cDs.Tables(0).Copy()
                                C1_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        ' CopyToDataTable throws when Select matches no rows. So a
                                        ' threshold at or above every Count_PS value lands in the
                                        ' Catch with the valid-condition message, and C1_cDs is
                                        ' left with no table. A table without a Count_PS column
                                        ' fails the same way.
                                        dt = dt_cond.[Select]("[" + TrCondition + "]  > " & Tl_Condtion & "").CopyToDataTable()
                                    Else
                                        dt = dt_cond
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Return
                                End Try
                                ' The filtered or unfiltered copy becomes the only table of
                                ' C1_cDs, and the grid is bound to its default view.
                                C1_cDs.Tables.Add(dt)
                                TrendLine_Resultsheet.DataGridView1.DataSource = C1_cDs.Tables(0).DefaultView
                                Try
                                    ' Ds_Export ends up referencing the same table object as
                                    ' C1_cDs.Tables(0). The New DataTable created on the line
                                    ' before is replaced straight away.
                                    Ds_Export = New DataTable
                                    Ds_Export = C1_cDs.Tables(0)
                                    Hide()
                                    ' Before the export form runs, TrendLine_Variance takes the
                                    ' trimmed variance text and TL_Variance records the variance
                                    ' checkbox as "True" or "False".
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If Chk_Variances.Checked Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    ' The export form is created but not displayed. Its steps run
                                    ' in this order: TreadLine_Load, then ticking Chk_SelectAll,
                                    ' then TrendLine_SelectAll, then TreadLine.
                                    Dim Perform_Trendline As Frm_ExportResult = New Frm_ExportResult
                                    Perform_Trendline.TreadLine_Load()
                                    Perform_Trendline.Chk_SelectAll.Checked = True
                                    Perform_Trendline.TrendLine_SelectAll()
                                    Perform_Trendline.TreadLine()
                                    Try
                                        ' If TL_ExtractValue reads "Empty" after TreadLine, the
                                        ' no-records message is shown. Alerts and redraw are
                                        ' restored, and the handler returns without adding a
                                        ' trendline.
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Return
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' An exception in the export steps is swallowed by the
                                    ' surrounding Catch, which also skips resetting
                                    ' TrendLine_Variance to 0.
                                    TrendLine_Variance = 0

                                Catch ex As Exception
                                End Try
                            ElseIf Data_Cluster = "Clusters-2" Then
                                ' Clusters-2 repeats the Clusters-1 steps with C2_cDs and
                                ' DataGridView2. This includes the valid-condition message and
                                ' early return when no row passes the count filter.
                                TrendLine_Resultsheet.DataGridView2.DataSource = Nothing
                                Dim dt_cond As DataTable
                                dt_cond = C2_cDs.Tables(0).Copy()
                                C2_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = dt_cond.[Select]("[" + TrCondition + "]  > " & Tl_Condtion & "").CopyToDataTable()
                                    Else
                                        dt = dt_cond
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Return
                                End Try
                                C2_cDs.Tables.Add(dt)
                                TrendLine_Resultsheet.DataGridView2.DataSource = C2_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C2_cDs.Tables(0)
                                    Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If Chk_Variances.Checked Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim Perform_Trendline As Frm_ExportResult = New Frm_ExportResult
                                    Perform_Trendline.TreadLine_Load()
                                    Perform_Trendline.Chk_SelectAll.Checked = True
                                    Perform_Trendline.TrendLine_SelectAll()
                                    Perform_Trendline.TreadLine()
                                    Try
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Return
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    TrendLine_Variance = 0
                                Catch ex As Exception
                                End Try
                            ElseIf Data_Cluster = "Clusters-3" Then
                                ' Clusters-3 repeats the same sequence with C3_cDs and
                                ' DataGridView3: copy, optional Count_PS filter, rebind, then
                                ' drive the export form.
                                TrendLine_Resultsheet.DataGridView3.DataSource = Nothing
                                Dim dt_cond As DataTable
                                dt_cond = C3_cDs.Tables(0).Copy()
                                C3_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = dt_cond.[Select]("[" + TrCondition + "]  > " & Tl_Condtion & "").CopyToDataTable()
                                    Else
                                        dt = dt_cond
                                    End If

                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Return
                                End Try
                                C3_cDs.Tables.Add(dt)
                                TrendLine_Resultsheet.DataGridView3.DataSource = C3_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C3_cDs.Tables(0)
                                    Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If Chk_Variances.Checked Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim Perform_Trendline As Frm_ExportResult = New Frm_ExportResult
                                    Perform_Trendline.TreadLine_Load()
                                    Perform_Trendline.Chk_SelectAll.Checked = True
                                    Perform_Trendline.TrendLine_SelectAll()
                                    Perform_Trendline.TreadLine()
                                    Try
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Return
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    TrendLine_Variance = 0

                                Catch ex As Exception
                                End Try
                            ElseIf Data_Cluster = "Clusters-4" Then


                                ' Clusters-4 works on C4_cDs and DataGridView4. The fourth
                                ' cluster's table is replaced by its filtered copy before the
                                ' export form reads Ds_Export.
                                TrendLine_Resultsheet.DataGridView4.DataSource = Nothing
                                Dim dt_cond As DataTable
                                dt_cond = C4_cDs.Tables(0).Copy()
                                C4_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = dt_cond.[Select]("[" + TrCondition + "]  > " & Tl_Condtion & "").CopyToDataTable()
                                    Else
                                        dt = dt_cond
                                    End If

                                Catch ex As Exception
                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Return
                                End Try
                                C4_cDs.Tables.Add(dt)
                                TrendLine_Resultsheet.DataGridView4.DataSource = C4_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C4_cDs.Tables(0)
                                    Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If Chk_Variances.Checked Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim Perform_Trendline As Frm_ExportResult = New Frm_ExportResult
                                    Perform_Trendline.TreadLine_Load()
                                    Perform_Trendline.Chk_SelectAll.Checked = True
                                    Perform_Trendline.TrendLine_SelectAll()
                                    Perform_Trendline.TreadLine()
                                    Try
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Return
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    TrendLine_Variance = 0

                                Catch ex As Exception
                                End Try
                            ElseIf Data_Cluster = "Clusters-5" Then

                                ' Clusters-5 follows the same pattern with C5_cDs and
                                ' DataGridView5, including the no-records return when
                                ' TL_ExtractValue is "Empty".
                                TrendLine_Resultsheet.DataGridView5.DataSource = Nothing
                                Dim dt_cond As DataTable
                                dt_cond = C5_cDs.Tables(0).Copy()
                                C5_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = dt_cond.[Select]("[" + TrCondition + "]  > " & Tl_Condtion & "").CopyToDataTable()
                                    Else
                                        dt = dt_cond
                                    End If
                                Catch ex As Exception

                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Return
                                End Try
                                C5_cDs.Tables.Add(dt)

                                TrendLine_Resultsheet.DataGridView5.DataSource = C5_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C5_cDs.Tables(0)
                                    Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If Chk_Variances.Checked Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim Perform_Trendline As Frm_ExportResult = New Frm_ExportResult
                                    Perform_Trendline.TreadLine_Load()
                                    Perform_Trendline.Chk_SelectAll.Checked = True
                                    Perform_Trendline.TrendLine_SelectAll()
                                    Perform_Trendline.TreadLine()
                                    Try
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Return
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    TrendLine_Variance = 0

                                Catch ex As Exception
                                End Try
                            ElseIf Data_Cluster = "Clusters-6" Then

                                ' Clusters-6 uses C6_cDs and DataGridView6. As in every branch, an
                                ' unticked count filter passes the whole copied table through
                                ' unchanged.
                                TrendLine_Resultsheet.DataGridView6.DataSource = Nothing
                                Dim dt_cond As DataTable
                                dt_cond = C6_cDs.Tables(0).Copy()
                                C6_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = dt_cond.[Select]("[" + TrCondition + "]  > " & Tl_Condtion & "").CopyToDataTable()
                                    Else
                                        dt = dt_cond
                                    End If
                                Catch ex As Exception

                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Return
                                End Try
                                C6_cDs.Tables.Add(dt)
                                TrendLine_Resultsheet.DataGridView6.DataSource = C6_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C6_cDs.Tables(0)
                                    Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If Chk_Variances.Checked Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim Perform_Trendline As Frm_ExportResult = New Frm_ExportResult
                                    Perform_Trendline.TreadLine_Load()
                                    Perform_Trendline.Chk_SelectAll.Checked = True
                                    Perform_Trendline.TrendLine_SelectAll()
                                    Perform_Trendline.TreadLine()
                                    Try
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Return
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    TrendLine_Variance = 0

                                Catch ex As Exception
                                End Try
                            ElseIf Data_Cluster = "Clusters-7" Then
                                ' Clusters-7 uses C7_cDs and DataGridView7, with the same strict
                                ' greater-than filter on Count_PS.
                                TrendLine_Resultsheet.DataGridView7.DataSource = Nothing
                                Dim dt_cond As DataTable
                                dt_cond = C7_cDs.Tables(0).Copy()
                                C7_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = dt_cond.[Select]("[" + TrCondition + "]  > " & Tl_Condtion & "").CopyToDataTable()
                                    Else
                                        dt = dt_cond
                                    End If
                                Catch ex As Exception

                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Return
                                End Try
                                C7_cDs.Tables.Add(dt)
                                TrendLine_Resultsheet.DataGridView7.DataSource = C7_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C7_cDs.Tables(0)
                                    Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If Chk_Variances.Checked Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim Perform_Trendline As Frm_ExportResult = New Frm_ExportResult
                                    Perform_Trendline.TreadLine_Load()
                                    Perform_Trendline.Chk_SelectAll.Checked = True
                                    Perform_Trendline.TrendLine_SelectAll()
                                    Perform_Trendline.TreadLine()
                                    Try
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Return
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    TrendLine_Variance = 0

                                Catch ex As Exception
                                End Try
                            ElseIf Data_Cluster = "Clusters-8" Then
                                ' Clusters-8 uses C8_cDs and DataGridView8. The variance text and
                                ' flag are set in the same order before the export form runs.
                                TrendLine_Resultsheet.DataGridView8.DataSource = Nothing
                                Dim dt_cond As DataTable
                                dt_cond = C8_cDs.Tables(0).Copy()
                                C8_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = dt_cond.[Select]("[" + TrCondition + "]  > " & Tl_Condtion & "").CopyToDataTable()
                                    Else
                                        dt = dt_cond
                                    End If
                                Catch ex As Exception

                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Return
                                End Try
                                C8_cDs.Tables.Add(dt)
                                TrendLine_Resultsheet.DataGridView8.DataSource = C8_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C8_cDs.Tables(0)
                                    Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If Chk_Variances.Checked Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim Perform_Trendline As Frm_ExportResult = New Frm_ExportResult
                                    Perform_Trendline.TreadLine_Load()
                                    Perform_Trendline.Chk_SelectAll.Checked = True
                                    Perform_Trendline.TrendLine_SelectAll()
                                    Perform_Trendline.TreadLine()
                                    Try
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Return
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    TrendLine_Variance = 0

                                Catch ex As Exception
                                End Try
                            ElseIf Data_Cluster = "Clusters-9" Then


                                ' Clusters-9 uses C9_cDs and DataGridView9, the last numbered
                                ' cluster.
                                TrendLine_Resultsheet.DataGridView9.DataSource = Nothing
                                Dim dt_cond As DataTable
                                dt_cond = C9_cDs.Tables(0).Copy()
                                C9_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = dt_cond.[Select]("[" + TrCondition + "]  > " & Tl_Condtion & "").CopyToDataTable()
                                    Else
                                        dt = dt_cond
                                    End If
                                Catch ex As Exception

                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Return
                                End Try
                                C9_cDs.Tables.Add(dt)
                                TrendLine_Resultsheet.DataGridView9.DataSource = C9_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = C9_cDs.Tables(0)
                                    Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If Chk_Variances.Checked Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim Perform_Trendline As Frm_ExportResult = New Frm_ExportResult
                                    Perform_Trendline.TreadLine_Load()
                                    Perform_Trendline.Chk_SelectAll.Checked = True
                                    Perform_Trendline.TrendLine_SelectAll()
                                    Perform_Trendline.TreadLine()
                                    Try
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Return
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    TrendLine_Variance = 0

                                Catch ex As Exception
                                End Try
                            ElseIf Data_Cluster = "Clusters-All" Then


                                ' Clusters-All works on the combined set CA_cDs and binds
                                ' DataGridView10, following the same filter, rebind and export
                                ' steps as the numbered clusters.
                                TrendLine_Resultsheet.DataGridView10.DataSource = Nothing
                                Dim dt_cond As DataTable
                                dt_cond = CA_cDs.Tables(0).Copy()
                                CA_cDs = New DataSet
                                Dim dt As DataTable
                                Try
                                    If Chk_Count_Occurrence.Checked = True Then
                                        dt = dt_cond.[Select]("[" + TrCondition + "]  > " & Tl_Condtion & "").CopyToDataTable()
                                    Else
                                        dt = dt_cond
                                    End If

                                Catch ex As Exception

                                    MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Return
                                End Try
                                CA_cDs.Tables.Add(dt)
                                TrendLine_Resultsheet.DataGridView10.DataSource = CA_cDs.Tables(0).DefaultView
                                Try
                                    Ds_Export = New DataTable
                                    Ds_Export = CA_cDs.Tables(0)
                                    Hide()
                                    TrendLine_Variance = Trim(txt_Resultcondition.Text)

                                    If Chk_Variances.Checked Then
                                        TL_Variance = "True"
                                    Else
                                        TL_Variance = "False"
                                    End If

                                    Dim Perform_Trendline As Frm_ExportResult = New Frm_ExportResult
                                    Perform_Trendline.TreadLine_Load()
                                    Perform_Trendline.Chk_SelectAll.Checked = True
                                    Perform_Trendline.TrendLine_SelectAll()
                                    Perform_Trendline.TreadLine()
                                    Try
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Return
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    TrendLine_Variance = 0

                                Catch ex As Exception
                                End Try
                            End If

                            ' The progress display is closed once the chosen cluster has gone
                            ' through the export form, before the trendline itself is added.
                            EndPrb()

                            processThread.Show("Adding Trendline...Please wait...")
                            Try
                                ' With display on a form, addTrendlineNewlogic gets the first
                                ' table of DrillDataSet; otherwise AddTrendLine is used. A failure
                                ' in either is ignored, and the run continues to the additional
                                ' options.
                                If Rb_DisplayForm.Checked = True Then
                                    addTrendlineNewlogic(DrillDataSet.Tables(0))
                                Else

                                    AddTrendLine()
                                End If
                            Catch ex As Exception
                            End Try


                            ' AdditionalOptions runs whichever way rb_Chart is set.
                            If rb_Chart.Checked = True Then
                                AdditionalOptions()
                            Else
                                AdditionalOptions()
                            End If
                            EndPrb()
                            EndPrb()
                        Else
                            ''------Table--Result-----
                            Dim Result As New Frm_ClusterAnalysisResult
                            ' For the result form, the table is shown modally and the handler
                            ' waits until it closes, then goes on to audit logging. For Excel
                            ' output the result form is never shown. Load_Event_Code runs, and the
                            ' code below looks up AryClassifyFld names as sheets of the active
                            ' workbook and deletes the AryClassifyDel sheets. So ExportToExcel has
                            ' to fill both lists.
                            If Result_Form = "ResultForm" Then
                                Result.ShowDialog()
                            ElseIf Result_Form = "ExcelSheet" Then
                                ' STartProgressBar and EndProgressBar bracket the Excel export,
                                ' separately from the StartPrB and EndPrb calls used for the
                                ' analysis.
                                STartProgressBar()
                                Result.Load_Event_Code()
                                Dim ActWb As String
                                ' The name of the workbook that is active before export is kept.
                                ' Copy() below makes the new workbook active, so the original has
                                ' to be reactivated by name before its sheets are deleted.
                                ActWb = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                                'Refresh to avoid unwanted sheets
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()
                                ' Alerts and redraw are switched off again right before export.
                                ' With alerts off, Excel deletes sheets and overwrites an existing
                                ' file on SaveAs without asking.
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                Result.ExportToExcel()
                                Try
                                    ' The save step runs only for a new workbook, which this path
                                    ' always sets. The target is the folder, a backslash, the name
                                    ' and .xlsx, so folder D:\Out and name Q1 give D:\Out\Q1.xlsx.
                                    If WB_Status = "New" Then
                                        Dim DirectStr As String = WB_Location & "\"
                                        Dim filen As String = WB_Name & ".xlsx"
                                        Dim ShtCount As Integer = 0
                                        ShtCount = AryClassifyFld.Count
                                        ' The number of exported sheet names picks the case. Each
                                        ' case builds a String array of the first n names of
                                        ' AryClassifyFld in order, selects them as a group,
                                        ' activates the first, and copies the group.
                                        Select Case (ShtCount)
                                            Case 1
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                ' Sheets(array).Copy() with no destination puts the
                                                ' named sheets into a new workbook and makes it
                                                ' active, so the SaveAs below writes that new
                                                ' workbook. With 0 or more than 15 names nothing is
                                                ' copied or saved.
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                            ' Cases 2 to 15 differ only in how many leading names
                                            ' of AryClassifyFld go into the array. With four
                                            ' sheets exported, the first four names are copied
                                            ' together into one new workbook.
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
                                                ' Exit Try leaves the Try at once, so the save, the
                                                ' deletions and both reactivations are skipped. No
                                                ' message appears, and the run goes on to
                                                ' EndProgressBar.
                                                Exit Try
                                        End Select

                                        ' ChDir sets the process's current folder to the target,
                                        ' while SaveAs is still given the full path. A folder that
                                        ' does not exist makes ChDir throw, and the Catch reports
                                        ' the workbook as unable to be saved.
                                        ChDir(DirectStr)
                                        ' SaveAs acts on the active workbook, which is the new
                                        ' copy. It is written in the Open XML .xlsx format without
                                        ' a backup file.
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(DirectStr + filen, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook,
                                        CreateBackup:=False)
                                        ' After switching back to the original workbook, every
                                        ' sheet named in AryClassifyDel is deleted from it.
                                        ' Application.Sheets follows the active workbook, so the
                                        ' reactivation has to come first.
                                        Globals.ThisAddIn.Application.Workbooks(ActWb).Activate()

                                        For k As Integer = 0 To AryClassifyDel.Count - 1
                                            Dim DelSheet As String = Nothing
                                            DelSheet = AryClassifyDel(k).ToString
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            ' A name in AryClassifyDel that is not a sheet of the
                                            ' original workbook throws, and the Catch reports it.
                                            ' Later names in the list are then not deleted, and
                                            ' the saved copy is not activated.
                                            Globals.ThisAddIn.Application.Sheets(DelSheet).Delete()
                                        Next
                                        ' The saved copy is activated by its file name including
                                        ' the extension, so it is the workbook left in front.
                                        Globals.ThisAddIn.Application.Workbooks(filen).Activate()
                                    End If
                                Catch ex As Exception
                                    ' Any failure in the save step, such as a bad folder, a bad
                                    ' name or a missing sheet, shows its message here.
                                    ' EndProgressBar is called here and again after the Try.
                                    EndProgressBar()
                                    MessageBox.Show("Unable to save workbook. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                ' The Excel-sheet path returns here, so it skips the audit logging
                                ' and template settings below.
                                Return
                            End If

                            ' Only the result-form path reaches this line; the trendline path goes
                            ' straight to the check below. It logs here only when
                            ' BG_TrendLine_Status is "Yes"; otherwise the check below logs.
                            If Not SVR_sCAAT_Active And BG_TrendLine_Status = "Yes" Then
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                            End If
                        End If
                        ' With SVR_sCAAT_Active off, background-trendline runs collect their
                        ' template settings here, and other runs log the row count of Ds's first
                        ' table.
                        If Not SVR_sCAAT_Active Then

                            If BG_TrendLine_Status = "Yes" Then
                                Dim SavedPath As String = Nothing

                                ' SavedPath is a fixed folder with Environment.UserName in it,
                                ' giving each Windows user a separate Templates folder.
                                SavedPath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\Templates\"

                                Dim ToReviewFld, ToselectFld, ToResultFld, PriSortBy, TrColSortBy, TrLineSlctFld, TrLineBelowSelected, TrLineWorkSelected, TrLineOptChr, TrLineOptLin, TrCcolumnChart, ToSprkWinLoss, TrcondVal As String
                                Dim Tlvariance As String
                                Try

                                    ' These locals turn the option buttons into text: SparkLine
                                    ' with Line, Column or Winloss, or Chart with the two
                                    ' placement flags as "True" or "False". If no button in a
                                    ' group is checked, the matching local stays Nothing.
                                    ToReviewFld = "Details"
                                    'Trendline right click
                                    If rb_SparkLine.Checked = True Then
                                        ToResultFld = "SparkLine"
                                        If rb_Lines.Checked = True Then
                                            ToSprkWinLoss = "Line"
                                        ElseIf rb_Column.Checked = True Then
                                            ToSprkWinLoss = "Column"
                                        ElseIf rb_winLoss.Checked = True Then
                                            ToSprkWinLoss = "Winloss"
                                        End If
                                    ElseIf rb_Chart.Checked = True Then
                                        ToResultFld = "Chart"
                                        TrLineWorkSelected = TrendChartNewsheet.ToString()
                                        TrLineBelowSelected = TrendChartPositionBelow.ToString()
                                    End If

                                    'End of trendline right click
                                    'sort
                                    If rb_PriAscending.Checked = True Then
                                        PriSortBy = "Asc"
                                    ElseIf rb_PriDescending.Checked = True Then
                                        PriSortBy = "Desc"
                                    End If
                                    If rb_TrColAsc.Checked = True Then
                                        TrColSortBy = "Asc"
                                    ElseIf rb_TrColDesc.Checked = True Then
                                        TrColSortBy = "Desc"
                                    End If
                                    ' The threshold and variance texts are kept exactly as typed,
                                    ' and only when their checkboxes are ticked.
                                    If Chk_Count_Occurrence.Checked = True Then
                                        TrcondVal = txt_TrendCondtion.Text
                                    End If
                                    If Chk_Variances.Checked = True Then
                                        Tlvariance = txt_Resultcondition.Text
                                    End If
                                Catch ex As Exception

                                End Try

                                Try
                                    ' The chosen trendline tab text is stored in
                                    ' BG_TrendLine_ResultTabNAme. With no selection, the
                                    ' ToString() error is ignored.
                                    BG_TrendLine_ResultTabNAme = cbo_TrendLineValue.SelectedItem.ToString()

                                Catch ex As Exception

                                End Try
                            Else
                                ' Ds must already hold a table here, or Tables(0) throws and the
                                ' Catch below closes the progress display instead of logging.
                                AddToAuditLog(Ds.Tables(0).Rows.Count)
                            End If
                        End If

                    Catch ex As Exception
                        ' Any exception from the audit setup onwards lands here, including the
                        ' trendline threshold conversion and the cluster selection. It only closes
                        ' the progress display before the normal ending runs.
                        EndPrb()
                    End Try

                    EndPrb()

                Catch ex As Exception

                End Try
                ' These two lines end every non-classifier run that did not return early: the
                ' normal finish, both validation messages at the top, and runs stopped by a
                ' swallowed exception.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
        End If
    End Sub

End Class
