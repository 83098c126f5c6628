' Checks the date columns of one worksheet in the active workbook and lists the dates that fail.
' Up to four independent checks run, in a fixed order: secondary dates outside the primary period,
' primary dates outside the secondary period, secondary dates with no exact equal in the primary
' column, and primary dates with no exact equal in the secondary column. Each ticked check copies
' its parameters into shared globals and their audit-log copies. It then either makes only the
' template-log call or builds an OLE DB SQL string over the sheet and passes it to
' FrmResultsEarlyBinding, whose True result is followed by reading the shared cDs. Details mode
' then queries each listed day again for the chosen display fields and exports the merged rows,
' while Summary mode exports grouped counts directly. Every block writes the same globals, so
' after the call they hold the values of the last block that ran, and Option Compare Text makes
' every string = and <> here case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports SolroTix.GlobalVariable1
Partial Public Class Frm_NewDate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for the single-sheet date check; it returns nothing and reports every outcome
    ''' through message boxes, the progress bar and shared variables. The guards come first and
    ''' leave by Exit Sub before any shared value other than resultform and DetailsOrSummary is
    ''' touched.
    ''' </summary>
    Private Sub eLambda_ValidateSingleSheets()

        ' Both are reset before the guards, so an early Exit Sub leaves resultform False and
        ' DetailsOrSummary empty instead of the values from an earlier run.
        resultform = False
        DetailsOrSummary = ""

        ' Each missing date-column selection is flagged on its own control and stops the method at
        ' once, so only the first missing one is flagged per attempt; this method does not clear
        ' an error set on a previous attempt.
        If cb_PriDateCol.SelectedItem = Nothing Then
            ErrorProvider1.SetError(cb_PriDateCol, "Select the Primary Date to validate.")
            Exit Sub
        End If

        If cb_SecDateCol.SelectedItem = Nothing Then
            ErrorProvider1.SetError(cb_SecDateCol, "Select the Secondary Date to validate.")
            Exit Sub
        End If

        ' With all four boxes unticked there is nothing to run, so the user is told and nothing
        ' beyond the two resets above has changed.
        If chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
            MessageBox.Show("Select atleast one type of validation to be performed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        '(+)AutomationRerun_REF
        If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
            ' At least one display field is required because SelQryStr below is built from these
            ' items, and every Details drill-down query puts it straight after SELECT.
            MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' resultform ends True only when exactly one of the four boxes is ticked. For example,
        ' chk_outliers and chk_WithinDate both ticked match none of the four patterns and fall
        ' through to the Else, giving False.
        If chk_outliers.Checked = True And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
            resultform = True
        ElseIf chk_outliers.Checked = False And chk_WithinDate.Checked = True And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
            resultform = True
        ElseIf chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = True And chk_WithinDate1.Checked = False Then
            resultform = True
        ElseIf chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = True Then
            resultform = True
        Else
            resultform = False
        End If

        Dim FirstFldname As String = Nothing

        ' The sheet combo must have a selection: none of the guards above test it, and ToString on
        ' an empty selection throws here, outside every Try in this method.
        FirstFldname = cb_PrimarySht.SelectedItem.ToString

        ' This start of the progress bar serves the first block; the second, third and fourth
        ' blocks each call StartPrB again before their own work.
        Call StartPrB()

        Dim SelQryStr As String
        SelQryStr = Nothing

        ' The list is cleared first so it holds only this run's checked display fields, in the
        ' order CheckedItems returns them.
        gRESelFld_ToDis.Clear()
        ' Each checked name is bracketed and followed by a comma: with fields A and B checked the
        ' loop yields "[A],[B],". Concatenating onto Nothing gives just the new text, so the first
        ' pass needs no special case.
        For i As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
            gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(i))
            SelQryStr = SelQryStr + "[" + lstSelFldsToDisplay.CheckedItems.Item(i).ToString + "]" + ","
        Next

        ' The CheckedItems guard above guarantees at least one pass of the loop, so SelQryStr is
        ' never Nothing when TrimEnd removes the last comma.
        SelQryStr = SelQryStr.TrimEnd(",")
        ' Set once here and shared by all four blocks below.
        SinglsheetOrMultipleSheet = "Single"

        ' First block: the secondary date column is tested against the period chosen in the
        ' primary pickers, dtp_PriFrom to dtp_PriTo.
        If chk_outliers.Checked = True Then

            ' gReIncrVal and TypeofValidation are plain labels for this check; they go into the
            ' shared variables and audit copies below and never into the SQL text.
            gReIncrVal = "Beyond_Avl_In_Pri"
            TypeofValidation = "BeyondPeriod"

            ' Reset to Nothing so a grouping list left by an earlier run cannot reach the query
            ' when no group field is checked in this one.
            gReGroupBy = Nothing

            ' The group list is built like SelQryStr, a bracketed, comma-separated list, and
            ' trimmed only inside this If, where at least one item was added.
            If lstGrpSelFlds.CheckedItems.Count > 0 Then

                Dim GroupQryStr As String
                GroupQryStr = Nothing

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    GroupQryStr = GroupQryStr + "[" + lstGrpSelFlds.CheckedItems.Item(i).ToString + "]" + ","
                Next

                gReGroupBy = GroupQryStr.TrimEnd(",")

            End If

            ' Everything from the bounds to the export runs inside this Try; its Catch handles
            ' whatever the inner handlers do not.
            Try
                'End Date Variables()
                Dim SecTextChoose As String = cb_SecDateCol.SelectedItem.ToString
                ' ValidateSelFld names the column actually being tested, which in this block is
                ' the secondary date column.
                ValidateSelFld = SecTextChoose
                '========================================================================
                'code for First DateTimePicker
                Dim SecFrom As String = dtp_PriFrom.Value.Date.ToString
                ' The upper bound is stretched to the last second of the chosen day: a To value on
                ' day D becomes D 00:00, then D+1 00:00, then D 23:59:59. Without this, rows on
                ' day D with any time after midnight would count as outside the period. Both
                ' bounds reach the SQL as ToString text wrapped in CDate.
                Dim SecTo As String = dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1).ToString

                ' A trailing $ addresses the worksheet as a table through the ACE OLE DB provider,
                ' so a sheet named Data becomes [Data$] in every FROM clause built below.
                gReFirstFld = FirstFldname + "$"
                GFName = "ValidateDate"

                '(+)AutomationRerun_REF
                If rb_Details.Checked = True Then
                    ' In Details mode the shared gRe* values describe this run before either the
                    ' template log or the query code uses them.
                    DetailsOrSummary = "Details"
                    gReSecFld = SecTextChoose
                    gReMinVal = SecFrom
                    gReMaxVal = SecTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

                    ' The audit copies are emptied before they are filled, so the ALgRe* values
                    ' hold this run's parameters. gReActualcond, gReCondtoDisp, gReRngFrom and
                    ' gReTblNo are not assigned in this block, so their copies take whatever those
                    ' globals already hold.
                    Call EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    ' Under Option Compare Text any casing of Yes takes this branch. No SQL is
                    ' built or run here; the block only clears gReReRunStatus, sets temp_GFunName
                    ' and calls AddTo_TemplateLog(1).
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1) 'NotdttemplateGeneration
                    Else
                        'DATE RANGE DETAILS

                        gREQryStr = "SELECT Distinct Format([" & SecTextChoose & "],'dd-MMM-yyyy') as [" & SecTextChoose & "] FROM [" & gReFirstFld & "] WHERE [" & SecTextChoose & "] NOT BETWEEN CDate('" & SecFrom & "') AND CDate('" & SecTo & "')"

                        ' The query just built lists each out-of-range day once as dd-MMM-yyyy
                        ' text; NOT BETWEEN treats both bounds as inside the period, and a blank
                        ' cell compares as Null and is not listed. s, the workbook's full path,
                        ' becomes the Data Source of the drill-down connection below.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        ' A new FrmNavigate is created for each run; its DataGridView1 first holds
                        ' the day list and then the drill-down rows.
                        Dim form = New FrmNavigate

                        With form
                            ' After a True result this code reads cDs.Tables(0) as the rows of
                            ' gREQryStr; on False it shows WINCER_Err_Msg instead.
                            If FrmResultsEarlyBinding() = True Then
                                ' Zero rows means every non-blank date in the column lies inside
                                ' the period, so the drill-down is skipped.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    Try
                                        ' The day list is bound to the grid first because the loop
                                        ' below reads each day from the grid's rows, not from cDs.
                                        .DataGridView1.DataSource = cDs.Tables(0)
                                        DrillDataSet = New DataSet()
                                        Dim OcmdLoop As OleDbCommand = Nothing
                                        Dim OleDbDataAdapterLoop As OleDbDataAdapter = Nothing
                                        Dim CDsLoop As New DataSet
                                        Dim DrillErr As String = Nothing
                                        ' One connection serves every day query and is closed
                                        ' after the loop; HDR=YES makes the sheet's first row
                                        ' supply the column names used in the bracketed fields.
                                        Dim OleDbConnectionLoop As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        OleDbConnectionLoop.Open()

                                        ' Each pass fetches the display fields of every row whose
                                        ' checked column falls on one listed day, so the result
                                        ' grows by one day's rows per successful pass.
                                        For LoopCnt As Integer = 0 To .DataGridView1.Rows.Count - 1

                                            Dim gREQryStrLoop As String
                                            gREQryStrLoop = Nothing

                                            ' CelValue is also what the Catch below uses to name a
                                            ' failing day.
                                            CelValue = .DataGridView1.Rows(LoopCnt).Cells(0).Value

                                            ' In this block the listed text is passed through
                                            ' Format again with the same dd-MMM-yyyy pattern, so
                                            ' both sides of = are text in one format.
                                            gREQryStrLoop = "Select " + SelQryStr + " From [" & gReFirstFld & "] WHERE Format([" & SecTextChoose & "],'dd-MMM-yyyy') = Format('" & CelValue & "','dd-MMM-yyyy')"

                                            ' A date whose query throws is noted and contributes
                                            ' no rows. The loop goes on with the next date, and one
                                            ' message after the loop names it.
                                            Try
                                                ' A fresh DataSet per day keeps each Fill separate,
                                                ' so Merge adds only that day's rows. The filled
                                                ' table has no primary key, so Merge appends rather
                                                ' than matching rows, and the result is the days'
                                                ' rows in grid order.
                                                CDsLoop = New DataSet
                                                OcmdLoop = New OleDb.OleDbCommand(gREQryStrLoop, OleDbConnectionLoop)
                                                '(+)AutomationRerun_REF
                                                OcmdLoop.CommandType = CommandType.Text
                                                ' Each day's query may run for up to 300 seconds
                                                ' before the provider gives up.
                                                OcmdLoop.CommandTimeout = 300
                                                AssignParameters(OcmdLoop, Nothing)
                                                OleDbDataAdapterLoop = New OleDb.OleDbDataAdapter(OcmdLoop)
                                                OleDbDataAdapterLoop.Fill(CDsLoop)
                                                OcmdLoop.Cancel()
                                                If IsNothing(DrillDataSet) Then
                                                    DrillDataSet = CDsLoop
                                                Else
                                                    DrillDataSet.Merge(CDsLoop)
                                                End If

                                            Catch ex As Exception
                                                ' A later failure overwrites DrillErr, so the
                                                ' message after the loop names only the last failing
                                                ' day and its error.
                                                DrillErr = CelValue & vbCrLf & ex.Message
                                            End Try

                                        Next

                                        OleDbConnectionLoop.Close()
                                        EndProgressBar()
                                        ' Nothing compares as an empty string here, so any
                                        ' recorded error text makes the box appear.
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        ' If every day query threw, DrillDataSet has no table and
                                        ' Tables(0) throws; the Catch below then reports Error in
                                        ' Result Binding.
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        ' cDs is pointed at the drill-down rows, so code that
                                        ' reads the shared cDs afterwards gets the detail rows
                                        ' instead of the day list.
                                        cDs = DrillDataSet

                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If

                                        ' This Details branch hands the result to
                                        ' Load_to_Excel_Sheet, while the other three Details
                                        ' branches call the form's ExportToExcel.
                                        Call Load_to_Excel_Sheet()
                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                End If
                            Else
                                ' When binding fails, the Excel application's DisplayAlerts and
                                ' ScreenUpdating are set back to True before the message is shown.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg,
                                  "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If

                Else
                    ' Summary mode records the same parameters with DetailsOrSummary set to
                    ' Summary, and its query returns one count row per out-of-range day.
                    DetailsOrSummary = "Summary"
                    gReSecFld = SecTextChoose
                    gReMinVal = SecFrom
                    gReMaxVal = SecTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

                    Call EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1) 'NotdttemplateGeneration
                    Else

                        'DATE RANGE SUMMARY

                        If gReGroupBy = Nothing Then

                            ' The query groups on the formatted date that it shows.
                            ' Cells on the same day with different times therefore fall into one
                            ' row with one count. Dates
                            ' equal to either bound count as inside the period and are not listed.
                            gREQryStr = "SELECT (Format([" & SecTextChoose & "],'dd-MMM-yyyy')) as [" & SecTextChoose & "], Count(Format([" & SecTextChoose & "],'dd-MMM-yyyy')) as [Count_" & SecTextChoose & "] FROM [" & gReFirstFld & "] WHERE [" & SecTextChoose & "] NOT BETWEEN CDate('" & SecFrom & "') AND CDate('" & SecTo & "') Group By Format([" & SecTextChoose & "],'dd-MMM-yyyy')"

                        Else

                            ' With group fields, the day and every group column appear in both
                            ' SELECT and GROUP BY, so each count is per day per group value. For
                            ' example, two out-of-range rows on one day whose X values are p and q
                            ' give two rows, each with count 1.
                            gREQryStr = "SELECT  (Format([" & SecTextChoose & "],'dd-MMM-yyyy')) as [" & SecTextChoose & "]," + gReGroupBy + ", Count(Format([" & SecTextChoose & "],'dd-MMM-yyyy')) as [Count_" & SecTextChoose & "] FROM [" & gReFirstFld & "] WHERE [" & SecTextChoose & "] NOT BETWEEN CDate('" & SecFrom & "') AND CDate('" & SecTo & "') Group By Format([" & SecTextChoose & "],'dd-MMM-yyyy')," + gReGroupBy + ""

                        End If

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim form = New FrmNavigate

                        With form
                            If FrmResultsEarlyBinding() = True Then
                                ' An empty result ends the bar and says so; the export is skipped.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    ' Summary rows are exported as returned, with no per-day
                                    ' drill-down.
                                    .ExportToExcel()
                                End If

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg,
                                  "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If

                End If
                '----------------------------------------etc----------------------------------
            Catch ex As Exception
                ' A failure here ends the bar and shows the message, but the form stays open and
                ' the later checked blocks still run.
                Call EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If

        ' Second block, the first one with roles swapped: the primary date column is tested
        ' against the secondary pickers, dtp_SecFrom to dtp_SecTo.
        If chk_outliers1.Checked = True Then
            'load resultform
            Call StartPrB()

            ' This label marks the secondary-period variant in the shared variables and the audit
            ' copies.
            gReIncrVal = "Beyond_Avl_In_Sec"
            TypeofValidation = "BeyondPeriod"

            ' Reset and rebuilt as in the first block, so this block starts from an empty grouping
            ' and never relies on what the first block left.
            gReGroupBy = Nothing

            If lstGrpSelFlds.CheckedItems.Count > 0 Then

                Dim GroupQryStr As String
                GroupQryStr = Nothing

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    GroupQryStr = GroupQryStr + "[" + lstGrpSelFlds.CheckedItems.Item(i).ToString + "]" + ","
                Next
                gReGroupBy = GroupQryStr.TrimEnd(",")

            End If

            Try
                'End Date Variables()

                Dim FirstTextChoose As String = cb_PriDateCol.SelectedItem.ToString
                ValidateSelFld = FirstTextChoose
                '========================================================================
                'code for First DateTimePicker
                Dim FirstFrom As String = dtp_SecFrom.Value.Date.ToString
                ' The same end-of-day widening as the first block: the From day starts at 00:00
                ' through .Date, and the To day runs up to 23:59:59.
                Dim FirstTo As String = dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1).ToString

                ' Rebuilt from the same FirstFldname, so this block reads the same [sheet$] table
                ' as the first.
                gReFirstFld = FirstFldname + "$"
                GFName = "ValidateDate"

                '(+)AutomationRerun_REF
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReSecFld = FirstTextChoose
                    gReMinVal = FirstFrom
                    gReMaxVal = FirstTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

                    ' Clearing and refilling here replaces the audit copies the first block wrote
                    ' earlier in the same run.
                    Call EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1) 'NotdttemplateGeneration
                    Else

                        ' Lists each day of the primary column that lies outside the secondary
                        ' period once; dates equal to either bound count as inside.
                        gREQryStr = "SELECT Distinct Format([" & FirstTextChoose & "],'dd-MMM-yyyy') as [" & FirstTextChoose & "] FROM [" & gReFirstFld & "] WHERE [" & FirstTextChoose & "] NOT BETWEEN CDate('" & FirstFrom & "') AND CDate('" & FirstTo & "')"

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim form = New FrmNavigate


                        With form
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)
                                        DrillDataSet = New DataSet()
                                        Dim OcmdLoop As OleDbCommand = Nothing
                                        Dim OleDbDataAdapterLoop As OleDbDataAdapter = Nothing
                                        Dim CDsLoop As New DataSet
                                        Dim DrillErr As String = Nothing
                                        Dim OleDbConnectionLoop As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        OleDbConnectionLoop.Open()

                                        For LoopCnt As Integer = 0 To .DataGridView1.Rows.Count - 1

                                            Dim gREQryStrLoop As String
                                            gREQryStrLoop = Nothing

                                            CelValue = .DataGridView1.Rows(LoopCnt).Cells(0).Value

                                            ' Here the listed day is compared as literal text; it
                                            ' came from the same Format pattern on the same
                                            ' column, so the texts line up.
                                            gREQryStrLoop = "Select " + SelQryStr + " From [" & gReFirstFld & "] WHERE Format([" & FirstTextChoose & "],'dd-MMM-yyyy') = '" & CelValue & "'"

                                            Try
                                                CDsLoop = New DataSet
                                                OcmdLoop = New OleDb.OleDbCommand(gREQryStrLoop, OleDbConnectionLoop)
                                                '(+)AutomationRerun_REF
                                                OcmdLoop.CommandType = CommandType.Text
                                                OcmdLoop.CommandTimeout = 300
                                                AssignParameters(OcmdLoop, Nothing)
                                                OleDbDataAdapterLoop = New OleDb.OleDbDataAdapter(OcmdLoop)
                                                OleDbDataAdapterLoop.Fill(CDsLoop)
                                                OcmdLoop.Cancel()
                                                If IsNothing(DrillDataSet) Then
                                                    DrillDataSet = CDsLoop
                                                Else
                                                    DrillDataSet.Merge(CDsLoop)
                                                End If

                                            Catch ex As Exception
                                                ' As in the first block, only the last failing day
                                                ' is kept for the message after the loop.
                                                DrillErr = CelValue & vbCrLf & ex.Message
                                            End Try
                                        Next

                                        OleDbConnectionLoop.Close()
                                        EndProgressBar()
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        ' From here on cDs holds the detail rows, as in the first
                                        ' block.
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet

                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If

                                        ' This block finishes with the form's ExportToExcel.
                                        .ExportToExcel()
                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try

                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg,
                                  "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If
                Else
                    ' The Summary branch of the second block mirrors the first block's Summary
                    ' branch, with the primary column and the secondary period.
                    DetailsOrSummary = "Summary"
                    gReSecFld = FirstTextChoose
                    gReMinVal = FirstFrom
                    gReMaxVal = FirstTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

                    Call EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1) 'NotdttemplateGeneration
                    Else

                        ' In VB, a string compared with = Nothing is also True when it is empty,
                        ' so the ungrouped query runs whenever no group list was built.
                        If gReGroupBy = Nothing Then

                            gREQryStr = "SELECT (Format([" & FirstTextChoose & "],'dd-MMM-yyyy')) as [" & FirstTextChoose & "], Count(Format([" & FirstTextChoose & "],'dd-MMM-yyyy')) as [Count_" & FirstTextChoose & "] FROM [" & gReFirstFld & "] WHERE [" & FirstTextChoose & "] NOT BETWEEN CDate('" & FirstFrom & "') AND CDate('" & FirstTo & "') Group By Format([" & FirstTextChoose & "],'dd-MMM-yyyy')"

                        Else

                            ' Group columns appear in both SELECT and GROUP BY, giving one count
                            ' per day for each combination of group values.
                            gREQryStr = "SELECT  (Format([" & FirstTextChoose & "],'dd-MMM-yyyy')) as [" & FirstTextChoose & "]," + gReGroupBy + ", Count(Format([" & FirstTextChoose & "],'dd-MMM-yyyy')) as [Count_" & FirstTextChoose & "] FROM [" & gReFirstFld & "] WHERE [" & FirstTextChoose & "] NOT BETWEEN CDate('" & FirstFrom & "') AND CDate('" & FirstTo & "') Group By Format([" & FirstTextChoose & "],'dd-MMM-yyyy')," + gReGroupBy + ""

                        End If

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim form = New FrmNavigate

                        With form
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    .ExportToExcel()
                                End If


                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg,
                                  "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If

                End If

                '----------------------------------------etc----------------------------------
            Catch ex As Exception
                ' Handled as in the first block: the bar ends, the message shows, and the form
                ' stays open.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If

        ' Third block: finds values in the secondary date column that never appear exactly in the
        ' primary date column, using a LEFT JOIN of the sheet with itself.
        If chk_WithinDate.Checked = True Then
            'load resultform

            Call StartPrB()

            TypeofValidation = "WithinPeriod"

            gReGroupBy = Nothing
            ' This local list holds the same group fields prefixed with m1., because both sides of
            ' the self-join expose the same column names and the grouped join query needs the
            ' prefix.
            Dim gReGroupByPriHavFields As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    ' Both lists are built in one pass: fields A and B give "[A],[B]," and
                    ' "m1.[A],m1.[B]," before the trims below.
                    gReGroupBy = gReGroupBy + "[" + lstGrpSelFlds.CheckedItems.Item(i).ToString + "]" + ","
                    gReGroupByPriHavFields = gReGroupByPriHavFields + "m1.[" + lstGrpSelFlds.CheckedItems.Item(i).ToString + "]" + ","
                Next

                ' Both trims run only inside this If, where at least one field was added, so
                ' neither list is Nothing when trimmed.
                gReGroupByPriHavFields = gReGroupByPriHavFields.TrimEnd(",")

                gReGroupBy = gReGroupBy.TrimEnd(",")

            End If

            Try
                'End Date Variables()

                'code for first two date columns
                Dim SecFirstColChoose As String = cb_PriDateCol.SelectedItem.ToString
                ' The names are crossed: SecFirstColChoose holds the primary column, which is the
                ' lookup side, and FirstSecColChoose holds the secondary column, whose values are
                ' checked.
                Dim FirstSecColChoose As String = cb_SecDateCol.SelectedItem.ToString
                ValidateSelFld = FirstSecColChoose
                '========================================================================
                'code for First DateTimePicker
                Dim SecFilFrom As String = dtp_PriFrom.Value.ToString
                Dim SecFilTo As String = dtp_PriTo.Value.ToString
                'end

                gReFirstFld = FirstFldname + "$"
                GFName = "ValidateDate"

                gReIncrVal = "Within_Avl_In_Pri"

                '(+)AutomationRerun_REF
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    ' Unlike the first two blocks, this one sets gReRngFrom, to the primary column
                    ' name, so ALgReRngFrom carries it.
                    gReRngFrom = SecFirstColChoose
                    gReSecFld = FirstSecColChoose
                    gReMinVal = SecFilFrom
                    gReMaxVal = SecFilTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

                    Call EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1) 'NotdttemplateGeneration
                    Else

                        ' Each m1 row is paired with m2 rows whose primary value equals the m1
                        ' secondary value exactly, time included. A row with no partner keeps m2
                        ' Null and is listed. For example, a secondary value of day D at 10:00 is
                        ' listed when the primary column holds only day D at 09:00. A blank
                        ' secondary cell matches nothing and also survives the WHERE.
                        gREQryStr = "SELECT DISTINCT Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy') as [" & FirstSecColChoose & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & FirstSecColChoose & "] = m2.[" & SecFirstColChoose & "]) WHERE m2.[" & SecFirstColChoose & "] IS NULL"

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim form = New FrmNavigate

                        With form
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)
                                        DrillDataSet = New DataSet()
                                        Dim OcmdLoop As OleDbCommand = Nothing
                                        Dim OleDbDataAdapterLoop As OleDbDataAdapter = Nothing
                                        Dim CDsLoop As New DataSet
                                        Dim DrillErr As String = Nothing
                                        Dim OleDbConnectionLoop As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        OleDbConnectionLoop.Open()

                                        ' The drill-down walks the day list bound to the grid and
                                        ' fetches the display fields of every row whose secondary
                                        ' column falls on each listed day.
                                        For LoopCnt As Integer = 0 To .DataGridView1.Rows.Count - 1

                                            Dim gREQryStrLoop As String
                                            gREQryStrLoop = Nothing

                                            CelValue = .DataGridView1.Rows(LoopCnt).Cells(0).Value

                                            ' The day is compared as literal text produced by the
                                            ' same Format pattern on the same column, so the texts
                                            ' match.
                                            gREQryStrLoop = "Select " + SelQryStr + " From [" & gReFirstFld & "] WHERE Format([" & FirstSecColChoose & "],'dd-MMM-yyyy') = '" & CelValue & "'"

                                            Try
                                                CDsLoop = New DataSet
                                                OcmdLoop = New OleDb.OleDbCommand(gREQryStrLoop, OleDbConnectionLoop)
                                                '(+)AutomationRerun_REF
                                                OcmdLoop.CommandType = CommandType.Text
                                                OcmdLoop.CommandTimeout = 300
                                                AssignParameters(OcmdLoop, Nothing)
                                                OleDbDataAdapterLoop = New OleDb.OleDbDataAdapter(OcmdLoop)
                                                OleDbDataAdapterLoop.Fill(CDsLoop)
                                                OcmdLoop.Cancel()
                                                If IsNothing(DrillDataSet) Then
                                                    DrillDataSet = CDsLoop
                                                Else
                                                    DrillDataSet.Merge(CDsLoop)
                                                End If

                                            Catch ex As Exception
                                                DrillErr = CelValue & vbCrLf & ex.Message
                                            End Try

                                        Next

                                        OleDbConnectionLoop.Close()
                                        EndProgressBar()
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet

                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If

                                        ' This block ends with the form's ExportToExcel on the
                                        ' merged detail rows.
                                        .ExportToExcel()
                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try

                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg,
                                  "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If
                Else
                    ' The Summary branch uses the same self-join as the Details list but counts
                    ' rows instead of listing distinct days.
                    DetailsOrSummary = "Summary"
                    gReRngFrom = SecFirstColChoose
                    gReSecFld = FirstSecColChoose
                    gReMinVal = SecFilFrom
                    gReMaxVal = SecFilTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

                    Call EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1) 'NotdttemplateGeneration
                    Else

                        'load resultform

                        If gReGroupBy = Nothing Then

                            ' This counts how many secondary rows hold each missing value.
                            ' Grouping is on the formatted m1 day, so the same day with different
                            ' times gives one row.
                            gREQryStr = "SELECT Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy') as [" & FirstSecColChoose & "],Count(Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy')) as [Count_" & FirstSecColChoose & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & FirstSecColChoose & "] = m2.[" & SecFirstColChoose & "]) WHERE m2.[" & SecFirstColChoose & "] IS NULL Group By Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy')"

                        Else

                            ' The grouped form uses the m1.-prefixed list in both SELECT and GROUP
                            ' BY, so group values come from the checked row's side of the join; on
                            ' the m2 side every column is Null for each kept row.
                            gREQryStr = "SELECT Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy') as [" & FirstSecColChoose & "]," + gReGroupByPriHavFields + ",Count(Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy')) as [Count_" & FirstSecColChoose & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & FirstSecColChoose & "] = m2.[" & SecFirstColChoose & "]) WHERE m2.[" & SecFirstColChoose & "] IS NULL Group By Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy')," + gReGroupByPriHavFields + ""

                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim form = New FrmNavigate

                        With form
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    .ExportToExcel()
                                End If


                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg,
                                  "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If

                End If

                '----------------------------------------etc----------------------------------
            Catch ex As Exception
                ' Unlike the first two blocks, a failure here also sets the Excel application's
                ' DisplayAlerts and ScreenUpdating back to True and then closes this form.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Me.Close does not leave this Sub, so the fourth block's If is still evaluated
                ' after the form is closed.
                Me.Close()
            End Try

        End If

        ' Fourth block, the third one mirrored: finds primary-column values with no exact equal in
        ' the secondary column.
        If chk_WithinDate1.Checked = True Then
            'load resultform

            Call StartPrB()

            TypeofValidation = "WithinPeriod"

            ' Rebuilt from scratch, since the third block may have left gReGroupBy set; the m1.
            ' list is a fresh local inside this If.
            gReGroupBy = Nothing
            Dim gReGroupByPriHavFields As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    gReGroupBy = gReGroupBy + "[" + lstGrpSelFlds.CheckedItems.Item(i).ToString + "]" + ","
                    gReGroupByPriHavFields = gReGroupByPriHavFields + "m1.[" + lstGrpSelFlds.CheckedItems.Item(i).ToString + "]" + ","
                Next

                gReGroupByPriHavFields = gReGroupByPriHavFields.TrimEnd(",")

                gReGroupBy = gReGroupBy.TrimEnd(",")

            End If

            Try
                'End Date Variables()
                'code for first two date columns

                Dim SecFirstColChoose As String = cb_SecDateCol.SelectedItem.ToString
                ' Roles swap again: SecFirstColChoose is now the secondary column, the lookup
                ' side, and FirstSecColChoose the primary column, whose values are checked.
                Dim FirstSecColChoose As String = cb_PriDateCol.SelectedItem.ToString
                ValidateSelFld = FirstSecColChoose

                '========================================================================

                'code for First DateTimePicker
                Dim SecFilFrom As String = dtp_SecFrom.Value.ToString
                ' As in the third block, these full picker values are only recorded in the shared
                ' and audit variables, not used in the queries.
                Dim SecFilTo As String = dtp_SecTo.Value.ToString
                'end

                gReFirstFld = FirstFldname + "$"
                GFName = "ValidateDate"

                gReIncrVal = "Within_Avl_In_Sec"

                '(+)AutomationRerun_REF
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    ' gReRngFrom carries the secondary column name in this block, the reverse of
                    ' the third block.
                    gReRngFrom = SecFirstColChoose
                    gReSecFld = FirstSecColChoose
                    gReMinVal = SecFilFrom
                    gReMaxVal = SecFilTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

                    Call EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1) 'NotdttemplateGeneration
                    Else


                        ' Lists each primary-column day that holds at least one value with no
                        ' exact equal, time included, anywhere in the secondary column.
                        gREQryStr = "SELECT DISTINCT Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy') as [" & FirstSecColChoose & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & FirstSecColChoose & "] = m2.[" & SecFirstColChoose & "]) WHERE m2.[" & SecFirstColChoose & "] IS NULL"

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim form = New FrmNavigate

                        With form
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)
                                        DrillDataSet = New DataSet()
                                        Dim OcmdLoop As OleDbCommand = Nothing
                                        Dim OleDbDataAdapterLoop As OleDbDataAdapter = Nothing
                                        Dim CDsLoop As New DataSet
                                        Dim DrillErr As String = Nothing
                                        Dim OleDbConnectionLoop As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        OleDbConnectionLoop.Open()

                                        For LoopCnt As Integer = 0 To .DataGridView1.Rows.Count - 1

                                            Dim gREQryStrLoop As String
                                            gREQryStrLoop = Nothing

                                            CelValue = .DataGridView1.Rows(LoopCnt).Cells(0).Value

                                            ' The day text from the grid is matched against the
                                            ' primary column formatted with the same pattern, so
                                            ' every row on that day is fetched with the display
                                            ' fields.
                                            gREQryStrLoop = "Select " + SelQryStr + " From [" & gReFirstFld & "] WHERE Format([" & FirstSecColChoose & "],'dd-MMM-yyyy') = '" & CelValue & "'"

                                            Try
                                                CDsLoop = New DataSet
                                                OcmdLoop = New OleDb.OleDbCommand(gREQryStrLoop, OleDbConnectionLoop)
                                                '(+)AutomationRerun_REF
                                                OcmdLoop.CommandType = CommandType.Text
                                                OcmdLoop.CommandTimeout = 300
                                                AssignParameters(OcmdLoop, Nothing)
                                                OleDbDataAdapterLoop = New OleDb.OleDbDataAdapter(OcmdLoop)
                                                OleDbDataAdapterLoop.Fill(CDsLoop)
                                                OcmdLoop.Cancel()
                                                If IsNothing(DrillDataSet) Then
                                                    DrillDataSet = CDsLoop
                                                Else
                                                    DrillDataSet.Merge(CDsLoop)
                                                End If

                                            Catch ex As Exception
                                                DrillErr = CelValue & vbCrLf & ex.Message
                                            End Try

                                        Next
                                        OleDbConnectionLoop.Close()
                                        EndProgressBar()
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet

                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If

                                        ' The merged detail rows now in cDs and the grid are
                                        ' exported by the form's ExportToExcel.
                                        .ExportToExcel()
                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try

                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg,
                                  "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If
                Else
                    DetailsOrSummary = "Summary"
                    gReRngFrom = SecFirstColChoose
                    gReSecFld = FirstSecColChoose
                    gReMinVal = SecFilFrom
                    gReMaxVal = SecFilTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

                    Call EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1) 'NotdttemplateGeneration
                    Else

                        If gReGroupBy = Nothing Then

                            ' The count is of m1 rows without a partner, grouped by their day;
                            ' each such primary row adds one to its day's count.
                            gREQryStr = "SELECT Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy') as [" & FirstSecColChoose & "],Count(Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy')) as [Count_" & FirstSecColChoose & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & FirstSecColChoose & "] = m2.[" & SecFirstColChoose & "]) WHERE m2.[" & SecFirstColChoose & "] IS NULL Group By Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy')"

                        Else

                            ' Grouping adds the m1.-prefixed fields to both SELECT and GROUP BY,
                            ' so counts split per day and per group value, as in the third block.
                            gREQryStr = "SELECT Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy') as [" & FirstSecColChoose & "]," + gReGroupByPriHavFields + ",Count(Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy')) as [Count_" & FirstSecColChoose & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & FirstSecColChoose & "] = m2.[" & SecFirstColChoose & "]) WHERE m2.[" & SecFirstColChoose & "] IS NULL Group By Format(m1.[" & FirstSecColChoose & "],'dd-MMM-yyyy')," + gReGroupByPriHavFields + ""

                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim form = New FrmNavigate

                        With form
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    .ExportToExcel()
                                End If

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg,
                                  "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If

                End If
                '----------------------------------------etc----------------------------------
            Catch ex As Exception
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' As in the third block, the form is closed after the message; the code below
                ' still runs because Close does not exit the Sub.
                Me.Close()

            End Try

            ' This call sits inside the fourth If, so it runs only when the fourth block ran,
            ' after its Try has finished either way.
            Call EndProgressBar()
        End If

    End Sub
End Class
