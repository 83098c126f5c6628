' Runs up to four date checks on one table chosen in the form, and shows or exports what each
' check finds. Two Beyond checks list the values of one date column that fall outside the period
' set by the other column's pickers. The first tests the secondary column against the primary
' period, and the second tests the primary column against the secondary period. Two Within checks
' use a self-join to list the values of one date column that equal no value of the other column.
' For each checked validation, the code either adds a template log entry, or builds a SQL text
' into the non-local gREQryStr, calls FrmResultsEarlyBinding, reads cDs as the result, and shows
' it in a FrmNavigate dialog or exports it to Excel. Option Compare Text makes every string
' comparison here case-insensitive, so an eCTemp of "yes" also selects template mode.
Option Compare Text

Imports System.Data.SqlClient
Imports WINCER_GRD
Imports System.Data.Common
Imports WINCER_TAB

Partial Public Class Frm_NewDate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checks run in a fixed order: beyond-primary, beyond-secondary, within-primary,
    ''' within-secondary. Each check sits in its own Try, so an error or an empty result in one
    ''' still lets the next checked one run. The guards at the top stop before any database work
    ''' when a date column, a validation type or a display field is missing. All four blocks share
    ''' gRefFirst, gRESelfld and resultform, which are computed once. Each block rewrites the
    ''' non-local gRe and ALgRe values, so the last block that runs leaves its values behind.
    ''' </summary>
    Private Sub ValidateSingleSheets_sCAAT()
        ' Both are reset before the guards, so an early Exit Sub leaves them cleared rather than
        ' holding the previous run's values.
        resultform = False
        DetailsOrSummary = ""
        ' Each guard reports one problem and exits. The two column guards place their text beside
        ' the combo box through ErrorProvider1, while the other two show a message box.
        If cb_PriDateCol.SelectedItem = Nothing Then
            ErrorProvider1.SetError(cb_PriDateCol, "Select the Primary Date to validate.")
            Exit Sub
        ElseIf cb_SecDateCol.SelectedItem = Nothing Then
            ErrorProvider1.SetError(cb_SecDateCol, "Select the Secondary Date to validate.")
            Exit Sub
        ElseIf chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
            MessageBox.Show("Select atleast one type of validation to be performed.", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf lstSelFldsToDisplay.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select the fields to be displayed.", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' resultform is True only when exactly one of the four validations is checked; that single
        ' result then opens in a modal FrmNavigate. With two or more checked, the final Else
        ' leaves it False, and every result is sent to ExportToExcel instead of a dialog. Example:
        ' chk_outliers and chk_WithinDate both checked match none of the four patterns, so
        ' resultform is False and both results are exported.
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

        ' This is the one table that all four checks query. It is put inside square brackets only
        ' after EscapeIdentifier, so a name holding "]" still forms one identifier.
        Dim gRefFirst As String = Nothing
        gRefFirst = cb_PrimarySht.SelectedItem.ToString
        ' StartPrB is called again before each later check. The paths that show a result, report
        ' no records or catch an error call EndProgressBar. The template and background paths do
        ' not.
        Call StartPrB()

        ' Builds the SELECT list used by every drill-down query. Example: checked fields Amount
        ' and Ref]No give "[Amount],[Ref]]No],", and TrimEnd then drops the trailing comma to
        ' leave "[Amount],[Ref]]No]". Starting from Nothing works because & treats Nothing as an
        ' empty string.
        Dim gRESelfld As String = Nothing
        ' gRESelFld_ToDis is cleared first so it holds only this run's checked items, kept raw and
        ' unescaped beside the bracketed text in gRESelfld.
        gRESelFld_ToDis.Clear()
        For i = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
            gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(i))
            gRESelfld = gRESelfld & "[" & EscapeIdentifier(lstSelFldsToDisplay.CheckedItems.Item(i).ToString) & "],"
        Next
        gRESelfld = gRESelfld.TrimEnd(",")

        ' Set once here for all four checks, before any template log entry or query of this run.
        SinglsheetOrMultipleSheet = "Single"
        ' First check: secondary column values outside the primary pickers' period. gReIncrVal
        ' names this check in the audit values and in the template log.
        If chk_outliers.Checked = True Then
            gReIncrVal = "Beyond_Avl_In_Pri"
            TypeofValidation = "BeyondPeriod"
            gReGroupBy = Nothing
            ' The group-by text is rebuilt in each check. With no field checked, gReGroupBy stays
            ' Nothing, and the Summary path tests for that to pick the ungrouped query.
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim gRegroupBy1 As String = Nothing
                For i = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    gRegroupBy1 = gRegroupBy1 & "[" & EscapeIdentifier(lstGrpSelFlds.CheckedItems.Item(i).ToString) & "],"
                Next
                gReGroupBy = gRegroupBy1.TrimEnd(",")
            End If
            Try
                Dim gReVFldSec As String = Nothing
                gReVFldSec = cb_SecDateCol.SelectedItem.ToString
                ' ValidateSelFld always names the column whose values are listed, here the
                ' secondary column.
                ValidateSelFld = gReVFldSec
                Dim gRePeriodFrom As String = Nothing
                ' DateTime.ToString uses the current culture's format. The From day counts from
                ' midnight and the To day up to its last second, whatever time of day the pickers
                ' hold. This text is kept for the audit values; the SQL takes the same bounds as
                ' culture-free text (SqlDateLiteral) that the server converts to a date.
                gRePeriodFrom = dtp_PriFrom.Value.Date.ToString
                Dim gRePeriodTo As String = Nothing
                ' Example: a To picker at 5 Mar 14:30 gives 5 Mar 00:00 from .Date, 6 Mar 00:00
                ' after AddDays(1), and 5 Mar 23:59:59 after AddSeconds(-1).
                gRePeriodTo = dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1).ToString
                gReFirstFld = gRefFirst
                GFName = "ValidateDate"

                ' Details lists each out-of-range day and then fetches the display fields of that
                ' day's rows; Summary returns one count row per day, or per day and group.
                If rb_Details.Checked Then
                    DetailsOrSummary = "Details"
                    gReSecFld = gReVFldSec
                    gReMinVal = gRePeriodFrom
                    gReMaxVal = gRePeriodTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"
                    ' The ALgRe copies are taken after EmptyAuditLogVariables, so whatever that
                    ' call resets is refilled from the gRe values just set; swapping the order
                    ' would lose them. gReActualcond, gReCondtoDisp, gReRngFrom and gReTblNo are
                    ' not assigned in this block, so they carry whatever earlier code left in
                    ' them.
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

                    ' In template mode or background mode no query runs here. The values set above
                    ' go to the template log, and this check ends without opening a form or
                    ' calling EndProgressBar.
                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        Call AddTo_TemplateLog(1)
                    Else
                        ' Returns each distinct day, as dd-MMM-yyyy text, on which the secondary
                        ' column lies outside the period. A row with a null date is not returned,
                        ' because NOT BETWEEN on NULL is not true. The day text becomes the key
                        ' for the drill-down below.
                        gREQryStr = "SELECT Distinct " & _
                                    "Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') as [" & EscapeIdentifier(gReVFldSec) & "] " & _
                                    "FROM [" & EscapeIdentifier(gReFirstFld) & "] " & _
                                    "WHERE [" & EscapeIdentifier(gReVFldSec) & "] NOT BETWEEN '" & SqlDateLiteral(dtp_PriFrom.Value.Date) & "' AND '" & SqlDateLiteral(dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1)) & "' "

                        ' A fresh FrmNavigate is made for each check; its grid is the place the
                        ' drill-down reads its days from and writes its rows to.
                        Dim objFrmNevigate As New FrmNavigate
                        With objFrmNevigate
                            ' When this returns False, the Else restores Excel's alert and
                            ' screen-update settings and shows WINCER_Err_Msg. When it returns
                            ' True, the code takes cDs.Tables(0) as the list of days.
                            If FrmResultsEarlyBinding() Then
                                ' Zero rows leaves only this check with Exit Try, so any validation
                                ' checked after this one still runs.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                'SHOW RESULT FORM '
                                Try
                                    ' The grid first holds the day list, so the loop below can
                                    ' read one day per row from its first cell.
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    DrillDataSet = New DataSet
                                    Dim icmd As SqlCommand = Nothing
                                    Dim ida As SqlDataAdapter = Nothing
                                    Dim ids As New DataSet
                                    Dim DrillErr As String = Nothing
                                    ' One connection serves every per-day query and is closed once
                                    ' after the loop.
                                    Dim oleconnection As New SqlConnection(Svr_ConnectionString)
                                    oleconnection.Open()

                                    ' Runs one query per listed day. Example: three out-of-range
                                    ' days run three queries. Each returns the display fields of
                                    ' the rows whose secondary date formats to that day, and all
                                    ' three results are merged into DrillDataSet.
                                    For k = 0 To .DataGridView1.Rows.Count - 1
                                        Dim queryCols As String = Nothing
                                        CelValue = .DataGridView1.Rows(k).Cells(0).Value
                                        ' The day is compared as formatted text through @CelValue,
                                        ' so a row matches when its date renders to exactly that
                                        ' text. A null day matches no row, because = never holds
                                        ' for NULL.
                                        queryCols = "Select " & gRESelfld & " From [" & EscapeIdentifier(gReFirstFld) & "] WHERE Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') = @CelValue"

                                        ' A date whose query fails is left out and the loop goes
                                        ' on with the next date; one message after the loop names it.
                                        Try
                                            ids = New DataSet
                                            icmd = New SqlCommand(queryCols, oleconnection)
                                            icmd.CommandType = CommandType.Text
                                            ' Each per-day query may run up to 300 seconds before
                                            ' it times out; a timeout lands in the Catch below
                                            ' like any other failure.
                                            icmd.CommandTimeout = 300
                                            AssignParameters_SQL(icmd, Nothing)
                                            ' A cell holding Nothing is sent as DBNull.Value,
                                            ' because the parameter value cannot be Nothing at
                                            ' execution.
                                            icmd.Parameters.AddWithValue("@CelValue", If(CelValue, DBNull.Value))
                                            ida = New SqlDataAdapter(icmd)
                                            ' Fill names its table "Table", so each Merge adds its
                                            ' rows to that same table in DrillDataSet instead of
                                            ' adding a second table.
                                            ida.Fill(ids)
                                            icmd.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = ids
                                            Else
                                                DrillDataSet.Merge(ids)
                                            End If
                                        Catch ex As Exception
                                            ' Each failure overwrites DrillErr, so the message
                                            ' after the loop names the last failing day and its
                                            ' error.
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try
                                    Next
                                    oleconnection.Close()
                                    ' Under VB string rules, Nothing compares equal to an empty
                                    ' string, so this message appears only when at least one day's
                                    ' query failed.
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    ' If every day's query failed, DrillDataSet has no table,
                                    ' Tables(0) throws, and the Catch below reports Error in
                                    ' Result Binding.
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                    ' cDs ends up referring to DrillDataSet, so anything that
                                    ' reads cDs after this point sees the drill-down rows rather
                                    ' than the day list.
                                    cDs = New DataSet
                                    cDs = DrillDataSet

                                    Call EndProgressBar()
                                    ' When resultform is False the result is exported without a
                                    ' dialog, and the grid is rebound only when the drill-down
                                    ' returned rows.
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        .ExportToExcel()
                                    Else
                                        ' ShowDialog blocks until the user closes the result form,
                                        ' so the next checked validation starts only after that.
                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                Catch ex As Exception
                                    Call EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try

                            Else
                                ' Excel's alerts and screen updating are switched back on in the
                                ' host application before the error is shown.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    DetailsOrSummary = "Summary"
                    DetailsOrSummary = "Summary"
                    gReSecFld = gReVFldSec
                    gReMinVal = gRePeriodFrom
                    gReMaxVal = gRePeriodTo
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

                    ' Same template and background branch as in Details: the Summary audit values
                    ' go to the template log, and no query runs.
                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        Call AddTo_TemplateLog(1)
                    Else
                        If gReGroupBy = Nothing Then
                            ' Grouping is on the formatted day, so values on the same day with
                            ' different times form one row. Count of the formatted value counts the
                            ' non-null rows in each group.
                            gREQryStr = "SELECT (Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [" & EscapeIdentifier(gReVFldSec) & "], " & _
                                        "Count(Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [Count_" & EscapeIdentifier(gReVFldSec) & "] " & _
                                        "FROM [" & EscapeIdentifier(gReFirstFld) & "] WHERE [" & EscapeIdentifier(gReVFldSec) & "] " & _
                                        "NOT BETWEEN '" & SqlDateLiteral(dtp_PriFrom.Value.Date) & "' AND '" & SqlDateLiteral(dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1)) & "' " & _
                                        "Group By Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')"
                        Else
                            ' Every checked group field goes into both the SELECT list and the
                            ' GROUP BY, which the server requires of non-aggregated columns.
                            ' Example: with Region checked, the result has one row per day and
                            ' region, such as 05-Mar-2024, North, 4.
                            gREQryStr = "SELECT  (Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [" & EscapeIdentifier(gReVFldSec) & "]," & gReGroupBy & ", " & _
                                        "Count(Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [Count_" & EscapeIdentifier(gReVFldSec) & "] " & _
                                        "FROM [" & EscapeIdentifier(gReFirstFld) & "] WHERE [" & EscapeIdentifier(gReVFldSec) & "] " & _
                                        "NOT BETWEEN '" & SqlDateLiteral(dtp_PriFrom.Value.Date) & "' AND '" & SqlDateLiteral(dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1)) & "' " & _
                                        "Group By Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')," & gReGroupBy & ""
                        End If

                        Dim objFrmNevigate As New FrmNavigate
                        With objFrmNevigate
                            ' Summary has no drill-down: the grouped rows in cDs are shown or
                            ' exported as returned.
                            If FrmResultsEarlyBinding() Then
                                ' Zero rows leaves only this check, so later checked validations
                                ' still run.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                If resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If
            Catch ex As Exception
                ' An error anywhere in this check's outer Try ends only this check; the code after
                ' End If still starts the next one.
                Call EndProgressBar()
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

        Call StartPrB()

        ' Second check, mirroring the first: the primary column is tested against the secondary
        ' pickers' period and logged as Beyond_Avl_In_Sec.
        If chk_outliers1.Checked = True Then
            gReIncrVal = "Beyond_Avl_In_Sec"
            TypeofValidation = "BeyondPeriod"
            gReGroupBy = Nothing
            ' The grouping is rebuilt from the list, since the first check may have left its own
            ' value in gReGroupBy.
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim gRegroupBy1 As String = Nothing
                For i = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    gRegroupBy1 = gRegroupBy1 & "[" & EscapeIdentifier(lstGrpSelFlds.CheckedItems.Item(i).ToString) & "],"
                Next
                gReGroupBy = gRegroupBy1.TrimEnd(",")
            End If
            Try
                Dim gReVFldSec As String = Nothing
                ' Here gReVFldSec holds the primary column. The local and non-local names below
                ' refer to the column being tested, not to the combo box it came from.
                gReVFldSec = cb_PriDateCol.SelectedItem.ToString
                ValidateSelFld = gReVFldSec
                Dim gRePeriodFrom As String = Nothing
                gRePeriodFrom = dtp_SecFrom.Value.Date.ToString
                Dim gRePeriodTo As String = Nothing
                ' The same whole-day bounds as in the first check, now taken from the secondary
                ' pickers: the From day starts at midnight and the To day ends at 23:59:59.
                gRePeriodTo = dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1).ToString

                gReFirstFld = gRefFirst
                GFName = "ValidateDate"

                If rb_Details.Checked Then
                    DetailsOrSummary = "Details"
                    gReSecFld = gReVFldSec
                    gReMinVal = gRePeriodFrom
                    gReMaxVal = gRePeriodTo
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

                    ' In template or background mode only the log entry is added for this check,
                    ' with the primary column recorded as gReSecFld.
                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        Call AddTo_TemplateLog(1)
                    Else
                        ' Returns the distinct days, as text, on which the primary column lies
                        ' outside the secondary period; null dates are left out by NOT BETWEEN.
                        gREQryStr = "SELECT Distinct" & _
                            " Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') as [" & EscapeIdentifier(gReVFldSec) & "]" & _
                            " FROM [" & EscapeIdentifier(gReFirstFld) & "]" & _
                            " WHERE [" & EscapeIdentifier(gReVFldSec) & "]" & _
                            " NOT BETWEEN '" & SqlDateLiteral(dtp_SecFrom.Value.Date) & "'" & _
                            " AND '" & SqlDateLiteral(dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1)) & "'"

                        Dim objFrmNevigate As New FrmNavigate
                        With objFrmNevigate
                            ' A False return leads to the Excel restore and the WINCER_Err_Msg
                            ' message; a True return means cDs.Tables(0) is read as the day list.
                            If FrmResultsEarlyBinding() Then
                                ' Zero rows leaves only this check, so later checked validations
                                ' still run.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                'SHOW RESULT FORM '
                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    DrillDataSet = New DataSet
                                    Dim icmd As SqlCommand = Nothing
                                    Dim ida As SqlDataAdapter = Nothing
                                    Dim ids As New DataSet
                                    Dim DrillErr As String = Nothing
                                    Dim oleconnection As New SqlConnection(Svr_ConnectionString)
                                    oleconnection.Open()

                                    ' The drill-down works as in the first check, but each day is
                                    ' matched against the formatted primary column.
                                    For k = 0 To .DataGridView1.Rows.Count - 1
                                        Dim queryCols As String = Nothing
                                        CelValue = .DataGridView1.Rows(k).Cells(0).Value
                                        queryCols = "Select " & gRESelfld & " From [" & EscapeIdentifier(gReFirstFld) & "]" & _
                                            " WHERE Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') = @CelValue"

                                        Try
                                            ids = New DataSet
                                            icmd = New SqlCommand(queryCols, oleconnection)
                                            icmd.CommandType = CommandType.Text
                                            icmd.CommandTimeout = 300
                                            AssignParameters_SQL(icmd, Nothing)
                                            icmd.Parameters.AddWithValue("@CelValue", If(CelValue, DBNull.Value))
                                            ida = New SqlDataAdapter(icmd)
                                            ida.Fill(ids)
                                            icmd.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = ids
                                            Else
                                                DrillDataSet.Merge(ids)
                                            End If
                                        Catch ex As Exception
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try
                                    Next
                                    oleconnection.Close()
                                    ' The message appears only if some day's query failed, and it
                                    ' names the last such day.
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    ' This throws into the Catch below when no day's query
                                    ' succeeded, because DrillDataSet then has no table.
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                    cDs = New DataSet
                                    ' After this, cDs refers to the merged detail rows rather than
                                    ' the day list.
                                    cDs = DrillDataSet
                                    Call EndProgressBar()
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
                                    Call EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    ' Summary for the second check: counts per day of primary values outside the
                    ' secondary period.
                    DetailsOrSummary = "Summary"
                    gReSecFld = gReVFldSec
                    gReMinVal = gRePeriodFrom
                    gReMaxVal = gRePeriodTo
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

                    ' Template or background mode logs the Summary settings for this check instead
                    ' of querying.
                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        Call AddTo_TemplateLog(1)
                    Else
                        If gReGroupBy = Nothing Then
                            ' Ungrouped: one row per out-of-range day of the primary column, with
                            ' the number of non-null values on that day.
                            gREQryStr = "SELECT (Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [" & EscapeIdentifier(gReVFldSec) & "], " & _
                                "Count(Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [Count_" & EscapeIdentifier(gReVFldSec) & "]" & _
                                " FROM [" & EscapeIdentifier(gReFirstFld) & "]" & _
                                " WHERE [" & EscapeIdentifier(gReVFldSec) & "]" & _
                                " NOT BETWEEN '" & SqlDateLiteral(dtp_SecFrom.Value.Date) & "'" & _
                                " AND '" & SqlDateLiteral(dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1)) & "'" & _
                                " Group By Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')"
                        Else
                            ' Grouped: each checked field appears in both the SELECT and the GROUP
                            ' BY, so every combination of day and field values gets its own count.
                            gREQryStr = "SELECT  (Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [" & EscapeIdentifier(gReVFldSec) & "]," & gReGroupBy & ", " & _
                                "Count(Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [Count_" & EscapeIdentifier(gReVFldSec) & "]" & _
                                " FROM [" & EscapeIdentifier(gReFirstFld) & "]" & _
                                " WHERE [" & EscapeIdentifier(gReVFldSec) & "]" & _
                                " NOT BETWEEN '" & SqlDateLiteral(dtp_SecFrom.Value.Date) & "'" & _
                                " AND '" & SqlDateLiteral(dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1)) & "'" & _
                                " Group By Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')," & gReGroupBy & ""
                        End If

                        Dim objFrmNevigate As New FrmNavigate
                        With objFrmNevigate
                            ' As in the other Summary paths, the rows in cDs go straight to the
                            ' dialog or to the export.
                            If FrmResultsEarlyBinding() Then
                                ' Zero rows leaves only this check, so later checked validations
                                ' still run.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                If resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If
            Catch ex As Exception
                ' An error ends this check only; the within checks below still run if they are
                ' checked.
                Call EndProgressBar()
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

        ' The progress bar is started for the third check whether or not the earlier checks ended
        ' it.
        Call StartPrB()

        ' Third check: a self-join lists secondary column values that equal no primary column
        ' value in any row of the same table; no date period takes part in the query.
        If chk_WithinDate.Checked = True Then
            TypeofValidation = "WithinPeriod"
            gReGroupBy = Nothing
            ' Two group lists are built. gRegroupBy1 qualifies each field with m1, because both
            ' sides of the self-join have the same columns and a bare name would be ambiguous.
            ' gReGroupBy, left unqualified, is only tested for Nothing. Example: Region gives
            ' "[Region]" and "m1.[Region]".
            Dim gRegroupBy1 As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                For i = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    gReGroupBy = gReGroupBy & "[" & EscapeIdentifier(lstGrpSelFlds.CheckedItems.Item(i).ToString) & "],"
                    gRegroupBy1 = gRegroupBy1 & "m1.[" & EscapeIdentifier(lstGrpSelFlds.CheckedItems.Item(i).ToString) & "],"
                Next
                gRegroupBy1 = gRegroupBy1.TrimEnd(",")
                gReGroupBy = gReGroupBy.TrimEnd(",")
            End If
            Try
                Dim gReVFldPri As String = Nothing
                ' gReVFldPri is the column joined against, and gReVFldSec is the column whose
                ' unmatched values are listed.
                gReVFldPri = cb_PriDateCol.SelectedItem.ToString
                Dim gReVFldSec As String = Nothing
                gReVFldSec = cb_SecDateCol.SelectedItem.ToString
                ValidateSelFld = gReVFldSec
                Dim gRePeriodFrom As String = Nothing
                ' The full picker values, time of day included, are used here, unlike in the
                ' Beyond checks. They reach only the audit values, because the Within queries have
                ' no date filter.
                gRePeriodFrom = dtp_PriFrom.Value.ToString
                Dim gRePeriodTo As String = Nothing
                gRePeriodTo = dtp_PriTo.Value.ToString

                gReFirstFld = gRefFirst
                GFName = "ValidateDate"
                ' gReIncrVal is set before the Details/Summary split, so both branches log
                ' Within_Avl_In_Pri.
                gReIncrVal = "Within_Avl_In_Pri"
                If rb_Details.Checked Then
                    DetailsOrSummary = "Details"
                    ' gReRngFrom records the joined-against column for the audit values; the
                    ' Beyond checks do not set it.
                    gReRngFrom = gReVFldPri
                    gReSecFld = gReVFldSec
                    gReMinVal = gRePeriodFrom
                    gReMaxVal = gRePeriodTo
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

                    ' Template or background mode logs this check with gReRngFrom set, and runs no
                    ' self-join.
                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        Call AddTo_TemplateLog(1)
                    Else
                        ' The LEFT JOIN keeps every m1 row, and WHERE m2 IS NULL keeps only the
                        ' rows whose secondary value found no equal primary value. Equality
                        ' includes the time part, so 5 Mar 10:00 does not match a primary 5 Mar
                        ' 00:00. A null secondary value never joins, so it is listed as a null
                        ' day.
                        gREQryStr = "SELECT DISTINCT Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') as [" & EscapeIdentifier(gReVFldSec) & "]" & _
                                                " FROM [" & EscapeIdentifier(gReFirstFld) & "] m1" & _
                                                " LEFT JOIN [" & EscapeIdentifier(gReFirstFld) & "] m2" & _
                                                " ON (m1.[" & EscapeIdentifier(gReVFldSec) & "] = m2.[" & EscapeIdentifier(gReVFldPri) & "])" & _
                                                " WHERE m2.[" & EscapeIdentifier(gReVFldPri) & "] IS NULL"

                        Dim objFrmNevigate As New FrmNavigate
                        With objFrmNevigate
                            ' A True return leads on to the empty check and the drill-down; a
                            ' False return leads to the Excel restore and the error message.
                            If FrmResultsEarlyBinding() Then
                                ' Zero rows leaves only this check, so the primary-missing check
                                ' after this still runs.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                'SHOW RESULT FORM '
                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    DrillDataSet = New DataSet
                                    Dim icmd As SqlCommand = Nothing
                                    Dim ida As SqlDataAdapter = Nothing
                                    Dim ids As New DataSet
                                    Dim DrillErr As String = Nothing

                                    Dim oleconnection As New SqlConnection(Svr_ConnectionString)
                                    oleconnection.Open()

                                    ' One query per listed day, run on the open connection; a
                                    ' failing day is skipped and remembered in DrillErr.
                                    For k = 0 To .DataGridView1.Rows.Count - 1
                                        Dim queryCols As String = Nothing
                                        CelValue = .DataGridView1.Rows(k).Cells(0).Value
                                        ' The drill-down matches on the formatted day of the
                                        ' secondary column against the plain table, without the
                                        ' self-join.
                                        queryCols = "Select " & gRESelfld & " From [" & EscapeIdentifier(gReFirstFld) & "]" & _
                                            " WHERE Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') = @CelValue"

                                        Try
                                            ids = New DataSet
                                            icmd = New SqlCommand(queryCols, oleconnection)
                                            icmd.CommandType = CommandType.Text
                                            icmd.CommandTimeout = 300
                                            AssignParameters_SQL(icmd, Nothing)
                                            icmd.Parameters.AddWithValue("@CelValue", If(CelValue, DBNull.Value))
                                            ida = New SqlDataAdapter(icmd)
                                            ida.Fill(ids)
                                            icmd.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = ids
                                            Else
                                                DrillDataSet.Merge(ids)
                                            End If
                                        Catch ex As Exception
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try
                                    Next
                                    oleconnection.Close()
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' When no day's query succeeded, this throws and the inner
                                    ' Catch reports Error in Result Binding.
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                    ' cDs is pointed at the merged detail rows before the dialog
                                    ' or the export.
                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    Call EndProgressBar()
                                    ' With more than one validation checked, this result is
                                    ' exported instead of opening a dialog.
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
                                    Call EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    ' Summary for the third check: counts of unmatched secondary values per day.
                    DetailsOrSummary = "Summary"
                    ' The joined-against column is recorded for the audit values, as in the
                    ' Details branch.
                    gReRngFrom = gReVFldPri
                    gReSecFld = gReVFldSec
                    gReMinVal = gRePeriodFrom
                    gReMaxVal = gRePeriodTo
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


                    ' Template or background mode logs the Summary settings and skips the
                    ' self-join.
                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        Call AddTo_TemplateLog(1)
                    Else
                        ' gReGroupBy is only the test here; the grouped query uses the
                        ' m1-qualified gRegroupBy1.
                        If gReGroupBy = Nothing Then
                            ' Count of the formatted day counts only non-null values, so unmatched
                            ' rows with a null secondary value form one group with a count of 0. A
                            ' row whose value matches any primary row is removed entirely, so a
                            ' value matching several primary rows does not inflate the counts.
                            gREQryStr = "SELECT Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') as [" & EscapeIdentifier(gReVFldSec) & "],Count(Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [Count_" & EscapeIdentifier(gReVFldSec) & "]" & _
                                        " FROM [" & EscapeIdentifier(gReFirstFld) & "] m1" & _
                                        " LEFT JOIN [" & EscapeIdentifier(gReFirstFld) & "] m2" & _
                                        " ON (m1.[" & EscapeIdentifier(gReVFldSec) & "] = m2.[" & EscapeIdentifier(gReVFldPri) & "])" & _
                                        " WHERE m2.[" & EscapeIdentifier(gReVFldPri) & "] IS NULL" & _
                                        " Group By Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')"
                        Else
                            ' Grouped form: the m1-qualified fields appear in the SELECT and the
                            ' GROUP BY. Example: with Region checked, the result holds one row per
                            ' day and region, counting that region's unmatched values.
                            gREQryStr = "SELECT Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') as [" & EscapeIdentifier(gReVFldSec) & "]," & gRegroupBy1 & ",Count(Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [Count_" & EscapeIdentifier(gReVFldSec) & "]" & _
                                " FROM [" & EscapeIdentifier(gReFirstFld) & "] m1" & _
                                " LEFT JOIN [" & EscapeIdentifier(gReFirstFld) & "] m2" & _
                                " ON (m1.[" & EscapeIdentifier(gReVFldSec) & "] = m2.[" & EscapeIdentifier(gReVFldPri) & "])" & _
                                " WHERE m2.[" & EscapeIdentifier(gReVFldPri) & "] IS NULL" & _
                                " Group By Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')," & gRegroupBy1
                        End If

                        Dim objFrmNevigate As New FrmNavigate
                        With objFrmNevigate
                            ' As in the other Summary paths, a True return with rows leads
                            ' straight to the dialog or the export.
                            If FrmResultsEarlyBinding() Then
                                ' Zero rows leaves only this check, so the primary-missing check
                                ' after this still runs.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                If resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If
            Catch ex As Exception
                ' Unlike the Beyond handlers, the Within handlers also restore Excel's alerts and
                ' screen updating and call Me.Close. Close does not leave this Sub, so the code
                ' after End If still runs.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Call EndProgressBar()
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        End If

        ' The progress bar is started for the fourth check.
        Call StartPrB()

        ' Fourth check, mirroring the third: primary column values that equal no secondary column
        ' value in any row.
        If chk_WithinDate1.Checked = True Then
            TypeofValidation = "WithinPeriod"
            gReGroupBy = Nothing
            ' The same two group lists as in the third check: a bare list for the Nothing test,
            ' and an m1-qualified list for the query.
            Dim gRegroupBy1 As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                For i = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    gReGroupBy = gReGroupBy & "[" & EscapeIdentifier(lstGrpSelFlds.CheckedItems.Item(i).ToString) & "],"
                    gRegroupBy1 = gRegroupBy1 & "m1.[" & EscapeIdentifier(lstGrpSelFlds.CheckedItems.Item(i).ToString) & "],"
                Next
                gRegroupBy1 = gRegroupBy1.TrimEnd(",")
                gReGroupBy = gReGroupBy.TrimEnd(",")
            End If
            Try

                Dim gReVFldPri As String = Nothing
                ' The roles swap: gReVFldPri holds the secondary column (joined against) and
                ' gReVFldSec the primary column (listed). The query text below is therefore built
                ' the same way as in the third check.
                gReVFldPri = cb_SecDateCol.SelectedItem.ToString
                Dim gReVFldSec As String = Nothing
                gReVFldSec = cb_PriDateCol.SelectedItem.ToString
                ValidateSelFld = gReVFldSec
                Dim gRePeriodFrom As String = Nothing
                ' The secondary pickers' full values feed only the audit values; the query has no
                ' date filter.
                gRePeriodFrom = dtp_SecFrom.Value.ToString
                Dim gRePeriodTo As String = Nothing
                gRePeriodTo = dtp_SecTo.Value.ToString

                gReFirstFld = gRefFirst
                GFName = "ValidateDate"
                ' Within_Avl_In_Sec is set before the split, so both Details and Summary log it.
                gReIncrVal = "Within_Avl_In_Sec"

                If rb_Details.Checked Then
                    DetailsOrSummary = "Details"
                    ' For this check, gReRngFrom holds the secondary column, the one joined
                    ' against.
                    gReRngFrom = gReVFldPri
                    gReSecFld = gReVFldSec
                    gReMinVal = gRePeriodFrom
                    gReMaxVal = gRePeriodTo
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

                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        Call AddTo_TemplateLog(1)
                    Else
                        ' The LEFT JOIN keeps every primary-column row, and the IS NULL filter
                        ' keeps those whose value equals no secondary value. A null primary value
                        ' is listed as a null day.
                        gREQryStr = "SELECT DISTINCT Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') as [" & EscapeIdentifier(gReVFldSec) & "]" & _
                                        " FROM [" & EscapeIdentifier(gReFirstFld) & "] m1" & _
                                        " LEFT JOIN [" & EscapeIdentifier(gReFirstFld) & "] m2" & _
                                        " ON (m1.[" & EscapeIdentifier(gReVFldSec) & "] = m2.[" & EscapeIdentifier(gReVFldPri) & "])" & _
                                        " WHERE m2.[" & EscapeIdentifier(gReVFldPri) & "] IS NULL"

                        Dim objFrmNevigate As New FrmNavigate
                        With objFrmNevigate
                            ' A False return restores Excel's settings and shows WINCER_Err_Msg; a
                            ' True return means cDs.Tables(0) is read as the day list.
                            If FrmResultsEarlyBinding() Then

                                ' Zero rows leaves only this check here as in the other blocks.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                'SHOW RESULT FORM '
                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    DrillDataSet = New DataSet
                                    Dim icmd As SqlCommand = Nothing
                                    Dim ida As SqlDataAdapter = Nothing
                                    Dim ids As New DataSet
                                    Dim DrillErr As String = Nothing
                                    Dim oleconnection As New SqlConnection(Svr_ConnectionString)
                                    oleconnection.Open()

                                    ' One drill-down query per day, each matched on the formatted
                                    ' primary column.
                                    For k = 0 To .DataGridView1.Rows.Count - 1
                                        Dim queryCols As String = Nothing
                                        CelValue = .DataGridView1.Rows(k).Cells(0).Value
                                        ' The formatted day text is passed as @CelValue, so
                                        ' matching is exact text equality on the dd-MMM-yyyy form.
                                        queryCols = "Select " & gRESelfld & " From [" & EscapeIdentifier(gReFirstFld) & "]" & _
                                            " WHERE Format([" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') = @CelValue"

                                        Try
                                            ids = New DataSet
                                            icmd = New SqlCommand(queryCols, oleconnection)
                                            icmd.CommandType = CommandType.Text
                                            icmd.CommandTimeout = 300
                                            AssignParameters_SQL(icmd, Nothing)
                                            icmd.Parameters.AddWithValue("@CelValue", If(CelValue, DBNull.Value))
                                            ida = New SqlDataAdapter(icmd)
                                            ida.Fill(ids)
                                            icmd.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = ids
                                            Else
                                                DrillDataSet.Merge(ids)
                                            End If
                                        Catch ex As Exception
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try
                                    Next
                                    oleconnection.Close()
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    ' When every day's query failed, DrillDataSet has no table,
                                    ' and this line throws into the Catch below.
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    Call EndProgressBar()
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
                                    Call EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try

                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If

                Else
                    ' Summary for the fourth check: counts per day of primary values with no equal
                    ' secondary value.
                    DetailsOrSummary = "Summary"
                    gReRngFrom = gReVFldPri
                    gReSecFld = gReVFldSec
                    gReMinVal = gRePeriodFrom
                    gReMaxVal = gRePeriodTo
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

                    ' Template or background mode logs these Summary settings instead of running
                    ' the self-join.
                    If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        Call AddTo_TemplateLog(1)
                    Else
                        ' gReGroupBy decides between the two forms; only gRegroupBy1 enters the
                        ' query text.
                        If gReGroupBy = Nothing Then
                            ' One row per day with its count of unmatched non-null primary values;
                            ' null primary values form a group counted as 0.
                            gREQryStr = "SELECT Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') as [" & EscapeIdentifier(gReVFldSec) & "],Count(Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [Count_" & EscapeIdentifier(gReVFldSec) & "]" & _
                                    " FROM [" & EscapeIdentifier(gReFirstFld) & "] m1" & _
                                    " LEFT JOIN [" & EscapeIdentifier(gReFirstFld) & "] m2" & _
                                    " ON (m1.[" & EscapeIdentifier(gReVFldSec) & "] = m2.[" & EscapeIdentifier(gReVFldPri) & "])" & _
                                    " WHERE m2.[" & EscapeIdentifier(gReVFldPri) & "] IS NULL" & _
                                    " Group By Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')"
                        Else
                            ' Grouped form: the m1-qualified fields appear in both the SELECT and
                            ' the GROUP BY, giving one count per day and field combination.
                            gREQryStr = "SELECT Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy') as [" & EscapeIdentifier(gReVFldSec) & "]," & gRegroupBy1 & ",Count(Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')) as [Count_" & EscapeIdentifier(gReVFldSec) & "]" & _
                                " FROM [" & EscapeIdentifier(gReFirstFld) & "] m1" & _
                                " LEFT JOIN [" & EscapeIdentifier(gReFirstFld) & "] m2" & _
                                " ON (m1.[" & EscapeIdentifier(gReVFldSec) & "] = m2.[" & EscapeIdentifier(gReVFldPri) & "])" & _
                                " WHERE m2.[" & EscapeIdentifier(gReVFldPri) & "] IS NULL" & _
                                " Group By Format(m1.[" & EscapeIdentifier(gReVFldSec) & "],'dd-MMM-yyyy')," & gRegroupBy1

                        End If


                        Dim objFrmNevigate As New FrmNavigate
                        With objFrmNevigate
                            If FrmResultsEarlyBinding() Then
                                ' Zero rows shows the message, and Exit Try leaves this last
                                ' check; the Sub then ends.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                ' resultform False exports the grouped counts; True opens them in
                                ' the modal dialog.
                                If resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If
            Catch ex As Exception
                ' This handler restores Excel's alerts and screen updating and closes the form, as
                ' the third check's handler does.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Call EndProgressBar()
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Doubles every "]" so a column or table name can sit inside square brackets as one
    ''' identifier. Example: Ref]No becomes Ref]]No, and the code writes it as [Ref]]No]. Nothing
    ''' comes back as Nothing, which concatenates as empty and gives "[]".
    ''' </summary>
    Private Shared Function EscapeIdentifier(ByVal name As String) As String
        If name Is Nothing Then Return name
        Return name.Replace("]", "]]")
    End Function

End Class
