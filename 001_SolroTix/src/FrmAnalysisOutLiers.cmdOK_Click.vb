' Runs the outlier analysis behind the OK button, one pass per chosen outlier type, unless another
' routine takes over. Each pass builds a filter from the condition and range, opens an OLE DB
' connection and reads the outlier field's average and deviation, either overall or per group.
' Without grouping the rows come from FrmResultsEarlyBinding. With grouping, one SQL query per
' group is run and the rows gather in the shared cDs DataSet. Results then go to Excel sheets, a
' modal results form or the trend-line steps. State travels through shared globals (OutlierType,
' cDs, the gRe and ALgRe fields), so each is set before the call that reads it.
Option Compare Text
Option Explicit On
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports PRISAREX_PF.RibbonManager
Imports PRISAREX_PF
Imports SolroTix.ExtensionMethods

Partial Public Class FrmAnalysisOutLiers
    Inherits System.Windows.Forms.Form

#Region "Command Button Events"

    ''' <summary>
    ''' The handler runs synchronously, so Excel and the form stay busy until every selected pass
    ''' finishes or one of the early exits is taken. Nothing is returned. Results reach other code
    ''' only through shared globals and through the sheets or forms produced.
    ''' </summary>
    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        'Start | eLambda Thread1 | 10 June 2021
        If eLambda_Status = "True" Then
            eLambda_ByNumbers_Function()
        Else
            Try
                ' When a saved template is being updated, it is flagged as modified and its
                ' selected row is removed before the new run. Any failure here is swallowed, so
                ' the analysis below still runs.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Call Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            Try
                ' Adds the outlier field to SamplingLoadFields once. The Contains test keeps a
                ' repeat click from adding a duplicate. With no selection, ToString throws and the
                ' empty Catch leaves the list unchanged.
                If Not SamplingLoadFields.Contains(cboAnalysisOutliers.SelectedItem.ToString) Then
                    SamplingLoadFields.Add(cboAnalysisOutliers.SelectedItem.ToString)
                End If
            Catch ex As Exception
            End Try

            ' OutlierSelection fixes how many passes the main loop makes and in what order. Both
            ' boxes give two passes, Outlier then NonOutlier, and one box gives a single pass.
            ' With neither box ticked the list stays empty, so the loop body never runs and
            ' control falls straight through to restoring Excel's settings.
            OutlierSelection.Clear()
            If Chk_Outliers.Checked = True And Chk_NonOutliers.Checked = True Then
                OutlierSelection.Add("Outlier")
                OutlierSelection.Add("NonOutlier")
            ElseIf Chk_Outliers.Checked = True Then
                OutlierSelection.Add("Outlier")
            ElseIf Chk_NonOutliers.Checked = True Then
                OutlierSelection.Add("NonOutlier")
            End If

            ' These checks run before Excel's alerts and screen updating are switched off, so
            ' exiting here needs no restore. Only a new-workbook export needs a location and a
            ' name. The location is checked first, so a form missing both reports only the
            ' location.
            If Rb_ExcelSheet.Checked = True Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = vbNullString Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf ExcelSheetLoc_WBName = vbNullString Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

            End If
            ' Both flags stay off for the whole run, which also suppresses prompts such as the
            ' sheet-delete confirmation. They are switched back on at RestoreExcel and in the
            ' branches that return after an Excel export or an empty trend line.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' Called once before the loop rather than per pass. Within this method, the four gRe
            ' values cleared at the top of each pass are the only ones reset between passes.
            EmptyGlobalVariables()
            Dim OutlierLoop As Integer = 0
            ' OutlierType is a shared global, so methods called during the pass can read which
            ' type is being produced. The split queries below also branch on it.
            For OutlierLoop = 0 To OutlierSelection.Count - 1
                OutlierType = OutlierSelection(OutlierLoop).ToString
                ' Declared inside the loop and set to Nothing first, so the outer Catch can tell
                ' whether this pass got as far as creating a connection before it tries to close
                ' one.
                Dim cn1 As OleDbConnection = Nothing
                Try

                    gReFirstFld = Nothing
                    gReSecFld = Nothing
                    gReMinVal = Nothing
                    gRePeriodType = Nothing

                    ' The outlier field is bracketed once here, so Amount becomes [Amount],
                    ' because it is pasted into every SQL statement below. The group field is
                    ' stored bare and bracketed at each use instead.
                    gReFirstFld = "[" & cboAnalysisOutliers.SelectedItem & "]"
                    ' With no group-by selection the exception is swallowed and gReSecFld stays
                    ' Nothing.
                    Try
                        gReSecFld = CBoGroupBy.SelectedItem.ToString()
                    Catch ex As Exception

                    End Try

                    ' Under Option Compare Text this test ignores case, so fields that differ only
                    ' in case are rejected too. A missing selection makes ToString throw here,
                    ' which the outer Catch handles. GoTo RestoreExcel leaves the loop, so a
                    ' pending second pass is not run.
                    If cboAnalysisOutliers.SelectedItem.ToString() = CBoGroupBy.SelectedItem.ToString() Then
                        MessageBox.Show("Outlier field and Group by field cannot be the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo RestoreExcel
                    End If

                    ' A trend line needs a condition value, later used to filter on the count
                    ' column. It also needs a real group field rather than the None entry, which
                    ' means no grouping. Either failure jumps out of the loop to restore Excel.
                    If TrendLineStatus = True Then
                        If txt_TrConditionVal.Text = "" Then
                            MessageBox.Show("Please enter the condition value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GoTo RestoreExcel
                        ElseIf CBoGroupBy.SelectedItem = "None" Then
                            MessageBox.Show("Please select group by field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            GoTo RestoreExcel
                        End If
                    End If

                    ' The chart placement globals change only when a chart is chosen; otherwise
                    ' they keep earlier values. Showing the chart on a form clears both placement
                    ' flags. If neither worksheet nor form is chosen, all three flags keep their
                    ' previous values.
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

                    Dim connstr1 As String
                    Dim SQLStr As String = ""
                    Dim i As Integer
                    Dim selfield As New ArrayList
                    Dim DelSheets As String = ""
                    Dim DelSheetRange As String = ""

                    ' When gREeCAATDemo is True, the connection opens a fixed .mdb database.
                    ' Otherwise the ACE provider opens the workbook whose path is in s, with
                    ' HDR=YES so that its first row supplies the column names used as fields in
                    ' every query. tabname must name a sheet or table in that source.
                    If gREeCAATDemo = True Then
                        cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If

                    cn1.Open()

                    ' gReCondtoDisp keeps the typed condition for display, and gReActualcond holds
                    ' the SQL clause starting with WHERE. For example, condition Amount > 5 with
                    ' range 10 to 20 gives " WHERE Amount > 5 AND  sc_no BETWEEN 10 AND 20". The
                    ' range boxes are pasted in as typed. If neither option is checked, both
                    ' globals keep their earlier values.
                    If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                        gReCondtoDisp = vbNullString
                        gReActualcond = vbNullString
                    ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " & Trim(txtCondition.Text)
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    End If

                    ' Recreated on every pass, so the second pass recomputes the group statistics
                    ' instead of appending to the first pass's lists. This keeps the three lists
                    ' the same length and index-aligned.
                    GetGrpVal = New ArrayList
                    GetGrpValAvg = New ArrayList
                    GetGrpValStdevp = New ArrayList

                    Dim cmd As OleDbCommand
                    Dim dr As OleDbDataReader
                    Dim MinStr As String
                    ' Without grouping, one aggregate row is read using avg and stdev, the sample
                    ' deviation. The grouped query uses STDEVP, the population deviation, instead.
                    ' For example, values 2, 4 and 6 give average 4, stdev 2 and STDEVP about
                    ' 1.633.
                    If gReSecFld = "None" Then
                        MinStr = "select avg(" & gReFirstFld & "),stdev(" & gReFirstFld & ") from [" & tabname & "] " & gReActualcond

                        cmd = New OleDbCommand(MinStr, cn1)
                        dr = cmd.ExecuteReader
                        dr.Read()

                        ' The aggregates always return one row. A NULL average or deviation
                        ' becomes an empty string. The values are pasted into the SQL later, so
                        ' they are written with a dot as the decimal separator whatever the locale.
                        gReMinVal = Convert.ToString(dr(0), System.Globalization.CultureInfo.InvariantCulture)
                        gRePeriodType = Convert.ToString(dr(1), System.Globalization.CultureInfo.InvariantCulture)
                        ' gReMinVal now holds the average and gRePeriodType the deviation,
                        ' whatever their names suggest. The audit copies below read them from
                        ' these globals.
                        dr.Close()
                        cmd.Cancel()
                        ' Closed here because nothing later in the ungrouped path uses cn1. The
                        ' grouped branch keeps its connection open for the per-group queries.
                        cn1.Close()
                    Else
                        ' GROUP BY returns one row per distinct group value, with that group's
                        ' average and population deviation. Rows whose group value is NULL form a
                        ' group of their own. For example, a group North holding 10 and 30 gives
                        ' average 20 and STDEVP 10.
                        MinStr = "select distinct([" & gReSecFld & "]),avg(" & gReFirstFld & "),STDEVP(" & gReFirstFld & ") from [" & tabname & "] " & gReActualcond & " group by [" & gReSecFld & "]"

                        cmd = New OleDbCommand(MinStr, cn1)
                        dr = cmd.ExecuteReader
                        While dr.Read
                            ' A NULL group value is stored as the marker Blanks. The split queries
                            ' test for this marker and match those rows with IS NULL, since an
                            ' equality test never matches NULL.
                            If dr(0).Equals(DBNull.Value) Then
                                GetGrpVal.Add("Blanks")
                            Else
                                ' Other group values are stored in their text form. That text is
                                ' later pasted into the split SQL, bare or quoted depending on
                                ' whether the group field is listed in gCFNum.
                                GetGrpVal.Add(dr(0).ToString())
                            End If
                            ' The three lists run in parallel and share the same index for each
                            ' group. Their values are kept as text, with a dot as the decimal
                            ' separator whatever the locale, and pasted straight into the split
                            ' SQL. A group with no numeric values yields an empty string.
                            GetGrpValAvg.Add(Convert.ToString(dr(1), System.Globalization.CultureInfo.InvariantCulture))
                            GetGrpValStdevp.Add(Convert.ToString(dr(2), System.Globalization.CultureInfo.InvariantCulture))
                        End While
                        ' Only the reader is closed. cn1 stays open for the split queries and is
                        ' closed after the last group.
                        dr.Close()
                    End If

                    ' gReMaxVal and NumericUpDown1.Value are the same threshold N. The split
                    ' queries use gReMaxVal as the multiplier in Difference and the control's
                    ' value in the closing round() test.
                    gReMaxVal = NumericUpDown1.Value
                    ' Times measures values against the group average, and STDEV against the
                    ' group's population deviation. If neither option is checked, gReIncrVal keeps
                    ' its earlier value.
                    If RadioTImes.Checked Then
                        gReIncrVal = "Times"
                    ElseIf RadioSTD.Checked Then
                        gReIncrVal = "STDEV"
                    End If

                    Try
                        ' Details lists each matching record with the chosen fields. Summary
                        ' returns one row per group and distinct value, with a count. The choice
                        ' is stored in gReMinVal1 and copied to gReRngFrom for the result header.
                        If Rb_Details.Checked Then
                            gReMinVal1 = "Details"
                        ElseIf Rb_Summary.Checked Then
                            gReMinVal1 = "Summary"
                        End If
                    Catch ex As Exception
                    End Try

                    'Used for Audit Log 
                    EmptyAuditLogVariables()

                    ' The audit copies are taken from the working values just computed, so they
                    ' must be set after the statistics query. The same assignments are repeated
                    ' after the form closes and again in the grouped branch.
                    ALgReFirstFld = cboAnalysisOutliers.SelectedItem.ToString
                    ALgReSecFld = gReSecFld
                    ALgReIncrVal = gReIncrVal
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReActualFuncName = "Outliers"
                    'Variables used for form header display

                    gReRngFrom = gReMinVal1
                    ALgReRngFrom = gReRngFrom


                    Try
                        '---------------End of Audit Log------------------
                        gRESelFld_ToDis = New ArrayList
                        ' Only ticked items are kept, in list order. An empty result later makes
                        ' the grouped queries select every field in gCFAllFields.
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' The form is closed before any results are produced, yet the handler keeps
                    ' running and still reads the form's controls below, such as the output, chart
                    ' and trend-line options.
                    Close()

                    ALgReFirstFld = cboAnalysisOutliers.SelectedItem.ToString
                    ALgReSecFld = gReSecFld
                    ALgReIncrVal = gReIncrVal
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReActualFuncName = "Outliers"

                    Try
                        ' gCFNum holds the fields compared without quotes in the split SQL, and
                        ' gReintFld records whether the group field is one of them. A group field
                        ' of None or Nothing gives 0 unless that value is in the list. Any error
                        ' leaves gReintFld unchanged.
                        If gCFNum.Contains(gReSecFld) Then
                            gReintFld = 1
                        Else
                            gReintFld = 0
                        End If

                    Catch ex As Exception

                    End Try

                    ' Cp captures the source workbook's name before any export. Copying sheets
                    ' later makes the new workbook active, and the code must return to the source
                    ' to delete sheets there.
                    Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                    GFName = "Outliers"
                    ' Ungrouped runs take their rows from FrmResultsEarlyBinding. Grouped runs
                    ' build and execute their own per-group SQL in the Else branch.
                    If gReSecFld = "None" Then
                        ' The grid is emptied only for a background trend-line run where eCTemp is
                        ' not Yes.
                        If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                            Empty_Gridview_on_page_Load()
                        End If

                        Dim frmNavigate As New FrmNavigate
                        STartProgressBar()

                        With frmNavigate
                            ' When Svr_sCAAT_Active is True, the binding step is skipped and the
                            ' display below works on whatever cDs already holds.
                            If Svr_sCAAT_Active = False Then
                                ' A True result means cDs.Tables(0) holds this pass's rows. A
                                ' False result shows the shared error message and returns at once,
                                ' skipping any remaining pass.
                                If FrmResultsEarlyBinding() = True Then
                                    ' In the harmonised case the form closes and the jump leaves
                                    ' the loop to restore Excel, so a pending NonOutlier pass is
                                    ' not run.
                                    If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                        Me.Close()
                                        GoTo RestoreExcel
                                    ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Continue For
                                    Else
                                        If (Rb_ExcelSheet.Checked = True) Then
                                            ' Both lists are cleared before the export, so only
                                            ' names added by this export are used below.
                                            ' AryClassifyFld names the sheets copied into the new
                                            ' workbook, and AryClassifyDel names those removed
                                            ' from the source afterwards.
                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            ' LoadClassify runs before ExportToExcel on the same
                                            ' FrmNavigate instance, the same order every export
                                            ' site in this handler uses.
                                            .LoadClassify()
                                            .ExportToExcel()
                                            Dim wbLoc As String
                                            Dim wbSaved As Boolean = False
                                            Try
                                                If (ExcelSheetLoc_NewWB = "New_WB") Then
                                                    wbLoc = ExcelSheetLoc_WBLocation
                                                    NewFileName = ExcelSheetLoc_WBName
                                                    Dim sheetCount As Integer = 0
                                                    sheetCount = AryClassifyFld.Count
                                                    ' Only the first one or two names are handled. They
                                                    ' are selected together and copied with no
                                                    ' destination, which in Excel creates a new workbook
                                                    ' holding the copies and makes it active. The SaveAs
                                                    ' below therefore acts on that new workbook.
                                                    Select Case sheetCount
                                                        Case 1
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                        Case 2
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                                    End Select
                                                    ' ChDir moves the current directory to the chosen
                                                    ' folder, while SaveAs receives the full path. For
                                                    ' example, folder Reports and name Result give
                                                    ' Reports\Result, saved in the Open XML workbook
                                                    ' format.
                                                    ChDir(wbLoc)
                                                    ' The location and the name are joined as a path, so
                                                    ' the location may end with or without a separator.
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(System.IO.Path.Combine(wbLoc, NewFileName), FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                                                    ' wbSaved gates the cleanup below, so a failed save
                                                    ' leaves the source workbook's sheets in place. The
                                                    ' Catch reports the failure and lets the run
                                                    ' continue.
                                                    wbSaved = True
                                                End If
                                            Catch ex As Exception
                                                MessageBox.Show("Workbook could not be saved to the selected location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            End Try

                                            Try
                                                If (ExcelSheetLoc_NewWB = "New_WB") And wbSaved Then
                                                    ' Returns to the source workbook by name and deletes
                                                    ' each sheet listed in AryClassifyDel, with alerts
                                                    ' off so Excel asks for no confirmation. It then
                                                    ' reactivates the new workbook by its file name. Any
                                                    ' failure in this block is ignored.
                                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                    For aryLoc = 0 To AryClassifyDel.Count - 1
                                                        Dim actwksht As String = Nothing
                                                        actwksht = AryClassifyDel(aryLoc).ToString
                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.Sheets(actwksht).Delete()
                                                    Next
                                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            ' In the ungrouped path the active workbook is saved
                                            ' after EmpCol and PivotTableMacro. The grouped path
                                            ' runs the same two calls without saving.
                                            If (Chk_3DReports.Checked = True) Then
                                                EmpCol()
                                                PivotTableMacro()

                                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                                            End If

                                            EndProgressBar()
                                            ' With both types chosen, the loop continues to the
                                            ' next pass with Excel's flags still off. Otherwise
                                            ' the flags are restored and the handler returns.
                                            ' Either way, Excel output never reaches the Details
                                            ' or Summary display below.
                                            If Chk_Outliers.Checked = True And Chk_NonOutliers.Checked = True Then
                                                Continue For
                                            Else
                                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                                Exit Sub
                                            End If
                                        End If

                                    End If


                                Else
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            End If

                            ' For Details, the row count goes to the audit log unless
                            ' Svr_sCAAT_Active is True. The rows are then shown in the modal
                            ' results form or written to Excel through LoadClassify and
                            ' ExportToExcel.
                            If gReMinVal1 = "Details" Then
                                EndProgressBar()
                                If Svr_sCAAT_Active = False Then
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                End If
                                If Rb_ResultForm.Checked = True Then
                                    EndPrb()
                                    ' ShowDialog blocks until the user closes the results form, so
                                    ' a second pass starts only after that. The instance is
                                    ' disposed straight afterwards.
                                    .ShowDialog()
                                    .Dispose()
                                Else
                                    .LoadClassify()
                                    .ExportToExcel()
                                End If
                            ElseIf gReMinVal1 = "Summary" Then

                                If Svr_sCAAT_Active = False Then
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                End If
                                .DataGridView1.DoubleBuffered(True)

                                EndProgressBar()
                                ' For a trend line, the table is bound to the grid only so that
                                ' Extract_Result_from_CDs can read it from there. Its result
                                ' replaces cDs, and the grid is unbound before the trend-line
                                ' export.
                                If (TrendLineStatus = True) Then
                                    processThread.Show("Extracting data...Please wait.")

                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    Dim finalCdsFrGrid = Extract_Result_from_CDs(.DataGridView1)

                                    cDs = New DataSet
                                    cDs = finalCdsFrGrid.Copy
                                    .DataGridView1.DataSource = Nothing

                                    ' The export step runs on the extracted data, and its outcome
                                    ' is read back through TL_ExtractValue just below.
                                    .TrendLIne_Export_Data_From_DataSet(cDs)
                                    EndPrb()

                                    Try
                                        ' When TL_ExtractValue reads Empty after the export, there
                                        ' is nothing to plot. Excel's settings are restored and
                                        ' the handler returns, skipping any remaining pass.
                                        If (TL_ExtractValue = "Empty") Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Exit Sub
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    processThread.Show("Adding Trendline...Please wait.")
                                    Try
                                        ' Display on a form passes the table to
                                        ' addTrendlineNewlogic; otherwise AddTrendLine runs
                                        ' without arguments. Failures are swallowed, so the
                                        ' progress display is still ended below.
                                        If (Rb_DisplayForm.Checked = True) Then

                                            addTrendlineNewlogic(cDs.Tables(0))

                                        Else
                                            AddTrendLine()

                                        End If

                                    Catch ex As Exception

                                    End Try

                                    ' Both branches call AdditionalOptions, so chart and sparkline
                                    ' runs share the same follow-up here. The grouped path calls
                                    ' it only when no chart is chosen.
                                    If (rb_Chart.Checked = True) Then
                                        AdditionalOptions()

                                    Else
                                        AdditionalOptions()


                                    End If
                                    EndPrb()
                                    EndProgressBar()
                                Else
                                    ' Without a trend line, the Summary rows are shown in the
                                    ' modal form. The form is disposed after either branch.
                                    EndPrb()
                                    EndProgressBar()
                                    .ShowDialog()
                                End If
                                .Dispose()
                            End If

                        End With
                        frmNavigate = Nothing

                        Me.Cursor = System.Windows.Forms.Cursors.Default

                        If Svr_sCAAT_Active = False Then

                            If BG_TrendLine_Status = "Yes" Then
                                Dim DBPath1 As String = Nothing
                                DBPath1 = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\Templates\"
                                Dim VT_task_Name As String = Nothing
                                Dim VT_Rdo_BG_Summary As String = Nothing
                                Dim VT_Rdo_BargraphType As String = Nothing
                                Dim VT_cbo_SortBG_PrimaryKey As String = Nothing
                                Dim VT_cbo_SortBG_TrendKey As String = Nothing
                                Dim VT_Rdo_ChartNewSheet As String = Nothing
                                Dim VT_Rdo_ChartBelowData As String = Nothing
                                Dim VT_Trendcondition_Value As String = Nothing   ' Trend Condition value Like > 5
                                Dim VT_Trenddiff_Value As String = Nothing ' Trend diff Like 50 < Value <100
                                Dim VT_SubType_Name As String = Nothing     ' like Line Chart / Column Chart 

                                Try
                                    VT_Rdo_BG_Summary = "Details"

                                    If rb_SparkLine.Checked Then
                                        VT_Rdo_BargraphType = "SparkLine"
                                        If rb_Lines.Checked Then
                                            VT_SubType_Name = "Line"
                                        ElseIf rb_Column.Checked Then
                                            VT_SubType_Name = "Column"
                                        ElseIf rb_winLoss.Checked Then
                                            VT_SubType_Name = "Winloss"
                                        End If
                                    ElseIf rb_Chart.Checked Then
                                        VT_Rdo_BargraphType = "Chart"
                                        VT_Rdo_ChartNewSheet = TrendChartNewsheet.ToString
                                        VT_Rdo_ChartBelowData = TrendChartPositionBelow.ToString
                                    End If

                                    If rb_PriAscending.Checked Then
                                        VT_cbo_SortBG_PrimaryKey = "Asc"

                                    ElseIf rb_PriDescending.Checked Then
                                        VT_cbo_SortBG_PrimaryKey = "Desc"
                                    End If
                                    If rb_TrColAsc.Checked Then
                                        VT_cbo_SortBG_TrendKey = "Asc"

                                    ElseIf rb_TrColDesc.Checked Then
                                        VT_cbo_SortBG_TrendKey = "Desc"
                                    End If
                                    If Chk_Count_Occurrence.Checked Then
                                        VT_Trendcondition_Value = txt_TrConditionVal.Text
                                    End If
                                    If Chk_Variances.Checked Then
                                        VT_Trenddiff_Value = txt_Resultcondition.Text
                                    End If


                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    Else
                        ' The audit variables are cleared and refilled from the same working
                        ' values before the grouped queries run, so the log reflects this pass's
                        ' statistics.
                        EmptyAuditLogVariables()

                        ALgReFirstFld = cboAnalysisOutliers.SelectedItem.ToString
                        ALgReSecFld = gReSecFld
                        ALgReIncrVal = gReIncrVal
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgReMinVal = gReMinVal
                        ALgReMaxVal = gReMaxVal
                        ALgRePeriodType = gRePeriodType
                        ALgReActualFuncName = "Outliers"
                        'Variables used for form header display

                        gReRngFrom = gReMinVal1
                        ALgReRngFrom = gReRngFrom

                        If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                            Empty_Gridview_on_page_Load()

                        End If

                        ' The result title depends on the basis. For example, grouping on Region
                        ' with Times gives "Outliers : Average Based On : Region". If neither
                        ' basis is set, the title keeps its earlier value.
                        If gReIncrVal = "Times" Then
                            ResultFormName = "Outliers : Average Based On : " & gReSecFld & ""
                        ElseIf gReIncrVal = "STDEV" Then
                            ResultFormName = "Outliers : Standard Deviations on " & gReSecFld & ""
                        End If

                        STartProgressBar()

                        Dim cmdSplit As OleDbCommand = Nothing
                        Dim daSplit As OleDbDataAdapter = Nothing
                        Dim d As DataSet = New DataSet
                        Dim DSResult As DataSet = Nothing
                        Dim strqueryfld As String = Nothing
                        Dim strquery As String = Nothing

                        Try
                            ' The column list comes from the ticked fields, or from gCFAllFields
                            ' when none are ticked. Each name is bracketed and followed by a
                            ' comma, so A and B give "[A],[B]," before the trailing comma is
                            ' trimmed.
                            If gRESelFld_ToDis.Count = 0 Then
                                For count = 0 To gCFAllFields.Count - 1
                                    strqueryfld = strqueryfld & "[" & gCFAllFields(count) & "],"
                                Next
                            Else
                                For count = 0 To gRESelFld_ToDis.Count - 1
                                    strqueryfld = strqueryfld & "[" & gRESelFld_ToDis(count).ToString & "],"
                                Next
                            End If
                            ' If both lists are empty, strqueryfld is still Nothing, so TrimEnd
                            ' throws and the Catch swallows the error.
                            strqueryfld = strqueryfld.TrimEnd(CType(",", Char))

                        Catch ex As Exception

                        End Try

                        ' One query is built per group index. GetGrpVal, GetGrpValAvg and
                        ' GetGrpValStdevp share the index, so each group is matched with its own
                        ' statistics. Each query runs and adds its rows before the next index is
                        ' processed.
                        For split As Integer = 0 To GetGrpVal.Count - 1

                            ' Exactly one statement is built per group, chosen by four things:
                            ' Details or Summary, Times or STDEV, how the group is matched, and
                            ' OutlierType. Blanks are matched with IS NULL, gCFNum fields are
                            ' compared unquoted, and other fields are compared as quoted text.
                            If gReMinVal1 = "Details" Then
                                If gReIncrVal = "Times" Then
                                    ' In every variant the user's condition is folded in by
                                    ' lower-casing gReActualcond and replacing only its first
                                    ' "where" with "and". For example, " WHERE Amount > 5" becomes
                                    ' "  and  amount > 5". An empty condition adds nothing.
                                    If GetGrpVal(split) = "Blanks" Then
                                        If OutlierType = "Outlier" Then
                                            ' With average 100 and N of 3, a value of 420 passes
                                            ' 420/2 > 100 and round(4.2) = 4 >= 3, giving
                                            ' No_Of_Times 4 and Difference round(420 - 100*3) =
                                            ' 120. A value of 240 passes the first test, but
                                            ' round(2.4) = 2 fails the second.
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference from " &
                                                      "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(split) & " and [" & gReSecFld & "] IS NULL " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                      " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) >= " & NumericUpDown1.Value & "")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            ' NonOutlier reverses both tests. With average 100 and
                                            ' N of 3, a value of 190 passes 95 < 100 and
                                            ' round(1.9) = 2 <= 3. A value of 240 falls in neither
                                            ' set, and a value of exactly twice the average fails
                                            ' both strict halving tests.
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference from " &
                                                    "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(split) & " and [" & gReSecFld & "] IS NULL " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                    " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) <= " & NumericUpDown1.Value & "")
                                        End If

                                    ElseIf gCFNum.Contains(gReSecFld) Then
                                        ' A group field listed in gCFNum is compared without
                                        ' quotes, using the group value's text form, as in
                                        ' [Grade]=3.
                                        If OutlierType = "Outlier" Then
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference from " &
                                                                                       "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(split) & " and [" & gReSecFld & "]=" & GetGrpVal(split).ToString & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                                       " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) >= " & NumericUpDown1.Value & "")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference from " &
                                                                               "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(split) & " and [" & gReSecFld & "]=" & GetGrpVal(split).ToString & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                               " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) <= " & NumericUpDown1.Value & "")
                                        End If

                                    Else
                                        If OutlierType = "Outlier" Then
                                            ' Other group fields are compared as quoted text with
                                            ' each apostrophe doubled. So it's becomes 'it''s',
                                            ' and the apostrophe cannot end the literal early.
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference from " &
                                                                                  "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(split) & " and [" & gReSecFld & "]='" & GetGrpVal(split).ToString.Replace("'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                                 " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) >= " & NumericUpDown1.Value & "")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference from " &
                                                                       "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(split) & " and [" & gReSecFld & "]='" & GetGrpVal(split).ToString.Replace("'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                      " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) <= " & NumericUpDown1.Value & "")
                                        End If
                                    End If
                                ElseIf gReIncrVal = "STDEV" Then
                                    ' The STDEV branch uses the group's population standard
                                    ' deviation in No_Of_Times, Difference, the value/2 test and
                                    ' the closing round() test.
                                    If GetGrpVal(split) = "Blanks" Then
                                        If OutlierType = "Outlier" Then
                                            ' Take a population deviation of 10 and N of 3. A
                                            ' value of 42 passes 21 > 10 and round(4.2) = 4 >= 3,
                                            ' giving No_Of_Times 4 and Difference round(42 - 10*3)
                                            ' = 12.
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference from " &
                                                                              "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(split) & " and [" & gReSecFld & "] IS NULL  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                              " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) >= " & NumericUpDown1.Value & "")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference from " &
                                                                      "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(split) & " and [" & gReSecFld & "] IS NULL  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                      " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) <= " & NumericUpDown1.Value & "")
                                        End If


                                    ElseIf gCFNum.Contains(gReSecFld) Then
                                        If OutlierType = "Outlier" Then
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference from " &
                                                                       "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(split) & " and [" & gReSecFld & "]=" & GetGrpVal(split).ToString & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                       " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) >= " & NumericUpDown1.Value & "")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference from " &
                                                                   "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(split) & " and [" & gReSecFld & "]=" & GetGrpVal(split).ToString & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                   " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) <= " & NumericUpDown1.Value & "")
                                        End If

                                    Else
                                        If OutlierType = "Outlier" Then
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference from " &
                                                                        "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(split) & " and [" & gReSecFld & "]='" & GetGrpVal(split).ToString.Replace("'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                       " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) >= " & NumericUpDown1.Value & "")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select " & strqueryfld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference from " &
                                                                       "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(split) & " and [" & gReSecFld & "]='" & GetGrpVal(split).ToString.Replace("'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                      " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) <= " & NumericUpDown1.Value & "")
                                        End If
                                    End If
                                End If

                            ElseIf gReMinVal1 = "Summary" Then
                                If gReIncrVal = "Times" Then
                                    If GetGrpVal(split) = "Blanks" Then
                                        If OutlierType = "Outlier" Then
                                            ' Summary selects the group field and the outlier
                                            ' value with the same two computed columns plus a
                                            ' count, grouped by group and value, so each distinct
                                            ' value appears once per group. For example, 420
                                            ' occurring three times in one group gives one row
                                            ' with count 3. The count column is named from the
                                            ' bare field, so [Amount] gives CntOfAmount.
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                             "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(split) & " and [" & gReSecFld & "] IS NULL " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                             " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                               "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(split) & " and [" & gReSecFld & "] IS NULL " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                              " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        End If

                                    ElseIf gCFNum.Contains(gReSecFld) Then
                                        If OutlierType = "Outlier" Then
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                             "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(split) & " and [" & gReSecFld & "]=" & GetGrpVal(split).ToString & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                             " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                     "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(split) & " and [" & gReSecFld & "]=" & GetGrpVal(split).ToString & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                     " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        End If

                                    Else
                                        If OutlierType = "Outlier" Then
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                                "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(split) & " and [" & gReSecFld & "]='" & GetGrpVal(split).ToString.Replace("'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                               " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                      "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(split) & " and [" & gReSecFld & "]='" & GetGrpVal(split).ToString.Replace("'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                     " and (round(" & gReFirstFld & "/" & GetGrpValAvg(split) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        End If
                                    End If
                                ElseIf gReIncrVal = "STDEV" Then
                                    If GetGrpVal(split) = "Blanks" Then
                                        If OutlierType = "Outlier" Then
                                            ' The Summary STDEV variants differ from the Summary
                                            ' Times ones only in using GetGrpValStdevp in place of
                                            ' GetGrpValAvg, in all four places.
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                             "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(split) & " and [" & gReSecFld & "] IS NULL  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                              " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                     "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(split) & " and [" & gReSecFld & "] IS NULL  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                     " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        End If

                                    ElseIf gCFNum.Contains(gReSecFld) Then
                                        If OutlierType = "Outlier" Then
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                             "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(split) & " and [" & gReSecFld & "]=" & GetGrpVal(split).ToString & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                             " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                        "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(split) & " and [" & gReSecFld & "]=" & GetGrpVal(split).ToString & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                               " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        End If

                                    Else
                                        If OutlierType = "Outlier" Then
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                             "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(split) & " and [" & gReSecFld & "]='" & GetGrpVal(split).ToString.Replace("'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                            " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        ElseIf OutlierType = "NonOutlier" Then
                                            strquery = ("Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(split) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " &
                                                                             "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(split) & " and [" & gReSecFld & "]='" & GetGrpVal(split).ToString.Replace("'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) &
                                                                            " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(split) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " ")
                                        End If
                                    End If
                                End If
                            End If

                            ' A group whose average or deviation text is empty yields SQL the
                            ' provider cannot run. Like any other failure, this ends the progress
                            ' bar in the Catch, and the loop moves on to the next group, so one
                            ' group's error does not stop the rest.
                            Try
                                cmdSplit = New OleDbCommand(strquery, cn1)
                                cmdSplit.CommandType = CommandType.Text
                                ' Each group query may run for up to 300 seconds before the
                                ' provider gives up.
                                cmdSplit.CommandTimeout = 300
                                AssignParameters(cmdSplit, Nothing)
                                daSplit = New OleDbDataAdapter(cmdSplit)
                                ' Fill writes into d's default table each time, appending rows.
                                ' After the loop, d holds the rows of every group whose query
                                ' succeeded.
                                daSplit.Fill(d)
                                cmdSplit.Cancel()

                                ' On the first successful group, DSResult becomes a reference to d
                                ' itself.
                                If IsNothing(DSResult) Then
                                    DSResult = d
                                Else
                                    DSResult.Merge(d)
                                End If
                            Catch ex As Exception
                                EndProgressBar()
                            End Try
                        Next
                        ' The shared connection is closed only after the last group has run.
                        cn1.Close()

                        ' If every group query failed, DSResult is still Nothing, so reading
                        ' cDs.Tables below throws and the outer Catch reports it.
                        cDs = DSResult

                        Dim frmNavigate As New FrmNavigate
                        STartProgressBar()

                        With frmNavigate

                            ' When there are no rows, the jump to GF ends this pass and the loop
                            ' moves on to the next outlier type.
                            If cDs.Tables(0).Rows.Count = 0 Then

                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo GF
                            Else
                                If (Rb_ExcelSheet.Checked = True) Then

                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    ' As in the ungrouped path, LoadClassify and then
                                    ' ExportToExcel run after both name lists are cleared, and the
                                    ' new-workbook save and source cleanup follow the same rules.
                                    .LoadClassify()
                                    .ExportToExcel()


                                    Dim wbLoc As String
                                    Dim wbSaved As Boolean = False
                                    Try
                                        If (ExcelSheetLoc_NewWB = "New_WB") Then
                                            wbLoc = ExcelSheetLoc_WBLocation
                                            NewFileName = ExcelSheetLoc_WBName
                                            Dim sheetCount As Integer = 0
                                            sheetCount = AryClassifyFld.Count
                                            Select Case sheetCount
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()

                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                            End Select
                                            ChDir(wbLoc)
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(System.IO.Path.Combine(wbLoc, NewFileName), FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                                            wbSaved = True
                                        End If
                                    Catch ex As Exception
                                        MessageBox.Show("Workbook could not be saved to the selected location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try

                                    Try
                                        If (ExcelSheetLoc_NewWB = "New_WB") And wbSaved Then
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            For aryLoc = 0 To AryClassifyDel.Count - 1
                                                Dim actwksht As String = Nothing
                                                actwksht = AryClassifyDel(aryLoc).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(actwksht).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    If (Chk_3DReports.Checked = True) Then
                                        EmpCol()
                                        PivotTableMacro()
                                    End If

                                    EndProgressBar()
                                    ' With both types chosen, GF starts the next pass. Otherwise
                                    ' Excel's flags are restored and the handler returns without
                                    ' the display below.
                                    If Chk_Outliers.Checked = True And Chk_NonOutliers.Checked = True Then
                                        GoTo GF
                                    Else
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Exit Sub
                                    End If
                                End If
                            End If

                            If gReMinVal1 = "Details" Then
                                EndProgressBar()
                                If Svr_sCAAT_Active = False Then
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                End If
                                If Rb_ResultForm.Checked = True Then
                                    EndPrb()

                                    .ShowDialog()
                                    .Dispose()
                                Else
                                    .LoadClassify()
                                    .ExportToExcel()
                                End If

                            ElseIf gReMinVal1 = "Summary" Then
                                EndProgressBar()

                                If TrendLineStatus = True Then

                                    ' The table is copied before cDs is replaced, so the filter
                                    ' below works on data that survives the new DataSet.
                                    Dim cdsTL As System.Data.DataTable = cDs.Tables(0).Copy
                                    cDs = New DataSet

                                    Dim tl_dt As System.Data.DataTable = New System.Data.DataTable
                                    ' With Chk_Count_Occurrence ticked, only rows whose count
                                    ' exceeds the condition value are kept. For example, a value
                                    ' of 2 keeps rows counting 3 and 5 and drops a row counting 1.
                                    ' The value is pasted into the filter as typed.
                                    ' CopyToDataTable throws when no row matches, which lands in
                                    ' the outer Catch.
                                    If Chk_Count_Occurrence.Checked = True Then
                                        tl_dt = (From tl_Table In cdsTL.Select("[CntOf" & gReFirstFld.Replace("[", "").Replace("]", "") & "]  >" & txt_TrConditionVal.Text).AsEnumerable Select tl_Table).CopyToDataTable
                                    Else
                                        tl_dt = cdsTL
                                    End If
                                    ' The new DataSet holds only the filtered or copied table, so
                                    ' Tables(0) below refers to it.
                                    cDs.Tables.Add(tl_dt)
                                End If

                                ' The audit count is taken after the filter, so it records only
                                ' the rows kept.
                                If Svr_sCAAT_Active = False Then
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                End If

                                .DataGridView1.DoubleBuffered(True)

                                If (TrendLineStatus = True) Then
                                    processThread.Show("Extracting data...Please wait.")

                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    Dim finalCdsFrGrid = Extract_Result_from_CDs(.DataGridView1)

                                    cDs = New DataSet
                                    cDs = finalCdsFrGrid.Copy
                                    .DataGridView1.DataSource = Nothing

                                    .TrendLIne_Export_Data_From_DataSet(cDs)
                                    EndPrb()

                                    Try
                                        If (TL_ExtractValue = "Empty") Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Exit Sub
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    processThread.Show("Adding Trendline...Please wait.")
                                    Try
                                        If (Rb_DisplayForm.Checked = True) Then

                                            addTrendlineNewlogic(cDs.Tables(0))


                                        Else
                                            AddTrendLine()

                                        End If

                                    Catch ex As Exception

                                    End Try

                                    ' Unlike the ungrouped path, AdditionalOptions runs here only
                                    ' when no chart is chosen.
                                    If (rb_Chart.Checked = True) Then

                                    Else
                                        AdditionalOptions()
                                    End If
                                    EndPrb()
                                    EndProgressBar()
                                Else
                                    EndPrb()

                                    EndProgressBar()
                                    .ShowDialog()

                                End If
                                .Dispose()
                            End If

                        End With
                        frmNavigate = Nothing

                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        If Svr_sCAAT_Active = False Then
                            If BG_TrendLine_Status = "Yes" Then
                                Dim DBPath1 As String = Nothing
                                DBPath1 = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\Templates\"
                                Dim VT_task_Name As String = Nothing
                                Dim VT_Rdo_BG_Summary As String = Nothing
                                Dim VT_Rdo_BargraphType As String = Nothing
                                Dim VT_cbo_SortBG_PrimaryKey As String = Nothing
                                Dim VT_cbo_SortBG_TrendKey As String = Nothing
                                Dim VT_Rdo_ChartNewSheet As String = Nothing
                                Dim VT_Rdo_ChartBelowData As String = Nothing
                                Dim VT_Trendcondition_Value As String = Nothing   ' Trend Condition value Like > 5
                                Dim VT_Trenddiff_Value As String = Nothing ' Trend diff Like 50 < Value <100
                                Dim VT_SubType_Name As String = Nothing     ' like Line Chart / Column Chart 

                                Try
                                    VT_Rdo_BG_Summary = "Details"

                                    If rb_SparkLine.Checked Then
                                        VT_Rdo_BargraphType = "SparkLine"
                                        If rb_Lines.Checked Then
                                            VT_SubType_Name = "Line"
                                        ElseIf rb_Column.Checked Then
                                            VT_SubType_Name = "Column"
                                        ElseIf rb_winLoss.Checked Then
                                            VT_SubType_Name = "Winloss"
                                        End If
                                    ElseIf rb_Chart.Checked Then
                                        VT_Rdo_BargraphType = "Chart"
                                        VT_Rdo_ChartNewSheet = TrendChartNewsheet.ToString
                                        VT_Rdo_ChartBelowData = TrendChartPositionBelow.ToString
                                    End If

                                    If rb_PriAscending.Checked Then
                                        VT_cbo_SortBG_PrimaryKey = "Asc"

                                    ElseIf rb_PriDescending.Checked Then
                                        VT_cbo_SortBG_PrimaryKey = "Desc"
                                    End If
                                    If rb_TrColAsc.Checked Then
                                        VT_cbo_SortBG_TrendKey = "Asc"

                                    ElseIf rb_TrColDesc.Checked Then
                                        VT_cbo_SortBG_TrendKey = "Desc"
                                    End If
                                    If Chk_Count_Occurrence.Checked Then
                                        VT_Trendcondition_Value = txt_TrConditionVal.Text
                                    End If
                                    If Chk_Variances.Checked Then
                                        VT_Trenddiff_Value = txt_Resultcondition.Text
                                    End If

                                Catch ex As Exception

                                End Try
                            End If
                        End If

' GF ends the Try body. The grouped branch jumps here when there are no rows, or after a two-type
' Excel export, so the loop carries on with the next outlier type.
GF:
                    End If

                Catch
                    ' Any exception in a pass closes the connection if one was created, resets
                    ' Excel's cursor and shows the shared error message. The handler then returns,
                    ' so any remaining pass is skipped.
                    If cn1 IsNot Nothing Then cn1.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End Try
            Next

            ' Runs only when the loop reaches its end; every jump to RestoreExcel skips this line.
            Me.Cursor = System.Windows.Forms.Cursors.Default
' Reached after the loop finishes, from the harmonised jump or from a failed input check.
RestoreExcel:
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
        'End | eLambda Thread1 | 10 June 2021
    End Sub

#End Region

End Class
