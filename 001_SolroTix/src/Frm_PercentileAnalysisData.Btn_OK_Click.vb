' Runs the OK action of the percentile analysis form: it checks the chosen fields and output
' options, copies them into shared variables (the gRe and ALgRe values, Perc_ settings,
' ParatoRule, the result-location flags) and then calls PercentileAnalysisDefaultData. One of four
' modes sets how the data is split: ten fixed groups of 10 percent, a typed number of groups, a
' typed step percentage, or intervals typed into a grid. In the first three modes an optional
' trendline step takes one percentile table, keeps only the rows whose count is above a threshold,
' and hands that table to Frm_ExportResult through Ds_Export before the trendline is added. After
' that the audit log is written and the form closes. Excel's screen updating and alerts are
' switched off for the whole run, and Option Compare Text makes every = and <> between two strings
' in this file ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports PRISAREX_PF
Partial Public Class Frm_PercentileAnalysisData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the OK button. When eLambda_Status matches "True", the whole click is handed to
    ''' eLambda_ClassificationPercentiles_Function and nothing below runs, not even the changes to
    ''' Excel's ScreenUpdating and DisplayAlerts. Otherwise the form's settings are checked and
    ''' copied into shared variables, and one of four analysis modes runs. Most steps sit in their
    ''' own Try with an empty Catch, so a failing step is passed over silently and the next one
    ''' runs.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        If eLambda_Status = "True" Then
            eLambda_ClassificationPercentiles_Function()
        Else

            Try
                ' This runs before any check below, so a field already in the list is not added
                ' again when an earlier click stopped at a validation message. An empty selection
                ' throws and is skipped.
                If Not SamplingLoadFields.Contains(Me.cboAnalysisField.SelectedItem.ToString()) Then
                    SamplingLoadFields.Add(Me.cboAnalysisField.SelectedItem.ToString())
                End If
            Catch ex As Exception

            End Try

            ' Both settings are turned back on by the Finally at the end of the method, on every
            ' exit after this point.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' With DisplayAlerts off, Excel answers any prompt raised by the later steps with its
            ' default choice and does not show it. The alerts stay off until the outer Finally
            ' turns them back on.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' This Try has no Catch of its own. Errors are handled by the Try blocks nested inside
            ' it, and its Finally only restores the two Excel settings. An exception that escapes
            ' every inner block still passes through that Finally before it leaves the handler.
            Try

            ' Each run starts from new, empty DataSets for the ten numbered percentile slots and
            ' for PercS_cDs. cDs is not reset here. The trendline code later reads Tables(0) from
            ' whichever slot is chosen, and reading Tables(0) from a DataSet that still holds no
            ' table throws.
            P1_cDs = New DataSet
            P2_cDs = New DataSet
            P3_cDs = New DataSet
            P4_cDs = New DataSet
            P5_cDs = New DataSet
            P6_cDs = New DataSet
            P7_cDs = New DataSet
            P8_cDs = New DataSet
            P9_cDs = New DataSet
            P10_cDs = New DataSet
            PercS_cDs = New DataSet

            ' D_PercStatistics holds the text "True" or "False", not a Boolean, like the other
            ' text flags that this method compares against "True".
            If Me.Chk_Statistics.Checked = True Then
                D_PercStatistics = "True"
            ElseIf Me.Chk_Statistics.Checked = False Then
                D_PercStatistics = "False"
            End If

            Try
                ' The group-by requirement applies only when Svr_sCAAT_Active is False and a
                ' trendline is requested. In that case Exit Sub passes through the outer Finally,
                ' so Excel's settings come back, but the shared variables already written on this
                ' click are not restored.
                If Svr_sCAAT_Active = False Then
                    If TrendLineStatus = True Then
                        If Me.lstGrpSelFlds.CheckedItems.Count = 0 Then
                            MessageBox.Show("Please select any one of group by field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                ' The chart placement flags are written only when the chart option is picked. If
                ' neither the worksheet option nor the display-form option is checked, all three
                ' flags keep whatever values they had from an earlier run.
                If rb_Chart.Checked = True Then
                    If Rb_WorkSheet.Checked = True Then
                        TrendChartDisplayForm = False
                        ' For a chart on a worksheet, the new-sheet choice and the below-data
                        ' choice are kept as Booleans. The background trendline branch further
                        ' down turns them into "True" or "False" text with ToString.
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
                        ' A chart shown on a form rules out both worksheet placements, so both
                        ' placement flags are forced to False and stay False for the rest of the
                        ' run.
                        TrendChartDisplayForm = True
                        TrendChartNewsheet = False
                        TrendChartPositionBelow = False
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Unlike the blocks around it, this check has no Try of its own, so an error here
            ' passes through the outer Finally and out of the handler. A new workbook needs both a
            ' location and a name. The location is tested first, so a click that has neither
            ' reports only the missing location. When these values hold text, the = Nothing test
            ' is also true for an empty string.
            If Rb_ExcelSheet.Checked = True Then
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

            Try
                ' The click is refused only when both fields are "None". A single "None" next to a
                ' real field passes this check. And evaluates both sides, so if either list has no
                ' selection, ToString throws, the Catch ignores it, and the click goes on.
                If Me.cboAnalysisField.SelectedItem.ToString = "None" And Me.Cbo_SummaryField.SelectedItem.ToString = "None" Then
                    MessageBox.Show("Please Select Analysis and Summary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            Try
                ' Result_Form records where the results go. For an Excel sheet, an existing
                ' workbook sets WB_Location and WB_Name to empty strings, and a new workbook
                ' copies the location and name checked above. Any other ExcelSheetLoc_NewWB text
                ' leaves WB_Status, WB_Location and WB_Name unchanged.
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
            Try
                ' The run takes one of four paths: the default mode here, or, under user
                ' selection, a typed number of groups, a step percentage, or free intervals. Each
                ' path first sets Perc_Quadrant to its own tag. If no mode button is checked,
                ' nothing beyond the settings above happens and the form stays open.
                If Me.Rb_Default.Checked = True Then
                    Perc_Quadrant = "PercDefault"

                    ' EmptyGlobalVariables is called before the gRe fields are filled in, so the
                    ' values set on the following lines are the ones that last for this run.
                    ' ErrorProvider1.Clear removes any marker that an earlier click left on a text
                    ' box.
                    EmptyGlobalVariables()
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    ' The analysis and summary field names are stored before the check that they
                    ' differ. A click refused by that check still leaves both names in gReFirstFld
                    ' and gReSecFld.
                    gReFirstFld = Me.cboAnalysisField.SelectedItem.ToString()
                    gReSecFld = Me.Cbo_SummaryField.SelectedItem.ToString()
                    Try
                        ' gReMinVal ends up as the last checked group-by item, because each
                        ' checked item overwrites the one before it. With items Region, Branch and
                        ' Product, and only Region and Product checked, it becomes "Product". With
                        ' none checked it stays Nothing.
                        gReMinVal = Nothing
                        Dim i As Integer
                        For i = 0 To lstGrpSelFlds.Items.Count - 1
                            If Me.lstGrpSelFlds.GetItemChecked(i) = True Then
                                gReMinVal = Me.lstGrpSelFlds.Items(i).ToString()
                            End If
                        Next
                    Catch ex As Exception
                        gReMinVal = Nothing
                    End Try

                    ' If neither details nor summary is checked, gRePeriodType is not assigned
                    ' here. A sampling run overrides the radio buttons with "Summary", because
                    ' that test comes after them.
                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If

                    If Sampling_Status = True Then
                        gRePeriodType = "Summary"
                    End If

                    ' Under Option Compare Text this comparison ignores case, so "Amount" and
                    ' "AMOUNT" count as the same field and the run stops.
                    If Me.cboAnalysisField.SelectedItem.ToString = Me.Cbo_SummaryField.SelectedItem.ToString Then
                        MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Try
                        ' gRESelFld_ToDis is rebuilt on every click from the checked items of
                        ' Lst_SelInputFld, in list order. If nothing is checked, the code shows
                        ' the message, calls Me.Show and sets Excel's cursor back to the default
                        ' before leaving. Exit Sub still passes through the outer Finally.
                        gRESelFld_ToDis = New ArrayList
                        Dim i1 As Integer
                        For i1 = 0 To Me.Lst_SelInputFld.Items.Count - 1
                            If Me.Lst_SelInputFld.GetItemChecked(i1) = True Then
                                gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items(i1).ToString())
                            End If
                        Next
                        If gRESelFld_ToDis.Count = 0 Then
                            MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' This runs after this mode's checks, so the saved template row is removed only when
                        ' the run goes ahead.
                        If SavedTemplate_UpdateStatus = "True" Then
                            SavedTemplate_ModifiedStatus = "True"
                            Delete_SavedTemplate_SelectedRow()
                        End If
                    Catch ex As Exception
                    End Try

                    ' Under VB string rules an empty text box equals Nothing, so an empty
                    ' condition clears both values. Otherwise the typed text is kept twice: as
                    ' entered, for display, and with " WHERE " in front of it in gReActualcond.
                    ' The text Amount > 500 becomes " WHERE Amount > 500".
                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If

                    ' StartPrB is matched by the EndPrb calls at the end of this mode. One of them
                    ' is in the Catch, so a failure inside the next Try still reaches an EndPrb.
                    StartPrB()

                    ' The default mode always splits the data into ten groups of 10 percent. The
                    ' same text is stored in ParatoRule and in gReIncrVal.
                    ParatoRule = "10-10-10-10-10-10-10-10-10-10"

                    gReIncrVal = ParatoRule

                    Try
                        ' The audit copies are taken after EmptyAuditLogVariables has run. The
                        ' ALgRe values therefore hold the gRe values prepared above for this run,
                        ' including a Nothing condition when the box was empty.
                        EmptyAuditLogVariables()

                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ' gReMinVal1 is filled by the same loop as gReMinVal. It ends with the
                        ' same last checked group-by item, or Nothing when none is checked or the
                        ' list throws.
                        Try
                            gReMinVal1 = Nothing
                            Dim i As Integer
                            For i = 0 To lstGrpSelFlds.Items.Count - 1
                                If Me.lstGrpSelFlds.GetItemChecked(i) = True Then
                                    gReMinVal1 = Me.lstGrpSelFlds.Items(i).ToString()
                                End If
                            Next
                        Catch ex As Exception
                            gReMinVal1 = Nothing
                        End Try
                        ' The default mode and all three user-selection modes store this same
                        ' GFName text.
                        GFName = "Data Percentile Analysis Default"
                        ' In this mode, the data build, the trendline steps and the audit log all
                        ' run only when Svr_sCAAT_Active is False. When it is True, the code goes
                        ' straight to Me.Close.
                        If Svr_sCAAT_Active = False Then
                            PercentileAnalysisDefaultData()
                            ' The trendline is built now only when one is requested and
                            ' BG_TrendLine_Status is not "Yes". When it is "Yes", the branch
                            ' further down gathers the chart settings instead, and no trendline is
                            ' drawn on this click.
                            If TrendLineStatus = True And BG_TrendLine_Status <> "Yes" Then
                                processThread.Show("Extracting data...Please wait...")
                                ' Each known list text maps to the same text in Data_Pattern, so
                                ' the later branches compare against fixed casing whatever the
                                ' casing of the list item. An item outside these eleven leaves
                                ' Data_Pattern as an earlier run left it. No selection makes
                                ' ToString throw, which ends the mode in its Catch.
                                If cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-1" Then
                                    Data_Pattern = "Percentiles-1"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-2" Then
                                    Data_Pattern = "Percentiles-2"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-3" Then
                                    Data_Pattern = "Percentiles-3"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-4" Then
                                    Data_Pattern = "Percentiles-4"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-5" Then
                                    Data_Pattern = "Percentiles-5"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-6" Then
                                    Data_Pattern = "Percentiles-6"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-7" Then
                                    Data_Pattern = "Percentiles-7"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-8" Then
                                    Data_Pattern = "Percentiles-8"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-9" Then
                                    Data_Pattern = "Percentiles-9"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-10" Then
                                    Data_Pattern = "Percentiles-10"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-All" Then
                                    Data_Pattern = "Percentiles-All"
                                End If
                                ' A new result form is created only so that its grids can be
                                ' bound. It is not shown in this method.
                                Dim O_frmPercentileResult As New Frm_PercAnalysisResultData
                                StartPrB()
                                ' The count column name is built from the analysis field. For a
                                ' field named Amount, the filter reads the column [Count_Amount].
                                ' The other two modes that filter use the fixed name Count_PS.
                                Dim countPS As String = "Count_" & Me.cboAnalysisField.SelectedItem.ToString & ""
                                ' CInt runs even when the count filter is off. Empty or
                                ' non-numeric text throws here, and the Catch at the end of this
                                ' mode only calls EndPrb: nothing is shown, and the form is
                                ' neither closed nor audited. CInt rounds halves to even, so "2.5"
                                ' gives 2 and "3.5" gives 4.
                                Dim Trending_CondNumber As Integer = CInt(Me.txt_TrendCondtion.Text)
                                ' Only the branch that matches Data_Pattern runs. Each branch
                                ' copies its slot's first table and puts an empty DataSet in the
                                ' slot. It keeps only the rows whose count exceeds the threshold
                                ' when the count option is checked, then puts the result back as
                                ' the slot's only table.
                                If Data_Pattern = "Percentiles-1" Then
                                    O_frmPercentileResult.DataGridView1.DataSource = Nothing
                                    ' Copy returns a table that belongs to no DataSet. Without the
                                    ' count filter, this copy is the table added back below.
                                    ' Adding the original instead would throw, because a DataTable
                                    ' can belong to only one DataSet and the original still
                                    ' belongs to the DataSet being replaced.
                                    Dim B_P1_cDs As DataTable = P1_cDs.Tables(0).Copy
                                    P1_cDs = New DataSet()
                                    Dim B_P1_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            ' Select keeps rows whose count is strictly greater
                                            ' than the threshold: with a threshold of 3 and counts
                                            ' 1, 3, 4 and 7, only the rows with 4 and 7 remain.
                                            ' CopyToDataTable throws when no row matches, and
                                            ' Select throws when the count column is missing. Both
                                            ' cases show the condition message and leave the
                                            ' method.
                                            B_P1_Data = B_P1_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P1_Data = B_P1_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        ' Excel's settings are restored before Exit Sub, and the
                                        ' outer Finally sets them to True again as well. By this
                                        ' point P1_cDs has already been replaced by an empty
                                        ' DataSet, and it stays empty.
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    ' The table added here belongs to no DataSet on either path,
                                    ' because CopyToDataTable also returns a new table, so
                                    ' Tables.Add accepts it.
                                    P1_cDs.Tables.Add(B_P1_Data)
                                    ' The grid is bound to the table's DefaultView. Sorting or
                                    ' filtering through the grid changes the view, not the order
                                    ' of the rows stored in the table.
                                    O_frmPercentileResult.DataGridView1.DataSource = P1_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        ' Ds_Export ends up referring to the same table object
                                        ' held in P1_cDs, not to a copy. Rows changed through one
                                        ' are seen through the other.
                                        Ds_Export = P1_cDs.Tables(0)
                                        ' This form is hidden before the export form runs its
                                        ' trendline calls. The failure messages shown after this
                                        ' point therefore appear while the form is hidden.
                                        hide()

                                        ' The trimmed variance condition is held in
                                        ' TrendLine_Variance only while the export form's calls
                                        ' run. TL_Variance passes the variance checkbox to them as
                                        ' "True" or "False" text. Only the default mode sets these
                                        ' two values.
                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        ' The export form is never shown. Its four calls run in a
                                        ' fixed order, with Chk_SelectAll checked between the load
                                        ' call and TrendLine_SelectAll, and TL_ExtractValue is
                                        ' read right after the last one.
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

                                        Try
                                            ' When TL_ExtractValue holds "Empty", the user is told
                                            ' there are no records and the method leaves. The
                                            ' trendline is not added, the audit log is not written
                                            ' and the form is not closed.
                                            If TL_ExtractValue = "Empty" Then
                                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                                Exit Sub
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' This line is reached only when records were found.
                                        ' Clearing the variance text here keeps it from carrying
                                        ' past this sequence of export calls.
                                        TrendLine_Variance = Nothing
                                    Catch ex As Exception

                                    End Try
                                ElseIf Data_Pattern = "Percentiles-2" Then
                                    ' The second slot repeats the steps of the first with P2_cDs
                                    ' and DataGridView2. A threshold of 0 keeps every row whose
                                    ' count is 1 or more.
                                    O_frmPercentileResult.DataGridView2.DataSource = Nothing
                                    Dim B_P2_cDs As DataTable = P2_cDs.Tables(0).Copy
                                    P2_cDs = New DataSet()
                                    Dim B_P2_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            B_P2_Data = B_P2_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P2_Data = B_P2_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P2_cDs.Tables.Add(B_P2_Data)
                                    O_frmPercentileResult.DataGridView2.DataSource = P2_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P2_cDs.Tables(0)
                                        hide()

                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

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
                                ElseIf Data_Pattern = "Percentiles-3" Then
                                    ' The third slot works on P3_cDs and DataGridView3. With a
                                    ' threshold of 5, rows counting 5 are dropped and rows
                                    ' counting 6 are kept, since the test is strictly greater.
                                    O_frmPercentileResult.DataGridView3.DataSource = Nothing
                                    Dim B_P3_cDs As DataTable = P3_cDs.Tables(0).Copy
                                    P3_cDs = New DataSet()
                                    Dim B_P3_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            B_P3_Data = B_P3_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P3_Data = B_P3_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P3_cDs.Tables.Add(B_P3_Data)
                                    O_frmPercentileResult.DataGridView3.DataSource = P3_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P3_cDs.Tables(0)
                                        hide()

                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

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
                                ElseIf Data_Pattern = "Percentiles-4" Then
                                    ' The fourth slot works on P4_cDs and DataGridView4. If the
                                    ' copied table is empty and the count filter is on,
                                    ' CopyToDataTable throws, so the user sees the condition
                                    ' message rather than the no-records message.
                                    O_frmPercentileResult.DataGridView4.DataSource = Nothing
                                    Dim B_P4_cDs As DataTable = P4_cDs.Tables(0).Copy
                                    P4_cDs = New DataSet()
                                    Dim B_P4_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            B_P4_Data = B_P4_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P4_Data = B_P4_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P4_cDs.Tables.Add(B_P4_Data)
                                    O_frmPercentileResult.DataGridView4.DataSource = P4_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P4_cDs.Tables(0)
                                        hide()

                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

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
                                ElseIf Data_Pattern = "Percentiles-5" Then
                                    ' The fifth slot works on P5_cDs and DataGridView5. A
                                    ' threshold of -1 keeps every row whose count is 0 or more.
                                    O_frmPercentileResult.DataGridView5.DataSource = Nothing
                                    Dim B_P5_cDs As DataTable = P5_cDs.Tables(0).Copy
                                    P5_cDs = New DataSet()
                                    Dim B_P5_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            B_P5_Data = B_P5_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P5_Data = B_P5_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P5_cDs.Tables.Add(B_P5_Data)
                                    O_frmPercentileResult.DataGridView5.DataSource = P5_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P5_cDs.Tables(0)
                                        hide()

                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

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
                                ElseIf Data_Pattern = "Percentiles-6" Then
                                    ' The sixth slot works on P6_cDs and DataGridView6. With the
                                    ' count option off, the whole copied table is kept, including
                                    ' rows with a count of zero.
                                    O_frmPercentileResult.DataGridView6.DataSource = Nothing
                                    Dim B_P6_cDs As DataTable = P6_cDs.Tables(0).Copy
                                    P6_cDs = New DataSet()
                                    Dim B_P6_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            B_P6_Data = B_P6_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P6_Data = B_P6_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P6_cDs.Tables.Add(B_P6_Data)
                                    O_frmPercentileResult.DataGridView6.DataSource = P6_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P6_cDs.Tables(0)
                                        hide()

                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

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
                                ElseIf Data_Pattern = "Percentiles-7" Then
                                    ' The seventh slot works on P7_cDs and DataGridView7.
                                    ' Threshold text "2.5" becomes 2 through CInt, so rows
                                    ' counting 3 or more are kept.
                                    O_frmPercentileResult.DataGridView7.DataSource = Nothing
                                    Dim B_P7_cDs As DataTable = P7_cDs.Tables(0).Copy
                                    P7_cDs = New DataSet()
                                    Dim B_P7_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            B_P7_Data = B_P7_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P7_Data = B_P7_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P7_cDs.Tables.Add(B_P7_Data)
                                    O_frmPercentileResult.DataGridView7.DataSource = P7_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P7_cDs.Tables(0)
                                        hide()

                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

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
                                ElseIf Data_Pattern = "Percentiles-8" Then
                                    ' The eighth slot works on P8_cDs and DataGridView8. The
                                    ' filter text reads "[Count_Amount]  > 4" for a field named
                                    ' Amount and a threshold of 4. The doubled space does not
                                    ' affect Select.
                                    O_frmPercentileResult.DataGridView8.DataSource = Nothing
                                    Dim B_P8_cDs As DataTable = P8_cDs.Tables(0).Copy
                                    P8_cDs = New DataSet()
                                    Dim B_P8_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            B_P8_Data = B_P8_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P8_Data = B_P8_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P8_cDs.Tables.Add(B_P8_Data)
                                    O_frmPercentileResult.DataGridView8.DataSource = P8_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P8_cDs.Tables(0)
                                        hide()

                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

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
                                ElseIf Data_Pattern = "Percentiles-9" Then
                                    ' The ninth slot works on P9_cDs and DataGridView9, with the
                                    ' same copy, filter and re-add steps as the slots before it.
                                    O_frmPercentileResult.DataGridView9.DataSource = Nothing
                                    Dim B_P9_cDs As DataTable = P9_cDs.Tables(0).Copy
                                    P9_cDs = New DataSet()
                                    Dim B_P9_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            B_P9_Data = B_P9_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P9_Data = B_P9_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P9_cDs.Tables.Add(B_P9_Data)
                                    O_frmPercentileResult.DataGridView9.DataSource = P9_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P9_cDs.Tables(0)
                                        hide()

                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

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
                                ElseIf Data_Pattern = "Percentiles-10" Then
                                    ' The tenth slot works on P10_cDs and DataGridView10. It is
                                    ' the last numbered slot prepared at the top of the method.
                                    O_frmPercentileResult.DataGridView10.DataSource = Nothing
                                    Dim B_P10_cDs As DataTable = P10_cDs.Tables(0).Copy
                                    P10_cDs = New DataSet()
                                    Dim B_P10_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            B_P10_Data = B_P10_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P10_Data = B_P10_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P10_cDs.Tables.Add(B_P10_Data)
                                    O_frmPercentileResult.DataGridView10.DataSource = P10_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P10_cDs.Tables(0)
                                        hide()

                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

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
                                ElseIf Data_Pattern = "Percentiles-All" Then
                                    ' Percentiles-All works on cDs and DataGridView11 instead of a
                                    ' numbered slot. Replacing cDs here changes what the
                                    ' AddToAuditLog call further down counts: with a threshold of
                                    ' 3 and a table of 50 rows of which 12 count above 3, the
                                    ' audit receives 12.
                                    O_frmPercentileResult.DataGridView11.DataSource = Nothing
                                    Dim B_P11_cDs As DataTable = cDs.Tables(0).Copy
                                    cDs = New DataSet()
                                    Dim B_P11_Data As DataTable
                                    Try
                                        If Me.Chk_Count_Occurrence.Checked = True Then
                                            B_P11_Data = B_P11_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                        Else
                                            B_P11_Data = B_P11_cDs
                                        End If

                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    cDs.Tables.Add(B_P11_Data)
                                    O_frmPercentileResult.DataGridView11.DataSource = cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = cDs.Tables(0)
                                        hide()

                                        TrendLine_Variance = Trim(Me.txt_Resultcondition.Text)
                                        If Me.Chk_Variances.Checked = True Then
                                            TL_Variance = "True"
                                        Else
                                            TL_Variance = "False"
                                        End If
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()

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

                                ' EndPrb ends the progress started by the second StartPrB before
                                ' the processThread message about adding the trendline is shown.
                                EndPrb()
                                processThread.Show("Adding Trendline...Please wait...")
                                Try
                                    ' In this mode a chart shown on a form is drawn from
                                    ' DrillDataSet.Tables(0), while the other two modes pass
                                    ' Ds_Export. Any error while adding the trendline is
                                    ' swallowed, and the run goes on to AdditionalOptions.
                                    If Rb_DisplayForm.Checked = True Then
                                        addTrendlineNewlogic(DrillDataSet.Tables(0))
                                    Else

                                        AddTrendLine()
                                    End If

                                Catch ex As Exception

                                End Try
                                ' AdditionalOptions runs in both branches, so the chart option
                                ' makes no difference at this step.
                                If rb_Chart.Checked = True Then
                                    AdditionalOptions()
                                Else
                                    AdditionalOptions()
                                End If


                                EndPrb()
                            End If

                            ' When BG_TrendLine_Status is "Yes", no trendline is built on this
                            ' click. The chart choices are read into local text values, and the
                            ' chosen result tab name is stored in BG_TrendLine_ResultTabNAme. The
                            ' audit log is not written on this path.
                            If BG_TrendLine_Status = "Yes" Then
                                Dim BG_TemplatePath As String = Nothing
                                BG_TemplatePath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\Templates\"
                                Dim BG_Result As String = Nothing
                                Dim BG_SummaryFields As String = Nothing
                                Dim BG_TrendLine_Type As String = Nothing
                                Dim BG_PriSortOrder As String = Nothing
                                Dim BG_SecSortOrder As String = Nothing
                                Dim BG_TrendLine_NewLocation As String = Nothing
                                Dim BG_TrendLine_NewSheet As String = Nothing
                                Dim BG_TrendLine_BelowData As String = Nothing
                                Dim BG_TrendLine_Condition As String = Nothing
                                Dim BG_TrendLine_Variance_Condition As String = Nothing
                                Try
                                    BG_Result = "Details"

                                    ' The sparkline branch records a line, column or win-loss
                                    ' style. The chart branch turns the Boolean placement flags
                                    ' set near the top of the method into text.
                                    If rb_SparkLine.Checked = True Then
                                        BG_TrendLine_Type = "SparkLine"
                                        If rb_Lines.Checked = True Then
                                            BG_TrendLine_NewLocation = "Line"
                                        ElseIf rb_Column.Checked = True Then
                                            BG_TrendLine_NewLocation = "Column"
                                        ElseIf rb_winLoss.Checked = True Then
                                            BG_TrendLine_NewLocation = "Winloss"
                                        End If

                                    ElseIf rb_Chart.Checked = True Then
                                        BG_TrendLine_Type = "Chart"
                                        BG_TrendLine_NewSheet = TrendChartNewsheet.ToString
                                        BG_TrendLine_BelowData = TrendChartPositionBelow.ToString

                                    End If

                                    ' Only the primary sort order comes from the form. The
                                    ' secondary order is always "Desc", and each condition text is
                                    ' taken only when its checkbox is ticked.
                                    If rb_PriAscending.Checked = True Then
                                        BG_PriSortOrder = "Asc"
                                    ElseIf rb_PriDescending.Checked = True Then
                                        BG_PriSortOrder = "Desc"
                                    End If
                                    BG_SecSortOrder = "Desc"
                                    If Chk_Count_Occurrence.Checked = True Then
                                        BG_TrendLine_Condition = txt_TrendCondtion.Text
                                    End If
                                    If Chk_Variances.Checked = True Then
                                        BG_TrendLine_Variance_Condition = txt_Resultcondition.Text
                                    End If
                                Catch ex As Exception

                                End Try
                                Try
                                    ' If the trendline list has no selection, ToString throws and
                                    ' the Catch leaves BG_TrendLine_ResultTabNAme as it was.
                                    BG_TrendLine_ResultTabNAme = cbo_TrendLineValue.SelectedItem.ToString
                                Catch ex As Exception

                                End Try

                            Else
                                ' The count comes from cDs.Tables(0). If cDs holds no table, this
                                ' read throws, the Catch below calls EndPrb, and Me.Close is
                                ' skipped, so the form is not closed.
                                If Not Svr_sCAAT_Active Then
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                End If
                            End If
                        End If

                        ' Closing the form is the last step of a successful run in this mode. It
                        ' is reached whether or not Svr_sCAAT_Active is set.
                        Me.Close()
                    Catch ex As Exception
                        ' An exception anywhere in the run above ends up here without any message.
                        ' EndPrb is then called again after the Try.
                        EndPrb()
                    End Try
                    EndPrb()
                ElseIf Rb_UserSelection.Checked = True Then
                    If Rb_NoofGroup.Checked = True Then
                        ' This mode prepares the run the same way as the default mode. The
                        ' difference is that the group split comes from the number typed into
                        ' Txt_No_Groups instead of the fixed ten groups.
                        Perc_Quadrant = "PercNoOfGroups"
                        EmptyGlobalVariables()
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                        ' Clearing ErrorProvider1 here removes the marker that an earlier refused
                        ' group count left on Txt_No_Groups.
                        ErrorProvider1.Clear()
                        gReFirstFld = Me.cboAnalysisField.SelectedItem.ToString()
                        gReSecFld = Me.Cbo_SummaryField.SelectedItem.ToString()
                        Try
                            gReMinVal = Nothing
                            Dim i As Integer
                            For i = 0 To lstGrpSelFlds.Items.Count - 1
                                If Me.lstGrpSelFlds.GetItemChecked(i) = True Then
                                    gReMinVal = Me.lstGrpSelFlds.Items(i).ToString()
                                End If
                            Next
                        Catch ex As Exception
                            gReMinVal = Nothing
                        End Try

                        If Rb_Details.Checked = True Then
                            gRePeriodType = "Details"
                        ElseIf Rb_Summary.Checked = True Then
                            gRePeriodType = "Summary"
                        End If

                        If Sampling_Status = True Then
                            gRePeriodType = "Summary"
                        End If

                        ' As in every mode, this same-field check comes after the gRe variables
                        ' have been written. A refused click therefore leaves the new field names
                        ' in place.
                        If Me.cboAnalysisField.SelectedItem.ToString = Me.Cbo_SummaryField.SelectedItem.ToString Then
                            MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        Try
                            gRESelFld_ToDis = New ArrayList
                            Dim i1 As Integer
                            For i1 = 0 To Me.Lst_SelInputFld.Items.Count - 1
                                If Me.Lst_SelInputFld.GetItemChecked(i1) = True Then
                                    gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items(i1).ToString())
                                End If
                            Next
                            If gRESelFld_ToDis.Count = 0 Then
                                MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Me.Show()
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' This runs after this mode's checks, so the saved template row is removed only when
                            ' the run goes ahead.
                            If SavedTemplate_UpdateStatus = "True" Then
                                SavedTemplate_ModifiedStatus = "True"
                                Delete_SavedTemplate_SelectedRow()
                            End If
                        Catch ex As Exception
                        End Try

                        If txtCondition.Text = Nothing Then
                            gReCondtoDisp = Nothing
                            gReActualcond = Nothing
                        ElseIf txtCondition.Text <> Nothing Then
                            gReCondtoDisp = txtCondition.Text
                            gReActualcond = " WHERE " & txtCondition.Text
                        End If

                        ' The progress indicator starts before the group count is checked. The
                        ' branch for an invalid count calls EndPrb itself before it leaves.
                        StartPrB()
                        Try
                            ' Only the exact texts "1" to "10" match. Any other text, such as an
                            ' empty box, marks the box and stops the run. Every preset sums to
                            ' 100, with any leftover placed in the last group.
                            If Me.Txt_No_Groups.Text = "1" Then
                                ' Perc_TotalTabs holds the group count as text, from "1" to "10".
                                ' A single group takes the whole 100.
                                Perc_TotalTabs = "1"

                                ParatoRule = "100"
                                gReIncrVal = ParatoRule
                            ElseIf Txt_No_Groups.Text = "2" Then
                                Perc_TotalTabs = "2"
                                ParatoRule = "50-50"
                                gReIncrVal = ParatoRule
                            ElseIf Txt_No_Groups.Text = "3" Then
                                Perc_TotalTabs = "3"
                                ' Three groups: 33 x 3 = 99, so the last group takes 34.
                                ParatoRule = "33-33-34"
                                gReIncrVal = ParatoRule
                            ElseIf Txt_No_Groups.Text = "4" Then
                                Perc_TotalTabs = "4"
                                ParatoRule = "25-25-25-25"
                                gReIncrVal = ParatoRule
                            ElseIf Txt_No_Groups.Text = "5" Then
                                Perc_TotalTabs = "5"
                                ParatoRule = "20-20-20-20-20"
                                gReIncrVal = ParatoRule
                            ElseIf Txt_No_Groups.Text = "6" Then
                                Perc_TotalTabs = "6"
                                ' Six groups: 16 x 6 = 96, so the last group takes the 4 left over
                                ' and reads 20.
                                ParatoRule = "16-16-16-16-16-20"
                                gReIncrVal = ParatoRule
                            ElseIf Txt_No_Groups.Text = "7" Then
                                Perc_TotalTabs = "7"
                                ' Seven groups: 14 x 7 = 98, so the last group reads 16.
                                ParatoRule = "14-14-14-14-14-14-16"
                                gReIncrVal = ParatoRule

                            ElseIf Txt_No_Groups.Text = "8" Then
                                Perc_TotalTabs = "8"
                                ' Eight groups: 12 x 8 = 96, so the last group reads 16.
                                ParatoRule = "12-12-12-12-12-12-12-16"
                                gReIncrVal = ParatoRule
                            ElseIf Txt_No_Groups.Text = "9" Then
                                Perc_TotalTabs = "9"
                                ' Nine groups: 11 x 9 = 99, so the last group reads 12.
                                ParatoRule = "11-11-11-11-11-11-11-11-12"
                                gReIncrVal = ParatoRule
                            ElseIf Txt_No_Groups.Text = "10" Then
                                Perc_TotalTabs = "10"
                                ParatoRule = "10-10-10-10-10-10-10-10-10-10"
                                gReIncrVal = ParatoRule
                            Else
                                EndPrb()
                                ' The marker stays on Txt_No_Groups until a later click that
                                ' reaches this mode's setup clears ErrorProvider1.
                                Me.ErrorProvider1.SetError(Me.Txt_No_Groups, "Please enter the number of groups")
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            EmptyAuditLogVariables()

                            ' The audit copies are taken after the group split is chosen, so
                            ' ALgReIncrVal holds this mode's rule, for example "25-25-25-25" for
                            ' four groups.
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            Try
                                gReMinVal1 = Nothing
                                Dim i As Integer
                                For i = 0 To lstGrpSelFlds.Items.Count - 1
                                    If Me.lstGrpSelFlds.GetItemChecked(i) = True Then
                                        gReMinVal1 = Me.lstGrpSelFlds.Items(i).ToString()
                                    End If
                                Next
                            Catch ex As Exception
                                gReMinVal1 = Nothing
                            End Try
                            GFName = "Data Percentile Analysis Default"
                            ' Here only the data build depends on Svr_sCAAT_Active. The trendline
                            ' block and the audit log below run either way. When the build is
                            ' skipped, the numbered slots may still be the empty DataSets created
                            ' at the top, and reading Tables(0) from one of them throws, which
                            ' ends the run in the Catch with EndPrb.
                            If Svr_sCAAT_Active = False Then
                                PercentileAnalysisDefaultData()
                            End If

                            ' This mode does not test BG_TrendLine_Status, so a requested
                            ' trendline is always built in the foreground.
                            If TrendLineStatus = True Then
                                ' The list text maps to Data_Pattern in the same way as in the
                                ' default mode. An unknown item leaves the earlier value in place.
                                If cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-1" Then
                                    Data_Pattern = "Percentiles-1"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-2" Then
                                    Data_Pattern = "Percentiles-2"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-3" Then
                                    Data_Pattern = "Percentiles-3"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-4" Then
                                    Data_Pattern = "Percentiles-4"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-5" Then
                                    Data_Pattern = "Percentiles-5"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-6" Then
                                    Data_Pattern = "Percentiles-6"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-7" Then
                                    Data_Pattern = "Percentiles-7"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-8" Then
                                    Data_Pattern = "Percentiles-8"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-9" Then
                                    Data_Pattern = "Percentiles-9"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-10" Then
                                    Data_Pattern = "Percentiles-10"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-All" Then
                                    Data_Pattern = "Percentiles-All"
                                End If
                                Dim O_frmPercentileResult As New Frm_PercAnalysisResultData
                                StartPrB()
                                ' The count column is always Count_PS here, whatever the analysis
                                ' field. The filter is applied without checking
                                ' Chk_Count_Occurrence.
                                Dim countPS As String = "Count_PS"
                                ' As in the default mode, a non-numeric threshold throws here and
                                ' the Catch only calls EndPrb. Nothing is shown to the user.
                                Dim Trending_CondNumber As Integer = CInt(Me.txt_TrendCondtion.Text)
                                If Data_Pattern = "Percentiles-1" Then
                                    O_frmPercentileResult.DataGridView1.DataSource = Nothing
                                    Dim B_P1_cDs As DataTable = P1_cDs.Tables(0).Copy
                                    P1_cDs = New DataSet()
                                    Dim B_P1_Data As DataTable
                                    Try
                                        ' The count filter always runs in this mode. With a
                                        ' threshold of 2 and counts 2 and 5, only the row with 5
                                        ' remains. If no row passes, the condition message is
                                        ' shown.
                                        B_P1_Data = B_P1_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P1_cDs.Tables.Add(B_P1_Data)
                                    O_frmPercentileResult.DataGridView1.DataSource = P1_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P1_cDs.Tables(0)
                                        hide()
                                        ' This mode sets no variance values and does not check
                                        ' TL_ExtractValue, so the trendline step goes ahead
                                        ' whatever the export calls found.
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try
                                ElseIf Data_Pattern = "Percentiles-2" Then
                                    O_frmPercentileResult.DataGridView2.DataSource = Nothing
                                    Dim B_P2_cDs As DataTable = P2_cDs.Tables(0).Copy
                                    P2_cDs = New DataSet()
                                    Dim B_P2_Data As DataTable
                                    Try
                                        ' The second slot in this mode filters P2_cDs on Count_PS
                                        ' and binds DataGridView2. A threshold of 0 keeps rows
                                        ' counting 1 or more.
                                        B_P2_Data = B_P2_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P2_cDs.Tables.Add(B_P2_Data)
                                    O_frmPercentileResult.DataGridView2.DataSource = P2_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P2_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try
                                ElseIf Data_Pattern = "Percentiles-3" Then
                                    O_frmPercentileResult.DataGridView3.DataSource = Nothing
                                    Dim B_P3_cDs As DataTable = P3_cDs.Tables(0).Copy
                                    P3_cDs = New DataSet()
                                    Dim B_P3_Data As DataTable
                                    Try
                                        ' The third slot filters P3_cDs. A missing Count_PS column
                                        ' makes Select throw, which shows the condition message.
                                        B_P3_Data = B_P3_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try

                                    P3_cDs.Tables.Add(B_P3_Data)
                                    O_frmPercentileResult.DataGridView3.DataSource = P3_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P3_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-4" Then
                                    O_frmPercentileResult.DataGridView4.DataSource = Nothing
                                    Dim B_P4_cDs As DataTable = P4_cDs.Tables(0).Copy
                                    P4_cDs = New DataSet()
                                    Dim B_P4_Data As DataTable
                                    Try
                                        ' The fourth slot filters P4_cDs and binds DataGridView4.
                                        ' A threshold of 10 with counts 9, 10 and 11 keeps only
                                        ' the row counting 11.
                                        B_P4_Data = B_P4_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P4_cDs.Tables.Add(B_P4_Data)
                                    O_frmPercentileResult.DataGridView4.DataSource = P4_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P4_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-5" Then
                                    O_frmPercentileResult.DataGridView5.DataSource = Nothing
                                    Dim B_P5_cDs As DataTable = P5_cDs.Tables(0).Copy
                                    P5_cDs = New DataSet()
                                    Dim B_P5_Data As DataTable
                                    Try
                                        ' The fifth slot filters P5_cDs and binds DataGridView5.
                                        B_P5_Data = B_P5_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P5_cDs.Tables.Add(B_P5_Data)
                                    O_frmPercentileResult.DataGridView5.DataSource = P5_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P5_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-6" Then
                                    O_frmPercentileResult.DataGridView6.DataSource = Nothing
                                    Dim B_P6_cDs As DataTable = P6_cDs.Tables(0).Copy
                                    P6_cDs = New DataSet()
                                    Dim B_P6_Data As DataTable
                                    Try
                                        ' The sixth slot filters P6_cDs and binds DataGridView6.
                                        ' An empty copied table always ends in the condition
                                        ' message here, since the filter cannot be switched off.
                                        B_P6_Data = B_P6_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P6_cDs.Tables.Add(B_P6_Data)
                                    O_frmPercentileResult.DataGridView6.DataSource = P6_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P6_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-7" Then
                                    O_frmPercentileResult.DataGridView7.DataSource = Nothing
                                    Dim B_P7_cDs As DataTable = P7_cDs.Tables(0).Copy
                                    P7_cDs = New DataSet()
                                    Dim B_P7_Data As DataTable
                                    Try
                                        ' The seventh slot filters P7_cDs and binds DataGridView7.
                                        B_P7_Data = B_P7_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try

                                    P7_cDs.Tables.Add(B_P7_Data)
                                    O_frmPercentileResult.DataGridView7.DataSource = P7_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P7_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-8" Then
                                    O_frmPercentileResult.DataGridView8.DataSource = Nothing
                                    Dim B_P8_cDs As DataTable = P8_cDs.Tables(0).Copy
                                    P8_cDs = New DataSet()
                                    Dim B_P8_Data As DataTable
                                    Try
                                        ' The eighth slot filters P8_cDs and binds DataGridView8.
                                        B_P8_Data = B_P8_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P8_cDs.Tables.Add(B_P8_Data)
                                    O_frmPercentileResult.DataGridView8.DataSource = P8_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P8_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-9" Then
                                    O_frmPercentileResult.DataGridView9.DataSource = Nothing
                                    Dim B_P9_cDs As DataTable = P9_cDs.Tables(0).Copy
                                    P9_cDs = New DataSet()
                                    Dim B_P9_Data As DataTable
                                    Try
                                        ' The ninth slot filters P9_cDs and binds DataGridView9.
                                        B_P9_Data = B_P9_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P9_cDs.Tables.Add(B_P9_Data)
                                    O_frmPercentileResult.DataGridView9.DataSource = P9_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P9_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-10" Then
                                    O_frmPercentileResult.DataGridView10.DataSource = Nothing
                                    Dim B_P10_cDs As DataTable = P10_cDs.Tables(0).Copy
                                    P10_cDs = New DataSet()
                                    Dim B_P10_Data As DataTable
                                    Try
                                        ' The tenth slot filters P10_cDs and binds DataGridView10.
                                        B_P10_Data = B_P10_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try

                                    P10_cDs.Tables.Add(B_P10_Data)
                                    O_frmPercentileResult.DataGridView10.DataSource = P10_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P10_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-All" Then
                                    O_frmPercentileResult.DataGridView11.DataSource = Nothing
                                    Dim B_P11_cDs As DataTable = cDs.Tables(0).Copy
                                    cDs = New DataSet()
                                    Dim B_P11_Data As DataTable
                                    Try
                                        ' Percentiles-All filters cDs itself. The audit call below
                                        ' then counts only the rows kept by the threshold.
                                        B_P11_Data = B_P11_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    cDs.Tables.Add(B_P11_Data)
                                    O_frmPercentileResult.DataGridView11.DataSource = cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                End If
                                Try
                                    ' A chart shown on a form is drawn here from Ds_Export, the
                                    ' filtered table chosen above, not from DrillDataSet. Errors
                                    ' while adding the trendline are swallowed.
                                    If Rb_DisplayForm.Checked = True Then
                                        addTrendlineNewlogic(Ds_Export)
                                    Else

                                        AddTrendLine()
                                    End If

                                Catch ex As Exception

                                End Try
                                EndPrb()
                            End If
                            ' The audit runs whether or not a trendline was requested. After
                            ' Percentiles-All it counts the filtered rows of cDs; otherwise it
                            ' counts whatever cDs holds after the data build.
                            If Not Svr_sCAAT_Active Then
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                            End If

                            ' The form closes only when every step since StartPrB finished without
                            ' an uncaught error. Otherwise the Catch below runs instead.
                            Me.Close()
                        Catch ex As Exception
                            EndPrb()
                        End Try
                        EndPrb()
                    ElseIf Rb_IncPerc.Checked = True Then
                        ' Perc_Quadrant is set before the step is checked, so a refused step still
                        ' leaves it as PercIncPerc.
                        Perc_Quadrant = "PercIncPerc"
                        ' Val reads the leading number of the text and returns 0 when there is
                        ' none, and the string "10" is converted to a number for this comparison.
                        ' An empty box, "abc" or "9" is refused. "10" passes, and so does "12abc",
                        ' read as 12. The box is cleared and marked before any shared variable is
                        ' touched.
                        If Val(Me.Txt_IncPerc.Text) < "10" Then
                            Me.Txt_IncPerc.Text = ""
                            Me.ErrorProvider1.SetError(Me.Txt_IncPerc, "Please enter value greater then 10")
                            Exit Sub
                        End If
                        EmptyGlobalVariables()
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                        ErrorProvider1.Clear()
                        gReFirstFld = Me.cboAnalysisField.SelectedItem.ToString()
                        gReSecFld = Me.Cbo_SummaryField.SelectedItem.ToString()
                        Try
                            gReMinVal = Nothing
                            Dim i As Integer
                            For i = 0 To lstGrpSelFlds.Items.Count - 1
                                If Me.lstGrpSelFlds.GetItemChecked(i) = True Then
                                    gReMinVal = Me.lstGrpSelFlds.Items(i).ToString()
                                End If
                            Next
                        Catch ex As Exception
                            gReMinVal = Nothing
                        End Try

                        If Rb_Details.Checked = True Then
                            gRePeriodType = "Details"
                        ElseIf Rb_Summary.Checked = True Then
                            gRePeriodType = "Summary"
                        End If

                        If Sampling_Status = True Then
                            gRePeriodType = "Summary"
                        End If

                        If Me.cboAnalysisField.SelectedItem.ToString = Me.Cbo_SummaryField.SelectedItem.ToString Then
                            MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        Try
                            gRESelFld_ToDis = New ArrayList
                            Dim i1 As Integer
                            For i1 = 0 To Me.Lst_SelInputFld.Items.Count - 1
                                If Me.Lst_SelInputFld.GetItemChecked(i1) = True Then
                                    gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items(i1).ToString())
                                End If
                            Next
                            If gRESelFld_ToDis.Count = 0 Then
                                MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Me.Show()
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' This runs after this mode's checks, so the saved template row is removed only when
                            ' the run goes ahead.
                            If SavedTemplate_UpdateStatus = "True" Then
                                SavedTemplate_ModifiedStatus = "True"
                                Delete_SavedTemplate_SelectedRow()
                            End If
                        Catch ex As Exception
                        End Try

                        If txtCondition.Text = Nothing Then
                            gReCondtoDisp = Nothing
                            gReActualcond = Nothing
                        ElseIf txtCondition.Text <> Nothing Then
                            gReCondtoDisp = txtCondition.Text
                            gReActualcond = " WHERE " & txtCondition.Text
                        End If

                        ' The progress indicator starts here. A failure in the band selection
                        ' below is swallowed by its own Catch and leaves ParatoRule as it was
                        ' before this click.
                        StartPrB()
                        Try
                            ' RoundVal is declared as text and receives the number returned by
                            ' Val, so "12.5" becomes the text 12.5. Dividing 100 by it converts it
                            ' back to a Double. A zero step cannot reach this point, because
                            ' anything under 10 was refused above.
                            Dim RoundVal As String = Nothing
                            Dim BGVal As Double = Nothing
                            RoundVal = Val(Me.Txt_IncPerc.Text)

                            BGVal = 100 / RoundVal
                            ' BGVal is the number of groups as a fraction, and each band rounds it
                            ' to the nearest whole count: a step of 80 gives 1.25, so a single
                            ' group of "100". The string literals are converted to numbers for
                            ' these comparisons. Steps under 10 are refused, so BGVal never
                            ' exceeds 10, and every accepted step falls into exactly one band. A
                            ' step above 100 also lands here.
                            If BGVal = "1" Or BGVal < "1.5" Then
                                Perc_TotalTabs = "1"

                                ParatoRule = "100"
                                gReIncrVal = ParatoRule
                            ElseIf BGVal >= "1.5" And BGVal < "2.5" Then
                                Perc_TotalTabs = "2"
                                ' In every band from two to nine groups the remainder stays above
                                ' zero. The largest step in a band of k groups is 100 / (k - 0.5),
                                ' which leaves at least 50 / (k - 0.5). For three groups that
                                ' minimum is 20, reached at a step of 40.
                                Dim calp As Double = RoundVal * 1
                                Dim calFinalVal As Double = 100 - calp
                                ' The full steps are written as the number read from the box, and
                                ' the remainder is the computed Double. A step of 45 gives 100 /
                                ' 45 = 2.22, so two groups: 100 - 45 = 55 and the rule reads
                                ' "45-55".
                                ParatoRule = RoundVal & "-" & calFinalVal & ""
                                ' Perc_IncPercentage keeps the step as a number and
                                ' Perc_IncFinalVal keeps the remainder, 55 for a step of 45. The
                                ' bands from two to nine groups set both.
                                Perc_IncPercentage = Val(Me.Txt_IncPerc.Text)
                                Perc_IncFinalVal = calFinalVal
                                gReIncrVal = ParatoRule
                            ElseIf BGVal >= "2.5" And BGVal < "3.5" Then
                                ' Three groups cover steps above 28.57 up to 40. A step of 30
                                ' gives 100 / 30 = 3.33 and the rule "30-30-40". A step of 40
                                ' gives exactly 2.5 and the rule "40-40-20".
                                Perc_TotalTabs = "3"
                                Dim calp As Double = RoundVal * 2
                                Dim calFinalVal As Double = 100 - calp
                                ParatoRule = RoundVal & "-" & RoundVal & "-" & calFinalVal & ""
                                Perc_IncPercentage = Val(Me.Txt_IncPerc.Text)
                                Perc_IncFinalVal = calFinalVal
                                gReIncrVal = ParatoRule
                            ElseIf BGVal >= "3.5" And BGVal < "4.5" Then
                                ' Four groups: a step of 25 gives exactly 4 and "25-25-25-25". A
                                ' step of 28 gives 3.57 and "28-28-28-16", since 100 - 84 = 16.
                                Perc_TotalTabs = "4"
                                Dim calp As Double = RoundVal * 3
                                Dim calFinalVal As Double = 100 - calp
                                ParatoRule = RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & calFinalVal
                                Perc_IncPercentage = Val(Me.Txt_IncPerc.Text)
                                Perc_IncFinalVal = calFinalVal
                                Perc_IncPercentage = Val(Me.Txt_IncPerc.Text)
                                Perc_IncFinalVal = calFinalVal
                                gReIncrVal = ParatoRule
                            ElseIf BGVal >= "4.5" And BGVal < "5.5" Then
                                ' Five groups: a step of 22 gives 4.55 and "22-22-22-22-12", the
                                ' remainder being 100 - 4 x 22 = 12.
                                Perc_TotalTabs = "5"
                                Dim calp As Double = RoundVal * 4
                                Dim calFinalVal As Double = 100 - calp
                                ParatoRule = RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & calFinalVal
                                Perc_IncPercentage = Val(Me.Txt_IncPerc.Text)
                                Perc_IncFinalVal = calFinalVal
                                gReIncrVal = ParatoRule
                            ElseIf BGVal >= "5.5" And BGVal < "6.5" Then
                                ' Six groups: a step of 18 gives 5.56, five 18s and a remainder of
                                ' 100 - 90 = 10.
                                Perc_TotalTabs = "6"
                                Dim calp As Double = RoundVal * 5
                                Dim calFinalVal As Double = 100 - calp
                                ParatoRule = RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & calFinalVal
                                Perc_IncPercentage = Val(Me.Txt_IncPerc.Text)
                                Perc_IncFinalVal = calFinalVal
                                gReIncrVal = ParatoRule
                            ElseIf BGVal >= "6.5" And BGVal < "7.5" Then
                                ' Seven groups: a step of 15 gives 6.67, six 15s and a remainder
                                ' of 10. A step of 14 gives 7.14, six 14s and a remainder of 16.
                                Perc_TotalTabs = "7"
                                Dim calp As Double = RoundVal * 6
                                Dim calFinalVal As Double = 100 - calp
                                ParatoRule = RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & calFinalVal
                                Perc_IncPercentage = Val(Me.Txt_IncPerc.Text)
                                Perc_IncFinalVal = calFinalVal
                                gReIncrVal = ParatoRule
                            ElseIf BGVal >= "7.5" And BGVal < "8.5" Then
                                ' Eight groups: a step of 12 gives 8.33, seven 12s and a remainder
                                ' of 16. A step of 12.5 gives exactly 8, seven 12.5s and a
                                ' remainder of 12.5.
                                Perc_TotalTabs = "8"
                                Dim calp As Double = RoundVal * 7
                                Dim calFinalVal As Double = 100 - calp
                                ParatoRule = RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & calFinalVal
                                Perc_IncPercentage = Val(Me.Txt_IncPerc.Text)
                                Perc_IncFinalVal = calFinalVal
                                gReIncrVal = ParatoRule
                            ElseIf BGVal >= "8.5" And BGVal < "9.5" Then
                                ' Nine groups: a step of 11 gives 9.09, eight 11s and a remainder
                                ' of 12.
                                Perc_TotalTabs = "9"
                                Dim calp As Double = RoundVal * 8
                                Dim calFinalVal As Double = 100 - calp
                                ParatoRule = RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & RoundVal & "-" & calFinalVal
                                Perc_IncPercentage = Val(Me.Txt_IncPerc.Text)
                                Perc_IncFinalVal = calFinalVal
                                gReIncrVal = ParatoRule
                            ElseIf BGVal >= "9.5" And BGVal <= "10" Then
                                Perc_TotalTabs = "10"
                                ' A quotient from 9.5 up to 10 comes from steps between 10
                                ' and about 10.5. All of them fall back to the fixed tenths
                                ' instead of repeating the typed step. This branch does not set
                                ' Perc_IncPercentage or Perc_IncFinalVal.
                                ParatoRule = "10-10-10-10-10-10-10-10-10-10"
                                gReIncrVal = ParatoRule

                            End If

                        Catch ex As Exception

                        End Try
                        Try
                            EmptyAuditLogVariables()

                            ' ALgReIncrVal copies the rule built from the step, so a step of 30 is
                            ' audited as "30-30-40".
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            Try
                                gReMinVal1 = Nothing
                                Dim i As Integer
                                For i = 0 To lstGrpSelFlds.Items.Count - 1
                                    If Me.lstGrpSelFlds.GetItemChecked(i) = True Then
                                        gReMinVal1 = Me.lstGrpSelFlds.Items(i).ToString()
                                    End If
                                Next
                            Catch ex As Exception
                                gReMinVal1 = Nothing
                            End Try
                            GFName = "Data Percentile Analysis Default"
                            ' As in the group-count mode, only the data build depends on
                            ' Svr_sCAAT_Active. The trendline block and the audit log run either
                            ' way.
                            If Svr_sCAAT_Active = False Then
                                PercentileAnalysisDefaultData()
                            End If

                            ' This mode does not test BG_TrendLine_Status either, so a requested
                            ' trendline is built now, in the foreground.
                            If TrendLineStatus = True Then
                                If cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-1" Then
                                    Data_Pattern = "Percentiles-1"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-2" Then
                                    Data_Pattern = "Percentiles-2"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-3" Then
                                    Data_Pattern = "Percentiles-3"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-4" Then
                                    Data_Pattern = "Percentiles-4"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-5" Then
                                    Data_Pattern = "Percentiles-5"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-6" Then
                                    Data_Pattern = "Percentiles-6"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-7" Then
                                    Data_Pattern = "Percentiles-7"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-8" Then
                                    Data_Pattern = "Percentiles-8"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-9" Then
                                    Data_Pattern = "Percentiles-9"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-10" Then
                                    Data_Pattern = "Percentiles-10"
                                ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-All" Then
                                    Data_Pattern = "Percentiles-All"
                                End If
                                Dim O_frmPercentileResult As New Frm_PercAnalysisResultData
                                StartPrB()
                                ' The count column is fixed as Count_PS, and the filter runs
                                ' whether or not Chk_Count_Occurrence is ticked.
                                Dim countPS As String = "Count_PS"
                                ' A threshold that is empty or not a number throws here. The run
                                ' then ends in the Catch with EndPrb, without a message, and the
                                ' form stays open.
                                Dim Trending_CondNumber As Integer = CInt(Me.txt_TrendCondtion.Text)
                                If Data_Pattern = "Percentiles-1" Then
                                    O_frmPercentileResult.DataGridView1.DataSource = Nothing
                                    Dim B_P1_cDs As DataTable = P1_cDs.Tables(0).Copy
                                    P1_cDs = New DataSet()
                                    Dim B_P1_Data As DataTable
                                    Try
                                        ' Only rows whose Count_PS exceeds the threshold are kept
                                        ' from P1_cDs. A threshold of 1 with counts 1, 1 and 2
                                        ' keeps only the last row.
                                        B_P1_Data = B_P1_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P1_cDs.Tables.Add(B_P1_Data)
                                    O_frmPercentileResult.DataGridView1.DataSource = P1_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P1_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try


                                ElseIf Data_Pattern = "Percentiles-2" Then
                                    O_frmPercentileResult.DataGridView2.DataSource = Nothing
                                    Dim B_P2_cDs As DataTable = P2_cDs.Tables(0).Copy
                                    P2_cDs = New DataSet()
                                    Dim B_P2_Data As DataTable
                                    Try
                                        ' The second slot filters P2_cDs and binds DataGridView2.
                                        B_P2_Data = B_P2_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P2_cDs.Tables.Add(B_P2_Data)
                                    O_frmPercentileResult.DataGridView2.DataSource = P2_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P2_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-3" Then
                                    O_frmPercentileResult.DataGridView3.DataSource = Nothing
                                    Dim B_P3_cDs As DataTable = P3_cDs.Tables(0).Copy
                                    P3_cDs = New DataSet()
                                    Dim B_P3_Data As DataTable
                                    Try
                                        ' The third slot filters P3_cDs and binds DataGridView3.
                                        B_P3_Data = B_P3_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P3_cDs.Tables.Add(B_P3_Data)
                                    O_frmPercentileResult.DataGridView3.DataSource = P3_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P3_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-4" Then
                                    O_frmPercentileResult.DataGridView4.DataSource = Nothing
                                    Dim B_P4_cDs As DataTable = P4_cDs.Tables(0).Copy
                                    P4_cDs = New DataSet()
                                    Dim B_P4_Data As DataTable
                                    Try
                                        ' The fourth slot filters P4_cDs and binds DataGridView4.
                                        B_P4_Data = B_P4_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P4_cDs.Tables.Add(B_P4_Data)
                                    O_frmPercentileResult.DataGridView4.DataSource = P4_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P4_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try


                                ElseIf Data_Pattern = "Percentiles-5" Then
                                    O_frmPercentileResult.DataGridView5.DataSource = Nothing
                                    Dim B_P5_cDs As DataTable = P5_cDs.Tables(0).Copy
                                    P5_cDs = New DataSet()
                                    Dim B_P5_Data As DataTable
                                    Try
                                        ' The fifth slot filters P5_cDs and binds DataGridView5.
                                        B_P5_Data = B_P5_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P5_cDs.Tables.Add(B_P5_Data)
                                    O_frmPercentileResult.DataGridView5.DataSource = P5_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P5_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-6" Then
                                    O_frmPercentileResult.DataGridView6.DataSource = Nothing
                                    Dim B_P6_cDs As DataTable = P6_cDs.Tables(0).Copy
                                    P6_cDs = New DataSet()
                                    Dim B_P6_Data As DataTable
                                    Try
                                        ' The sixth slot filters P6_cDs and binds DataGridView6.
                                        B_P6_Data = B_P6_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P6_cDs.Tables.Add(B_P6_Data)
                                    O_frmPercentileResult.DataGridView6.DataSource = P6_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P6_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-7" Then
                                    O_frmPercentileResult.DataGridView7.DataSource = Nothing
                                    Dim B_P7_cDs As DataTable = P7_cDs.Tables(0).Copy
                                    P7_cDs = New DataSet()
                                    Dim B_P7_Data As DataTable
                                    Try
                                        ' The seventh slot filters P7_cDs and binds DataGridView7.
                                        B_P7_Data = B_P7_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P7_cDs.Tables.Add(B_P7_Data)
                                    O_frmPercentileResult.DataGridView7.DataSource = P7_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P7_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-8" Then
                                    O_frmPercentileResult.DataGridView8.DataSource = Nothing
                                    Dim B_P8_cDs As DataTable = P8_cDs.Tables(0).Copy
                                    P8_cDs = New DataSet()
                                    Dim B_P8_Data As DataTable
                                    Try
                                        ' The eighth slot filters P8_cDs and binds DataGridView8.
                                        B_P8_Data = B_P8_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P8_cDs.Tables.Add(B_P8_Data)
                                    O_frmPercentileResult.DataGridView8.DataSource = P8_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P8_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-9" Then
                                    O_frmPercentileResult.DataGridView9.DataSource = Nothing
                                    Dim B_P9_cDs As DataTable = P9_cDs.Tables(0).Copy
                                    P9_cDs = New DataSet()
                                    Dim B_P9_Data As DataTable
                                    Try
                                        ' The ninth slot filters P9_cDs and binds DataGridView9.
                                        B_P9_Data = B_P9_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P9_cDs.Tables.Add(B_P9_Data)
                                    O_frmPercentileResult.DataGridView9.DataSource = P9_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P9_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-10" Then
                                    O_frmPercentileResult.DataGridView10.DataSource = Nothing
                                    Dim B_P10_cDs As DataTable = P10_cDs.Tables(0).Copy
                                    P10_cDs = New DataSet()
                                    Dim B_P10_Data As DataTable
                                    Try
                                        ' The tenth slot filters P10_cDs and binds DataGridView10.
                                        B_P10_Data = B_P10_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    P10_cDs.Tables.Add(B_P10_Data)
                                    O_frmPercentileResult.DataGridView10.DataSource = P10_cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = P10_cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                ElseIf Data_Pattern = "Percentiles-All" Then
                                    O_frmPercentileResult.DataGridView11.DataSource = Nothing
                                    Dim B_P11_cDs As DataTable = cDs.Tables(0).Copy
                                    cDs = New DataSet()
                                    Dim B_P11_Data As DataTable
                                    Try
                                        ' Percentiles-All filters cDs itself, so the audit below
                                        ' receives the count of rows kept by the threshold.
                                        B_P11_Data = B_P11_cDs.Select("[" & countPS & "] " & " > " & Trending_CondNumber & "").CopyToDataTable()
                                    Catch ex As Exception
                                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End Try
                                    cDs.Tables.Add(B_P11_Data)
                                    O_frmPercentileResult.DataGridView11.DataSource = cDs.Tables(0).DefaultView
                                    Try
                                        Ds_Export = New DataTable
                                        Ds_Export = cDs.Tables(0)
                                        hide()
                                        Dim first_Result As New Frm_ExportResult
                                        first_Result.TreadLine_Load()
                                        first_Result.Chk_SelectAll.Checked = True
                                        first_Result.TrendLine_SelectAll()
                                        first_Result.TreadLine()
                                    Catch ex As Exception

                                    End Try

                                End If
                                Try
                                    ' A chart shown on a form is drawn from Ds_Export, the table
                                    ' chosen and filtered above. Any error while adding the
                                    ' trendline is swallowed.
                                    If Rb_DisplayForm.Checked = True Then
                                        addTrendlineNewlogic(Ds_Export)
                                    Else

                                        AddTrendLine()
                                    End If

                                Catch ex As Exception

                                End Try
                                EndPrb()
                            End If
                            ' The audit receives the row count of cDs.Tables(0). If cDs has no
                            ' table, the read throws and the form is not closed.
                            If Not Svr_sCAAT_Active Then
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                            End If

                            Me.Close()
                        Catch ex As Exception
                            EndPrb()
                        End Try
                        EndPrb()
                    ElseIf Rb_FreeIntervals.Checked = True Then
                        ' Free intervals have no trendline step. The groups come from the start
                        ' and end values typed into dgIntervals.
                        Perc_Quadrant = "PercFreeIntervals"
                        ' The row count is read before anything else. The loop below reads rows 0
                        ' to Count - 2, so the grid's last row is never read: with four rows in
                        ' the grid, rows 0, 1 and 2 supply the intervals.
                        Dim grdRowCount As Integer = Me.dgIntervals.Rows.Count
                        ' The shared start and end lists are emptied on every click, so values
                        ' from an earlier run never mix with this one.
                        Perc_Ary_StartVal.Clear()
                        Perc_Ary_EndVal.Clear()
                        EmptyGlobalVariables()
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                        ErrorProvider1.Clear()
                        gReFirstFld = Me.cboAnalysisField.SelectedItem.ToString()
                        gReSecFld = Me.Cbo_SummaryField.SelectedItem.ToString()
                        Try
                            gReMinVal = Nothing
                            Dim i As Integer
                            For i = 0 To lstGrpSelFlds.Items.Count - 1
                                If Me.lstGrpSelFlds.GetItemChecked(i) = True Then
                                    gReMinVal = Me.lstGrpSelFlds.Items(i).ToString()
                                End If
                            Next
                        Catch ex As Exception
                            gReMinVal = Nothing
                        End Try

                        If Rb_Details.Checked = True Then
                            gRePeriodType = "Details"
                        ElseIf Rb_Summary.Checked = True Then
                            gRePeriodType = "Summary"
                        End If

                        If Sampling_Status = True Then
                            gRePeriodType = "Summary"
                        End If

                        If Me.cboAnalysisField.SelectedItem.ToString = Me.Cbo_SummaryField.SelectedItem.ToString Then
                            MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        Try
                            gRESelFld_ToDis = New ArrayList
                            Dim i1 As Integer
                            For i1 = 0 To Me.Lst_SelInputFld.Items.Count - 1
                                If Me.Lst_SelInputFld.GetItemChecked(i1) = True Then
                                    gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items(i1).ToString())
                                End If
                            Next
                            If gRESelFld_ToDis.Count = 0 Then
                                MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Me.Show()
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try

                        If txtCondition.Text = Nothing Then
                            gReCondtoDisp = Nothing
                            gReActualcond = Nothing
                        ElseIf txtCondition.Text <> Nothing Then
                            gReCondtoDisp = txtCondition.Text
                            gReActualcond = " WHERE " & txtCondition.Text
                        End If
                        ' StartPrB runs before the grid is read. If a refused cell makes the
                        ' method leave, no EndPrb is called on that path.
                        StartPrB()
                        If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                            With Me.dgIntervals
                                Dim i As Integer
                                For i = 0 To grdRowCount - 2
                                    ' Each row needs a numeric start and a numeric end, and the
                                    ' raw cell value is stored, not a converted number. An empty
                                    ' cell fails IsNumeric. A refused cell leaves the lists partly
                                    ' filled, and when the start was accepted but the end was not,
                                    ' the start list holds one entry more than the end list.
                                    If IsNumeric(.Rows(i).Cells(0).Value) = True Then
                                        Perc_Ary_StartVal.Add(.Rows(i).Cells(0).Value)
                                    Else
                                        MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        ' A DialogResult of None does not close a modal form, so
                                        ' the user can correct the grid and click again.
                                        Me.DialogResult = Windows.Forms.DialogResult.None
                                        Exit Sub
                                    End If


                                    If IsNumeric(.Rows(i).Cells(1).Value) = True Then
                                        Perc_Ary_EndVal.Add(.Rows(i).Cells(1).Value)
                                    Else
                                        MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        Me.DialogResult = Windows.Forms.DialogResult.None
                                        Exit Sub
                                    End If
                                Next

                            End With
                        End If
                        Try
                            ' This runs after this mode's checks, so the saved template row is removed only when
                            ' the run goes ahead.
                            If SavedTemplate_UpdateStatus = "True" Then
                                SavedTemplate_ModifiedStatus = "True"
                                Delete_SavedTemplate_SelectedRow()
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            ' Perc_TotalTabs follows the number of interval rows read, from one to
                            ' ten. With no rows, or with more than ten, it keeps its earlier
                            ' value.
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
                            ' This mode assigns no gReIncrVal before the copy, so ALgReIncrVal
                            ' takes whatever gReIncrVal holds after EmptyGlobalVariables.
                            EmptyAuditLogVariables()

                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            Try
                                gReMinVal1 = Nothing
                                Dim i As Integer
                                For i = 0 To lstGrpSelFlds.Items.Count - 1
                                    If Me.lstGrpSelFlds.GetItemChecked(i) = True Then
                                        gReMinVal1 = Me.lstGrpSelFlds.Items(i).ToString()
                                    End If
                                Next
                            Catch ex As Exception
                                gReMinVal1 = Nothing
                            End Try
                            GFName = "Data Percentile Analysis Default"
                            ' Only the data build and the audit log depend on Svr_sCAAT_Active.
                            ' The form closes either way when no error occurs.
                            If Svr_sCAAT_Active = False Then
                                PercentileAnalysisDefaultData()
                            End If
                            If Not Svr_sCAAT_Active Then
                                ' The audit receives the row count of cDs.Tables(0) after the data
                                ' build. If cDs holds no table, the read throws, EndPrb runs in
                                ' the Catch, and Me.Close is skipped.
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                            End If
                            Me.Close()
                        Catch ex As Exception
                            ' Any error in the data build or the audit ends up here without a
                            ' message, and EndPrb runs once more after the Try.
                            EndPrb()
                        End Try

                        EndPrb()
                    End If
                End If
            Catch ex As Exception

            End Try

            Finally
            ' Reached on every exit after the settings were turned off: every mode that completes,
            ' any exception caught by the outer handler and every early Exit Sub.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
        End If
    End Sub

End Class
