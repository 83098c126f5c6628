' Runs up to four date checks on one worksheet, which it reads as a table through the ACE OLE DB
' provider. Two checks flag rows whose date lies outside a chosen period, and two flag date values
' in one column that equal no value in the other date column. The ticked boxes choose the checks,
' which run in a fixed order. Each check builds its SQL into gREQryStr, mirrors its settings into
' the shared gRe fields and their ALgRe audit copies, calls FrmResultsEarlyBinding and reads cDs.
' Details mode drills each flagged day back to full rows, Summary mode counts rows per day, and
' template mode only logs the step.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_NewDate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The input gates come first, and until they all pass only resultform and DetailsOrSummary
    ''' have changed. Each ticked check then runs inside its own Try, so an error, an empty result
    ''' or template mode ends only that check. All four checks write the same shared gRe fields, so
    ''' once the method returns those fields hold the settings of the last check that ran.
    ''' </summary>
    Private Sub ValidateSingleSheets()
        ' Both values are reset before the gates, so an early Exit Sub never leaves behind a value
        ' from a previous run.
        resultform = False
        DetailsOrSummary = ""
        ' Both date columns must be chosen even when only the outlier checks are ticked, though
        ' each of those reads just one column.
        If cb_PriDateCol.SelectedItem = Nothing Then
            ErrorProvider1.SetError(cb_PriDateCol, "Select the Primary Date to validate.")
            Exit Sub
        End If
        If cb_SecDateCol.SelectedItem = Nothing Then
            ErrorProvider1.SetError(cb_SecDateCol, "Select the Secondary Date to validate.")
            Exit Sub
        End If
        ' If all four boxes are unticked, nothing below would run, so the method stops here with a
        ' message and changes nothing else.
        If chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
            MessageBox.Show("Select atleast one type of validation to be performed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Passing this gate means selFldsByDet below receives at least one bracketed name, so its
        ' TrimEnd call never runs on Nothing and every drill query has a column list.
        If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' resultform is True only when exactly one of the four boxes is ticked. For example, with
        ' the first outlier box and the first within-date box both ticked, control falls to the
        ' Else. resultform is then False, and each check writes its results out instead of opening
        ' the modal result form.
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
        ' cb_PrimarySht must have a selection. It is not checked by the gates above, and calling
        ' ToString on an empty selection throws here, before any Try, so the exception leaves the
        ' method.
        Dim PrimarySht As String = Nothing
        PrimarySht = cb_PrimarySht.SelectedItem.ToString
        ' Only the first check relies on this call. The other three call StartPrB again at their
        ' start.
        StartPrB()
        Dim selFldsByDet As String = Nothing
        ' The shared list is cleared and then refilled with the checked display items, so entries
        ' from an earlier run do not pile up.
        gRESelFld_ToDis.Clear()
        For selFldsByDetLst As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
            ' The checked item objects themselves go into the list, while the next line builds
            ' their bracketed text for the SQL column list.
            gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(selFldsByDetLst))
            selFldsByDet = selFldsByDet & "[" & lstSelFldsToDisplay.CheckedItems(selFldsByDetLst).ToString & "],"
        Next
        ' For example, checked Name and Amount build "[Name],[Amount],", and TrimEnd drops the
        ' final comma to give the column list used by the drill queries in every check.
        selFldsByDet = selFldsByDet.TrimEnd(CChar(","))
        ' This is set once for all four checks, since every query below reads the same sheet.
        SinglsheetOrMultipleSheet = "Single"

        ' First check: rows whose value in the column chosen in cb_SecDateCol lies outside the
        ' primary period set by dtp_PriFrom and dtp_PriTo.
        If chk_outliers.Checked = True Then
            gReIncrVal = "Beyond_Avl_In_Pri"
            TypeofValidation = "BeyondPeriod"
            ' gReGroupBy is reset before it is rebuilt, so a grouping from an earlier check or run
            ' does not carry over when no group field is ticked. The list is built only when
            ' something is ticked, because TrimEnd on Nothing would throw.
            gReGroupBy = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim GrpSelFlds As String = Nothing
                For GrpSelFldsLst As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    GrpSelFlds = GrpSelFlds & "[" & lstGrpSelFlds.CheckedItems(GrpSelFldsLst).ToString & "],"
                Next
                ' For example, ticked Region and Dept give "[Region],[Dept]". The Summary path
                ' pastes this string into both the SELECT list and the GROUP BY.
                gReGroupBy = GrpSelFlds.TrimEnd(CChar(","))
            End If

            Try
                Dim PriDateColnl As String = Nothing
                ' In this check PriDateColnl holds the column from cb_SecDateCol, and the second
                ' check swaps the combos. So each date column is tested against the period of the
                ' other side.
                PriDateColnl = cb_SecDateCol.SelectedItem.ToString
                ' ValidateSelFld receives the column whose days this check reports.
                ValidateSelFld = PriDateColnl
                Dim DateFrom As String = Nothing
                ' DateTimePicker.Value.ToString uses the current culture's date and time pattern. The
                ' From day counts from midnight and the To day up to its last second, whatever time
                ' of day the pickers hold. This text is placed straight into the SQL as the period bound.
                DateFrom = dtp_PriFrom.Value.Date.ToString
                Dim DateTo As String = Nothing
                ' For example, a picker on day D at 14:30 gives D 00:00:00 from Date. Adding one
                ' day gives D+1 00:00:00, and subtracting one second gives D 23:59:59, so the
                ' BETWEEN range covers every time on the last day.
                DateTo = dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1).ToString
                ' ACE exposes a worksheet as a table named by the sheet name followed by $, so a
                ' sheet called Sales is queried as [Sales$].
                gReFirstFld = PrimarySht & "" & "$"
                GFName = "ValidateDate"

                ' rb_Details selects the drill-down path, and any other state of the radio buttons
                ' takes the Summary path further down.
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReSecFld = PriDateColnl
                    gReMinVal = DateFrom
                    gReMaxVal = DateTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"
                    ' EmptyAuditLogVariables runs before the ALgRe copies are filled.
                    ' gReActualcond, gReCondtoDisp, gReRngFrom and gReTblNo are not assigned in
                    ' this check. Their copies therefore take whatever those fields already hold,
                    ' and gReRngFrom may still hold a column set by a within-date check of an
                    ' earlier run.
                    EmptyAuditLogVariables()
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

                    ' In template mode the step is logged and Exit Try leaves only this block, so
                    ' the next ticked check still runs.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                        Exit Try
                    Else
                        ' DISTINCT over the formatted day gives one row per day outside the
                        ' period, not one row per record. These day strings are the keys that the
                        ' drill loop below looks up one at a time. For example, five rows spread
                        ' over two days outside the period yield two rows here.
                        gREQryStr = "SELECT Distinct Format([" & PriDateColnl & "],'dd-MMM-yyyy') as [" & PriDateColnl & "] FROM [" & gReFirstFld & "] WHERE [" & PriDateColnl & "] NOT BETWEEN CDate('" & DateFrom & "') AND CDate('" & DateTo & "')"
                        ' s receives the full path of the active workbook, and the drill
                        ' connection below opens that file as its data source.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frm As FrmNavigate = New FrmNavigate()
                        With frm
                            ' The query is placed in gREQryStr before this call, and only when the
                            ' call returns True is cDs.Tables(0) read as the result.
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' Exit Try leaves only this block, so an empty result
                                    ' here still lets every later ticked check run.
                                    .Dispose()
                                    Exit Try
                                Else
                                    Try
                                        ' The day list is bound first because the loop below reads
                                        ' each day back from the grid's first column.
                                        .DataGridView1.DataSource = cDs.Tables(0)
                                        ' A fresh DataSet for each check keeps the rows drilled by
                                        ' an earlier check out of this one.
                                        DrillDataSet = New DataSet
                                        Dim DrillDown_OleDbCommand As OleDbCommand = Nothing
                                        Dim DrillDown_OleDbDataAdapter As OleDbDataAdapter = Nothing
                                        Dim DrillDown_DS As DataSet = New DataSet
                                        Dim DrillErr As String = Nothing
                                        ' One connection serves every drill query in this check.
                                        ' HDR=YES makes the first sheet row supply the column
                                        ' names that the bracketed SQL names refer to.
                                        Dim myDrillDown_OleDbConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        myDrillDown_OleDbConnection.Open()
                                        ' The loop runs one query per listed day, so N distinct
                                        ' days cost N scans of the whole sheet, each limited by a
                                        ' CommandTimeout of 300 seconds.
                                        For DGV_Row = 0 To .DataGridView1.Rows.Count - 1
                                            Dim DrillSqlStmt As String = Nothing
                                            ' CelValue takes the day text from column 0, the only
                                            ' column the DISTINCT query returns.
                                            CelValue = .DataGridView1.Rows(DGV_Row).Cells(0).Value
                                            ' In this check the grid text is passed through the
                                            ' same dd-MMM-yyyy Format before the comparison. Only
                                            ' the checked display fields are selected.
                                            DrillSqlStmt = "Select " & selFldsByDet & " From [" & gReFirstFld & "] WHERE Format([" & PriDateColnl & "],'dd-MMM-yyyy') = Format('" & CelValue & "','dd-MMM-yyyy')"

                                            ' A drill query that throws is noted and the loop
                                            ' goes on. The rows for that date are then absent from
                                            ' DrillDataSet, and one message after the loop names it.
                                            Try
                                                ' A new DataSet for each day holds only that day's
                                                ' rows until they are merged.
                                                DrillDown_DS = New DataSet
                                                DrillDown_OleDbCommand = New OleDbCommand(DrillSqlStmt, myDrillDown_OleDbConnection)
                                                DrillDown_OleDbCommand.CommandType = CommandType.Text
                                                DrillDown_OleDbCommand.CommandTimeout = 300
                                                AssignParameters(DrillDown_OleDbCommand, Nothing)
                                                DrillDown_OleDbDataAdapter = New OleDbDataAdapter(DrillDown_OleDbCommand)
                                                ' Fill without a table name puts its rows into a
                                                ' table called Table. Each Merge into DrillDataSet
                                                ' therefore lands in that same table, and Tables(0)
                                                ' ends up holding the rows of all days that
                                                ' succeeded.
                                                DrillDown_OleDbDataAdapter.Fill(DrillDown_DS)
                                                DrillDown_OleDbCommand.Cancel()
                                                If IsNothing(DrillDataSet) Then
                                                    DrillDataSet = DrillDown_DS
                                                Else
                                                    DrillDataSet.Merge(DrillDown_DS)
                                                End If
                                            Catch Excep As Exception
                                                ' Each failure overwrites DrillErr, so when several
                                                ' days fail, the message after the loop names only
                                                ' the last of them.
                                                DrillErr = CelValue & vbCrLf & Excep.Message
                                            End Try
                                        Next
                                        ' The connection is closed once, after every day has been
                                        ' queried, instead of being reopened for each day.
                                        myDrillDown_OleDbConnection.Close()
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        ' If every drill query failed, DrillDataSet has no table,
                                        ' so Tables(0) throws and the catch below reports Error in
                                        ' Result Binding.
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        ' cDs now refers to the drilled rows instead of the day
                                        ' list, so any later reader of cDs sees full records.
                                        cDs = DrillDataSet
                                        EndProgressBar()
                                        ' When several checks are ticked, this check hands its
                                        ' rows to Load_to_Excel_Sheet and opens no dialog. When it
                                        ' is the only check, the result form opens modally and is
                                        ' disposed after it closes.
                                        If resultform = False Then
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If
                                            Load_to_Excel_Sheet()
                                        Else
                                            .ShowDialog()
                                            .Dispose()
                                        End If


                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                End If
                            Else
                                ' When FrmResultsEarlyBinding returns False, Excel's alerts and
                                ' screen updating are set back to True before the message, which
                                ' appends WINCER_Err_Msg.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            .Dispose()
                        End With
                    End If
                Else
                    ' The Summary path fills the same shared fields and audit copies as Details,
                    ' then counts rows per day instead of drilling down.
                    DetailsOrSummary = "Summary"


                    gReSecFld = PriDateColnl
                    gReMinVal = DateFrom
                    gReMaxVal = DateTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"
                    EmptyAuditLogVariables()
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

                    ' Option Compare Text at the top of the file makes this comparison ignore
                    ' case, so "yes" or "YES" also selects template mode.
                    If eCTemp = "Yes" Then
                        ' Summary mode logs the step in the same way, and no query is built or run
                        ' while template mode is on.
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                        Exit Try
                    End If
                    If gReGroupBy = Nothing Then
                        ' The SELECT shows the formatted day and GROUP BY uses the same formatted
                        ' day, so values on the same day with different times of day fall into
                        ' one row with one count.
                        gREQryStr = "SELECT (Format([" & PriDateColnl & "],'dd-MMM-yyyy')) as [" & PriDateColnl & "], Count(Format([" & PriDateColnl & "],'dd-MMM-yyyy')) as [Count_" & PriDateColnl & "] FROM [" & gReFirstFld & "] WHERE [" & PriDateColnl & "] NOT BETWEEN CDate('" & DateFrom & "') AND CDate('" & DateTo & "') Group By Format([" & PriDateColnl & "],'dd-MMM-yyyy')"
                    Else
                        ' Every non-aggregated column must also appear in GROUP BY, so gReGroupBy
                        ' goes into both places, and each day then splits by those field values.
                        ' For example, three rows on day D, two with Region A and one with Region
                        ' B, give two rows with counts 2 and 1.
                        gREQryStr = "SELECT  (Format([" & PriDateColnl & "],'dd-MMM-yyyy')) as [" & PriDateColnl & "]," & gReGroupBy & ", Count(Format([" & PriDateColnl & "],'dd-MMM-yyyy')) as [Count_" & PriDateColnl & "] FROM [" & gReFirstFld & "] WHERE [" & PriDateColnl & "] NOT BETWEEN CDate('" & DateFrom & "') AND CDate('" & DateTo & "') Group By Format([" & PriDateColnl & "],'dd-MMM-yyyy')," & gReGroupBy & ""
                    End If
                    ' Summary rows come straight from FrmResultsEarlyBinding, so this path opens
                    ' no second connection and needs no drill loop.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim frm As FrmNavigate = New FrmNavigate()
                    With frm
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Try
                            Else
                                ' Rows go out exactly as the query returned them. As in Details,
                                ' resultform chooses between exporting and showing the modal form.
                                If resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If
                            End If
                        Else
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End With
                End If
            Catch ex As Exception
                ' This stops the progress bar and shows the error, and execution continues with the
                ' next ticked check. The within-date blocks also restore Excel's alerts and screen
                ' updating and close the form.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If
        ' Second check: the mirror of the first. It tests the column chosen in cb_PriDateCol
        ' against the secondary period from dtp_SecFrom and dtp_SecTo.
        If chk_outliers1.Checked = True Then
            ' Each later check restarts the progress bar, because the check before it may already
            ' have ended the bar through EndProgressBar.
            StartPrB()
            gReIncrVal = "Beyond_Avl_In_Sec"
            TypeofValidation = "BeyondPeriod"
            ' The group list is rebuilt from scratch, since the first check may have left its own
            ' value in gReGroupBy.
            gReGroupBy = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim GrpSelFlds As String = Nothing
                For GrpSelFldsLst As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    GrpSelFlds = GrpSelFlds & "[" & lstGrpSelFlds.CheckedItems(GrpSelFldsLst).ToString & "],"
                Next
                gReGroupBy = GrpSelFlds.TrimEnd(CChar(","))
            End If
            Try
                Dim PriDateColnl As String = Nothing
                ' Here PriDateColnl really does come from cb_PriDateCol, the reverse of the first
                ' check.
                PriDateColnl = cb_PriDateCol.SelectedItem.ToString
                ValidateSelFld = PriDateColnl
                Dim DateFrom As String = Nothing
                DateFrom = dtp_SecFrom.Value.Date.ToString
                Dim DateTo As String = Nothing
                ' These are the same whole-day bounds as in the first check, taken here from the
                ' secondary pickers.
                DateTo = dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1).ToString
                gReFirstFld = PrimarySht & "" & "$"
                GFName = "ValidateDate"

                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReSecFld = PriDateColnl
                    gReMinVal = DateFrom
                    gReMaxVal = DateTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"
                    EmptyAuditLogVariables()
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

                    ' In template mode the step is logged and this check goes no further, so the
                    ' within-date checks still get their turn.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                        Exit Try
                    Else
                        ' This is the same one-row-per-day DISTINCT query as in the first check,
                        ' here over the primary-date column.
                        gREQryStr = "SELECT Distinct Format([" & PriDateColnl & "],'dd-MMM-yyyy') as [" & PriDateColnl & "] FROM [" & gReFirstFld & "] WHERE [" & PriDateColnl & "] NOT BETWEEN CDate('" & DateFrom & "') AND CDate('" & DateTo & "')"
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frm As FrmNavigate = New FrmNavigate()
                        With frm
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                Else
                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)
                                        DrillDataSet = New DataSet
                                        Dim DrillDown_OleDbCommand As OleDbCommand = Nothing
                                        Dim DrillDown_OleDbDataAdapter As OleDbDataAdapter = Nothing
                                        Dim DrillDown_DS As DataSet = New DataSet
                                        Dim DrillErr As String = Nothing
                                        Dim myDrillDown_OleDbConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        myDrillDown_OleDbConnection.Open()
                                        ' The loop bound is read from the grid after this check's
                                        ' day list is bound, so every listed day gets one drill
                                        ' query.
                                        For DGV_Row = 0 To .DataGridView1.Rows.Count - 1
                                            Dim DrillSqlStmt As String = Nothing
                                            CelValue = .DataGridView1.Rows(DGV_Row).Cells(0).Value
                                            ' Unlike the first check's drill, the grid text is
                                            ' compared unchanged with the formatted column. Both
                                            ' sides are dd-MMM-yyyy text, so a row matches only
                                            ' when the two strings are identical.
                                            DrillSqlStmt = "Select " & selFldsByDet & " From [" & gReFirstFld & "] WHERE Format([" & PriDateColnl & "],'dd-MMM-yyyy') = '" & CelValue & "'"
                                            Try
                                                DrillDown_DS = New DataSet
                                                DrillDown_OleDbCommand = New OleDbCommand(DrillSqlStmt, myDrillDown_OleDbConnection)
                                                DrillDown_OleDbCommand.CommandType = CommandType.Text
                                                DrillDown_OleDbCommand.CommandTimeout = 300
                                                AssignParameters(DrillDown_OleDbCommand, Nothing)
                                                DrillDown_OleDbDataAdapter = New OleDbDataAdapter(DrillDown_OleDbCommand)
                                                DrillDown_OleDbDataAdapter.Fill(DrillDown_DS)
                                                DrillDown_OleDbCommand.Cancel()
                                                If IsNothing(DrillDataSet) Then
                                                    DrillDataSet = DrillDown_DS
                                                Else
                                                    DrillDataSet.Merge(DrillDown_DS)
                                                End If
                                            Catch Excep As Exception
                                                DrillErr = CelValue & vbCrLf & Excep.Message
                                            End Try
                                        Next
                                        myDrillDown_OleDbConnection.Close()
                                        ' Here the progress bar ends before any drill error is
                                        ' shown, whereas the first check ends it after rebinding
                                        ' the grid.
                                        EndProgressBar()
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet
                                        ' When several checks are ticked, this check exports
                                        ' through the form's ExportToExcel, whereas the first
                                        ' check's Details path calls Load_to_Excel_Sheet.
                                        If resultform = False Then
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If
                                            .ExportToExcel()
                                        Else
                                            .ShowDialog()
                                            .Dispose()
                                        End If


                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                End If
                            Else
                                ' As in the first check, a False binding result restores Excel's
                                ' alerts and screen updating before the message.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If

                Else
                    ' The Summary path mirrors the first check's counting queries, with the
                    ' primary-date column tested against the secondary period.
                    DetailsOrSummary = "Summary"


                    gReSecFld = PriDateColnl
                    gReMinVal = DateFrom
                    gReMaxVal = DateTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"
                    EmptyAuditLogVariables()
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
                        AddTo_TemplateLog(1)
                        Exit Try
                    Else
                        ' With no group field ticked, the count is per day only. Otherwise the
                        ' bracketed gReGroupBy names are added to both SELECT and GROUP BY.
                        If gReGroupBy = Nothing Then
                            gREQryStr = "SELECT (Format([" & PriDateColnl & "],'dd-MMM-yyyy')) as [" & PriDateColnl & "], Count(Format([" & PriDateColnl & "],'dd-MMM-yyyy')) as [Count_" & PriDateColnl & "] FROM [" & gReFirstFld & "] WHERE [" & PriDateColnl & "] NOT BETWEEN CDate('" & DateFrom & "') AND CDate('" & DateTo & "') Group By Format([" & PriDateColnl & "],'dd-MMM-yyyy')"
                        Else
                            gREQryStr = "SELECT  (Format([" & PriDateColnl & "],'dd-MMM-yyyy')) as [" & PriDateColnl & "]," & gReGroupBy & ", Count(Format([" & PriDateColnl & "],'dd-MMM-yyyy')) as [Count_" & PriDateColnl & "] FROM [" & gReFirstFld & "] WHERE [" & PriDateColnl & "] NOT BETWEEN CDate('" & DateFrom & "') AND CDate('" & DateTo & "') Group By Format([" & PriDateColnl & "],'dd-MMM-yyyy')," & gReGroupBy & ""
                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frm As FrmNavigate = New FrmNavigate()
                        With frm
                            If FrmResultsEarlyBinding() Then
                                ' Zero rows means every primary-date value lies inside the
                                ' secondary period, and Exit Try moves on to the within-date
                                ' checks.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                Else
                                    If resultform = False Then
                                        .ExportToExcel()
                                    Else
                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If
            Catch ex As Exception
                ' This catch does not touch Excel's alerts or screen updating and does not close
                ' the form, unlike the catches of the within-date checks.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If

        ' Third check: finds secondary-date values that equal no primary-date value anywhere in
        ' the sheet. The period pickers play no part in its SQL.
        If chk_WithinDate.Checked Then
            StartPrB()
            TypeofValidation = "WithinPeriod"
            gReGroupBy = Nothing
            Dim selFldsGrp As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                For selFldsByGrpLst As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    ' The group list is built in two forms. gReGroupBy keeps plain bracketed names
                    ' for the shared field, while selFldsGrp adds the m1. prefix because the
                    ' self-join below has every column twice and a bare name would be ambiguous.
                    ' For example, Region gives [Region] and m1.[Region].
                    gReGroupBy = gReGroupBy & "[" & lstGrpSelFlds.CheckedItems(selFldsByGrpLst).ToString & "],"
                    selFldsGrp = selFldsGrp & "m1.[" & lstGrpSelFlds.CheckedItems(selFldsByGrpLst).ToString & "],"
                Next
                selFldsGrp = selFldsGrp.TrimEnd(CChar(","))
                gReGroupBy = gReGroupBy.TrimEnd(CChar(","))
            End If
            Try
                Dim PriDateColnl As String = Nothing
                ' Both combos are read in their natural roles here, and the fourth check swaps
                ' them.
                PriDateColnl = cb_PriDateCol.SelectedItem.ToString
                Dim SecDateColnl As String = Nothing
                SecDateColnl = cb_SecDateCol.SelectedItem.ToString
                ' ValidateSelFld receives the secondary column, whose unmatched days this check
                ' reports.
                ValidateSelFld = SecDateColnl
                Dim DateFrom As String = Nothing
                ' Unlike in the outlier checks, the picker values keep their time of day. They
                ' reach only gReMinVal, gReMaxVal and the audit copies, and no query in this check
                ' reads them.
                DateFrom = dtp_PriFrom.Value.ToString
                Dim DateTo As String = Nothing
                DateTo = dtp_PriTo.Value.ToString
                gReFirstFld = PrimarySht & "" & "$"
                GFName = "ValidateDate"
                gReIncrVal = "Within_Avl_In_Pri"

                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    ' gReRngFrom carries the primary column for the within-date checks. The
                    ' outlier checks never set it.
                    gReRngFrom = PriDateColnl
                    gReSecFld = SecDateColnl
                    gReMinVal = DateFrom
                    gReMaxVal = DateTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"
                    EmptyAuditLogVariables()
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
                        AddTo_TemplateLog(1)
                        Exit Try
                    Else
                        ' The sheet is joined to itself. m1 supplies each secondary value, m2
                        ' supplies any row whose primary value equals it, and IS NULL keeps the m1
                        ' rows with no such partner. The match uses full values including time,
                        ' while the output shows only the day. For example, a secondary value at
                        ' 10:00 on day D finds no partner when the primary values on day D are all
                        ' at 00:00, so D is listed. A null secondary value matches nothing and
                        ' also passes the filter.
                        gREQryStr = "SELECT DISTINCT Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy') as [" & SecDateColnl & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & SecDateColnl & "] = m2.[" & PriDateColnl & "]) WHERE m2.[" & PriDateColnl & "] IS NULL"
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frm As FrmNavigate = New FrmNavigate()
                        With frm
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                Else
                                    Try
                                        ' The day list is bound before the drill loop reads it
                                        ' back, as in the outlier checks.
                                        .DataGridView1.DataSource = cDs.Tables(0)
                                        DrillDataSet = New DataSet
                                        Dim DrillDown_OleDbCommand As OleDbCommand = Nothing
                                        Dim DrillDown_OleDbDataAdapter As OleDbDataAdapter = Nothing
                                        Dim DrillDown_DS As DataSet = New DataSet
                                        Dim DrillErr As String = Nothing
                                        Dim myDrillDown_OleDbConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        myDrillDown_OleDbConnection.Open()
                                        For DGV_Row = 0 To .DataGridView1.Rows.Count - 1
                                            Dim DrillSqlStmt As String = Nothing
                                            CelValue = .DataGridView1.Rows(DGV_Row).Cells(0).Value
                                            ' The drill fetches every row whose secondary date
                                            ' falls on the listed day, including rows on that day
                                            ' whose secondary value did find a primary match.
                                            DrillSqlStmt = "Select " & selFldsByDet & " From [" & gReFirstFld & "] WHERE Format([" & SecDateColnl & "],'dd-MMM-yyyy') = '" & CelValue & "'"

                                            Try
                                                DrillDown_DS = New DataSet
                                                DrillDown_OleDbCommand = New OleDbCommand(DrillSqlStmt, myDrillDown_OleDbConnection)
                                                DrillDown_OleDbCommand.CommandType = CommandType.Text
                                                DrillDown_OleDbCommand.CommandTimeout = 300
                                                AssignParameters(DrillDown_OleDbCommand, Nothing)
                                                DrillDown_OleDbDataAdapter = New OleDbDataAdapter(DrillDown_OleDbCommand)
                                                DrillDown_OleDbDataAdapter.Fill(DrillDown_DS)
                                                DrillDown_OleDbCommand.Cancel()
                                                If IsNothing(DrillDataSet) Then
                                                    DrillDataSet = DrillDown_DS
                                                Else
                                                    DrillDataSet.Merge(DrillDown_DS)
                                                End If
                                            Catch Excep As Exception
                                                ' A failed day is noted and skipped, and the loop
                                                ' goes on to the next day.
                                                DrillErr = CelValue & vbCrLf & Excep.Message
                                            End Try
                                        Next
                                        myDrillDown_OleDbConnection.Close()
                                        EndProgressBar()
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet
                                        ' The output choice is the same as in the second check:
                                        ' ExportToExcel when several checks are ticked, the modal
                                        ' form otherwise.
                                        If resultform = False Then
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If
                                            .ExportToExcel()
                                        Else
                                            .ShowDialog()
                                            .Dispose()
                                        End If


                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    DetailsOrSummary = "Summary"


                    gRePeriodType = DetailsOrSummary
                    ' The audit copies below pick up the primary column through gReRngFrom, as in
                    ' Details.
                    gReRngFrom = PriDateColnl
                    gReSecFld = SecDateColnl
                    gReMinVal = DateFrom
                    gReMaxVal = DateTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"
                    EmptyAuditLogVariables()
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

                    ' Template mode logs the step and skips the counting query entirely.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                        Exit Try
                    Else
                        If gReGroupBy = Nothing Then
                            ' This counts unmatched secondary values per day over the same
                            ' self-join as Details. Several unmatched values on one day add up to
                            ' that day's count.
                            gREQryStr = "SELECT Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy') as [" & SecDateColnl & "],Count(Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy')) as [Count_" & SecDateColnl & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & SecDateColnl & "] = m2.[" & PriDateColnl & "]) WHERE m2.[" & PriDateColnl & "] IS NULL Group By Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy')"
                        Else
                            ' The grouped form uses selFldsGrp, the m1.-qualified names, in both
                            ' SELECT and GROUP BY, so the grouping reads the m1 side of the join.
                            gREQryStr = "SELECT Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy') as [" & SecDateColnl & "]," & selFldsGrp & ",Count(Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy')) as [Count_" & SecDateColnl & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & SecDateColnl & "] = m2.[" & PriDateColnl & "]) WHERE m2.[" & PriDateColnl & "] IS NULL Group By Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy')," & selFldsGrp & ""
                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frm As FrmNavigate = New FrmNavigate()
                        With frm
                            If FrmResultsEarlyBinding() Then
                                ' Zero rows means every secondary value found an equal primary
                                ' value somewhere in the sheet.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                Else
                                    If resultform = False Then
                                        .ExportToExcel()
                                    Else
                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If
            Catch ex As Exception
                ' Before the message, Excel's alerts and screen updating are restored and the
                ' progress bar is ended.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try

        End If
        ' Fourth check: the third check with the roles swapped. It finds primary-date values that
        ' equal no secondary-date value, and records the secondary pickers for the log.
        If chk_WithinDate1.Checked Then
            StartPrB()
            TypeofValidation = "WithinPeriod"
            gReGroupBy = Nothing
            Dim selFldsGrp As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                For selFldsByGrpLst As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    gReGroupBy = gReGroupBy & "[" & lstGrpSelFlds.CheckedItems(selFldsByGrpLst).ToString & "],"
                    selFldsGrp = selFldsGrp & "m1.[" & lstGrpSelFlds.CheckedItems(selFldsByGrpLst).ToString & "],"
                Next
                selFldsGrp = selFldsGrp.TrimEnd(CChar(","))
                gReGroupBy = gReGroupBy.TrimEnd(CChar(","))
            End If
            Try
                Dim PriDateColnl As String = Nothing
                ' The two combos feed the opposite variables, so the unchanged query text below
                ' tests the other direction.
                PriDateColnl = cb_SecDateCol.SelectedItem.ToString
                Dim SecDateColnl As String = Nothing
                SecDateColnl = cb_PriDateCol.SelectedItem.ToString
                ' ValidateSelFld receives the primary column, since its values are the ones
                ' reported here.
                ValidateSelFld = SecDateColnl
                Dim DateFrom As String = Nothing
                ' As in the third check, these full picker values reach only the shared fields and
                ' audit copies, not the SQL.
                DateFrom = dtp_SecFrom.Value.ToString
                Dim DateTo As String = Nothing
                DateTo = dtp_SecTo.Value.ToString
                gReFirstFld = PrimarySht & "" & "$"
                GFName = "ValidateDate"
                gReIncrVal = "Within_Avl_In_Sec"

                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    ' gReRngFrom receives the secondary column here, the opposite of the third
                    ' check.
                    gReRngFrom = PriDateColnl
                    gReSecFld = SecDateColnl
                    gReMinVal = DateFrom
                    gReMaxVal = DateTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"
                    EmptyAuditLogVariables()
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
                        AddTo_TemplateLog(1)
                        Exit Try
                    Else
                        ' This is the same self-join as in the third check. With the columns
                        ' swapped, it lists the days of primary-date values that no secondary
                        ' value equals.
                        gREQryStr = "SELECT DISTINCT Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy') as [" & SecDateColnl & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & SecDateColnl & "] = m2.[" & PriDateColnl & "]) WHERE m2.[" & PriDateColnl & "] IS NULL"
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frm As FrmNavigate = New FrmNavigate()
                        With frm
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                Else
                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)
                                        DrillDataSet = New DataSet
                                        Dim DrillDown_OleDbCommand As OleDbCommand = Nothing
                                        Dim DrillDown_OleDbDataAdapter As OleDbDataAdapter = Nothing
                                        Dim DrillDown_DS As DataSet = New DataSet
                                        Dim DrillErr As String = Nothing
                                        Dim myDrillDown_OleDbConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        myDrillDown_OleDbConnection.Open()
                                        For DGV_Row = 0 To .DataGridView1.Rows.Count - 1
                                            Dim DrillSqlStmt As String = Nothing
                                            CelValue = .DataGridView1.Rows(DGV_Row).Cells(0).Value
                                            ' The drill uses the same plain text comparison on the
                                            ' formatted day as the second and third checks, here
                                            ' over the primary column.
                                            DrillSqlStmt = "Select " & selFldsByDet & " From [" & gReFirstFld & "] WHERE Format([" & SecDateColnl & "],'dd-MMM-yyyy') = '" & CelValue & "'"

                                            Try
                                                DrillDown_DS = New DataSet
                                                DrillDown_OleDbCommand = New OleDbCommand(DrillSqlStmt, myDrillDown_OleDbConnection)
                                                DrillDown_OleDbCommand.CommandType = CommandType.Text
                                                DrillDown_OleDbCommand.CommandTimeout = 300
                                                AssignParameters(DrillDown_OleDbCommand, Nothing)
                                                DrillDown_OleDbDataAdapter = New OleDbDataAdapter(DrillDown_OleDbCommand)
                                                DrillDown_OleDbDataAdapter.Fill(DrillDown_DS)
                                                DrillDown_OleDbCommand.Cancel()
                                                If IsNothing(DrillDataSet) Then
                                                    DrillDataSet = DrillDown_DS
                                                Else
                                                    DrillDataSet.Merge(DrillDown_DS)
                                                End If
                                            Catch Excep As Exception
                                                DrillErr = CelValue & vbCrLf & Excep.Message
                                            End Try
                                        Next
                                        myDrillDown_OleDbConnection.Close()
                                        EndProgressBar()
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        ' If every drill query failed there is no Tables(0), and
                                        ' the catch below reports the error.
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet
                                        ' When this is the only ticked check, the drilled rows are
                                        ' shown in the modal form. Otherwise they go out through
                                        ' ExportToExcel.
                                        If resultform = False Then
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If
                                            .ExportToExcel()
                                        Else
                                            .ShowDialog()
                                            .Dispose()
                                        End If

                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If

                Else
                    DetailsOrSummary = "Summary"


                    gRePeriodType = DetailsOrSummary
                    gReRngFrom = PriDateColnl
                    gReSecFld = SecDateColnl
                    gReMinVal = DateFrom
                    gReMaxVal = DateTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"
                    EmptyAuditLogVariables()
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
                        AddTo_TemplateLog(1)
                        Exit Try
                    Else
                        If gReGroupBy = Nothing Then
                            ' This counts unmatched primary values per day, with the column roles
                            ' of the third check's Summary query swapped.
                            gREQryStr = "SELECT Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy') as [" & SecDateColnl & "],Count(Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy')) as [Count_" & SecDateColnl & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & SecDateColnl & "] = m2.[" & PriDateColnl & "]) WHERE m2.[" & PriDateColnl & "] IS NULL Group By Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy')"
                        Else
                            ' Grouping again uses the m1.-qualified names, here on the
                            ' primary-column side of the join.
                            gREQryStr = "SELECT Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy') as [" & SecDateColnl & "]," & selFldsGrp & ",Count(Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy')) as [Count_" & SecDateColnl & "] FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & SecDateColnl & "] = m2.[" & PriDateColnl & "]) WHERE m2.[" & PriDateColnl & "] IS NULL Group By Format(m1.[" & SecDateColnl & "],'dd-MMM-yyyy')," & selFldsGrp & ""
                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frm As FrmNavigate = New FrmNavigate()
                        With frm
                            If FrmResultsEarlyBinding() Then
                                ' Zero rows means every primary value has an equal secondary value
                                ' somewhere in the sheet.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                Else
                                    If resultform = False Then
                                        .ExportToExcel()
                                    Else
                                        .ShowDialog()
                                        .Dispose()
                                    End If
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If
            Catch ex As Exception
                ' Like the third check's catch, this restores Excel's settings, ends the bar and
                ' closes the form after the message.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
            ' This call runs after the fourth check whatever its outcome. The earlier checks end
            ' the bar only on their empty-result, error and drill-down paths, so a Summary or
            ' template-mode run of those checks leaves the bar running until a later call ends it.
            EndProgressBar()
        End If


    End Sub
End Class
