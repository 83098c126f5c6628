' Finds values of one column of a single sheet table that also appear (Primary) or do not appear
' (Secondary) in another column of the same table, then shows or logs the result. Each mode writes
' the chosen sheet, columns, display fields and group-by list into shared gRe* fields and copies
' them into the ALgRe* audit-log fields. When templates or background work are on, it only records
' a template log entry. Otherwise it builds a query into gREQryStr, asks FrmResultsEarlyBinding to
' bind results into cDs, and for Details runs one parameterised drill query per distinct value and
' merges the rows into DrillDataSet. Option Compare Text makes the string = and <> tests here
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class Frm_Validate_Duplicates
    Inherits Form

    ''' <summary>
    ''' Expects cboPrimarySheet, cb_PriShtCols and cb_SecShtCols to have selections; a missing
    ''' selection makes SelectedItem Nothing, and the exception is swallowed by the outermost Catch
    ''' with no message.
    ''' </summary>
    Private Sub ValidateSingleSheets_sCAAT()
        Try
            ' Primary mode keeps values of the primary column that also occur in the secondary
            ' column; Secondary mode further down keeps values that do not.
            If Rb_Primary.Checked = True Then
                ' resultform starts False and is only set True once the field lists are built, so
                ' a failure before that leaves it False.
                resultform = False
                DetailsOrSummary = ""
                Dim PriSheetName As String = Nothing
                ' Both columns are read from this one sheet, so every query below is a
                ' self-comparison within a single table.
                PriSheetName = cboPrimarySheet.SelectedItem.ToString
                ' The progress bar started here is ended on the no-records, drill and error paths
                ' below, but not if the field-list building before the inner Try throws.
                StartPrB()
                Dim Fieldval As String = Nothing
                gRESelFld_ToDis.Clear()
                ' Builds a bracketed, comma-separated select list; for checked items A and B,
                ' Fieldval becomes "[A],[B]," and then "[A],[B]" after the trim.
                For i11 As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(i11))
                    Fieldval = Fieldval + "[" + lstSelFldsToDisplay.CheckedItems(i11).ToString + "],"
                Next
                ' At least one display field must be checked: with none, Fieldval stays Nothing
                ' and TrimEnd throws, ending the method silently through the outer Catch.
                Fieldval = Fieldval.TrimEnd(",")
                ' Marks the shared state as a single-sheet run for code that reads
                ' SinglsheetOrMultipleSheet later.
                SinglsheetOrMultipleSheet = "Single"
                gReGroupBy = Nothing
                Dim GroupFieldActivity As String = Nothing
                ' gReGroupBy stays Nothing when no group fields are checked, which selects the
                ' ungrouped queries below.
                If (lstGrpSelFlds.CheckedItems.Count > 0) Then
                    Dim GrpFld2 As String = Nothing
                    For i_z As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        GrpFld2 = GrpFld2 & "[" + lstGrpSelFlds.CheckedItems(i_z).ToString() + "]" & ","
                        GroupFieldActivity = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(i_z).ToString & "]))) = '" & CelValue1 & "' And"
                    Next
                    ' For checked Region and Year this gives "[Region],[Year]", used both in the
                    ' select list and in the Group By clause.
                    gReGroupBy = GrpFld2.TrimEnd(",")
                End If
                ' resultform is True from here on within this method, so the display paths below
                ' show the result form rather than export, unless a call in between clears it.
                resultform = True
                Try
                    Dim FirstColName As String = Nothing
                    ' In Primary mode the first combo supplies the column whose values are
                    ' returned and the second supplies the lookup column.
                    FirstColName = cb_PriShtCols.SelectedItem.ToString
                    Dim SecFldCol As String = Nothing
                    ' The lookup column goes into gReMinVal here and again in each branch below.
                    SecFldCol = cb_SecShtCols.SelectedItem.ToString
                    gReMinVal = SecFldCol 'Since the  RE 1008 is Self Join Directly Two Columns are Compared
                    ' gReFirstFld holds the sheet (table) name, and every query below uses it in
                    ' its FROM clause.
                    gReFirstFld = PriSheetName
                    '-------------- Behaviour Added for Getting the Common Objects  ---------- Start
                    GFName = "ValidateDuplicates"
                    ' cDs is replaced with an empty DataSet so the results bound below belong to
                    ' this run only.
                    cDs = New DataSet
                    '--------------------------------------------------------------------------End
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        ' The gRe* values describe this run for the template and audit log;
                        ' gReintFld records which mode produced it.
                        gReSecFld = FirstColName
                        gReMinVal = SecFldCol
                        gReintFld = "Primary"
                        ''''''''''Fields Added For TemplateBased Auditlog
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"
                        ' EmptyAuditLogVariables runs before the ALgRe* copies, so only the values
                        ' copied next survive into the audit log.
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo
                        ' With templates on or background work enabled, only a template log entry
                        ' is added via AddTo_TemplateLog(1); no query is built and no result form
                        ' appears.
                        If eCTemp = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                        Else
                            ' Because Option Compare Text is on and a Nothing string compares
                            ' equal to an empty one, this is True when gReGroupBy is Nothing or
                            ' empty.
                            If gReGroupBy = Nothing Then

                                ' Returns each distinct value of the first column that also
                                ' appears anywhere in the second column of the same table;
                                ' gREQryStr is stored in the shared field and is not executed by
                                ' this method itself.
                                gREQryStr = "SELECT Distinct [" & FirstColName & "] FROM [" & gReFirstFld & "] WHERE [" & FirstColName & "] In (SELECT [" & SecFldCol & "] FROM [" & gReFirstFld & "] ) "

                            Else
                                ' Adds the group fields to the select list and groups by them plus
                                ' the first column, so a value appears once per group combination.
                                gREQryStr = "SELECT Distinct [" & FirstColName & "]," & gReGroupBy & " FROM [" & gReFirstFld & "]" + " WHERE [" & FirstColName & "] In (SELECT [" & SecFldCol & "] FROM [" & gReFirstFld & "] ) Group By " + gReGroupBy + ",[" & FirstColName & "]"

                            End If

                            Dim frmresult As New FrmNavigate
                            With frmresult
                                ' The code requires FrmResultsEarlyBinding to return True with at
                                ' least one table in cDs, because Tables(0) is read right after.
                                If Server_Connection.FrmResultsEarlyBinding() Then
                                    ' An empty first table ends the method here after closing the
                                    ' progress bar, so no drill connection is opened.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    Try
                                        ' Binding the summary rows to the grid first lets the loop
                                        ' below read each value and group field straight from the
                                        ' grid cells.
                                        .DataGridView1.DataSource = cDs.Tables(0)

                                        DrillDataSet = New DataSet
                                        Dim sqlcmdDS As SqlCommand = Nothing
                                        Dim sqldadapter As SqlDataAdapter = Nothing
                                        Dim sqlDS As DataSet = New DataSet

                                        ' One connection is opened for all drill queries and
                                        ' closed after the loop, or before rethrowing if a drill
                                        ' query fails.
                                        Dim SqlConnectionDS As New Data.SqlClient.SqlConnection(Server_Connection.Svr_ConnectionString)
                                        SqlConnectionDS.Open()
                                        Dim PriFiledVal As String = Nothing
                                        ' One drill query per grid row: the rows drilled for the
                                        ' values in cells(0) are gathered into DrillDataSet.
                                        For i As Integer = 0 To .DataGridView1.Rows.Count - 1
                                            Dim DrillCmd As String = Nothing

                                            ' Cell 0 holds the first column's value because both
                                            ' queries list FirstColName first in their select
                                            ' list.
                                            CelValue = .DataGridView1.Rows(i).Cells(0).Value

                                            ' With grouping, each drill is also limited to the
                                            ' current row's group values so rows from other groups
                                            ' with the same value are not pulled in.
                                            If gReGroupBy <> Nothing Then

                                                Dim GrpCriteria As String = Nothing
                                                Try
                                                    For i_q As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                        ' Looks the group value up in the grid by column
                                                        ' name, which needs the grid to have a column named
                                                        ' exactly as the checked group field.
                                                        PriFiledVal = Convert.ToString(.DataGridView1.Rows(i).Cells(lstGrpSelFlds.CheckedItems(i_q).ToString()).Value)
                                                        Dim GrpFld As String = lstGrpSelFlds.CheckedItems(i_q).ToString()
                                                        ' Fields listed in gCFStr are compared as text with
                                                        ' Null mapped to ''; fields listed in gCFNum are
                                                        ' converted with Cstr first so the same quoted value
                                                        ' can match; fields in neither list add no
                                                        ' condition.
                                                        If gCFStr.Contains(lstGrpSelFlds.CheckedItems(i_q).ToString()) Then
                                                            GrpCriteria = GrpCriteria & "IIf(IsNull([" & GrpFld & "]),'', [" & GrpFld & "]) = '" + Replace(PriFiledVal, "'", "''") + "' And "

                                                        ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(i_q).ToString()) Then
                                                            ' Single quotes in the value are doubled so a value
                                                            ' such as O'Neil stays inside the quoted literal.
                                                            GrpCriteria = GrpCriteria & "Cstr(IIf(IsNull([" & GrpFld & "]),''," & "[" & GrpFld & "]" & ")) = '" + Replace(PriFiledVal, "'", "''") + "' And "
                                                        End If
                                                    Next
                                                Catch ex As Exception

                                                End Try
                                                ' Strips the trailing " And " one character class at
                                                ' a time: "...= 'East' And " loses the space, then
                                                ' d, n, A and the last space, leaving "...= 'East'".
                                                ' The closing quote stops the trim, so the value
                                                ' itself is never cut.
                                                GrpCriteria = GrpCriteria.TrimEnd(" ")
                                                GrpCriteria = GrpCriteria.TrimEnd("d")
                                                GrpCriteria = GrpCriteria.TrimEnd("n")
                                                GrpCriteria = GrpCriteria.TrimEnd("A")
                                                GrpCriteria = GrpCriteria.TrimEnd(" ")
                                                ' Both branches build the same command; the text or
                                                ' non-text handling of the first column is done when
                                                ' the @DrillValue parameter is set below.
                                                If rb_Details.Checked = True Then
                                                    If gCFStr.Contains(FirstColName) Then
                                                        ' Drills to rows where the first column equals the
                                                        ' value, limited to the row's
                                                        ' group.
                                                        DrillCmd = "Select " + Fieldval + " From " & "[" & gReFirstFld & "]" + " WHERE " & GrpCriteria & " and [" & FirstColName & "] = @DrillValue"
                                                    Else
                                                        DrillCmd = "Select " + Fieldval + " From " & "[" & gReFirstFld & "]" + " WHERE " & GrpCriteria & " and [" & FirstColName & "] = @DrillValue"
                                                    End If
                                                ElseIf rb_Summary.Checked = True Then
                                                End If

                                            Else

                                                ' Without grouping the drill matches on the first
                                                ' column value alone.
                                                If rb_Details.Checked = True Then
                                                    If gCFStr.Contains(FirstColName) Then
                                                        DrillCmd = "Select " + Fieldval + " From " & "[" & gReFirstFld & "]" + " WHERE [" & FirstColName & "] = @DrillValue"
                                                    Else
                                                        DrillCmd = "Select " + Fieldval + " From " & "[" & gReFirstFld & "]" + " WHERE [" & FirstColName & "] = @DrillValue"
                                                    End If
                                                ElseIf rb_Summary.Checked = True Then
                                                End If
                                            End If
                                            ' Any drill failure closes the shared connection and
                                            ' rethrows to the Catch that shows the error message.
                                            Try
                                                sqlDS = New DataSet
                                                sqlcmdDS = New SqlCommand(DrillCmd, SqlConnectionDS)
                                                sqlcmdDS.CommandType = CommandType.Text
                                                sqlcmdDS.CommandTimeout = 300
                                                AssignParameters_SQL(sqlcmdDS, Nothing)
                                                ' The value goes in as the @DrillValue parameter, so
                                                ' no quoting of the first column's value is needed.
                                                Dim DrillValue As Object = CelValue
                                                ' For text columns the value is turned into a String
                                                ' by concatenation before it is passed.
                                                If gCFStr.Contains(FirstColName) Then DrillValue = CelValue & ""
                                                ' A Nothing value is replaced by DBNull.Value
                                                ' because a SqlParameter whose Value is Nothing is
                                                ' treated as not supplied and the command fails.
                                                If DrillValue Is Nothing Then DrillValue = DBNull.Value
                                                sqlcmdDS.Parameters.AddWithValue("@DrillValue", DrillValue)
                                                sqldadapter = New SqlDataAdapter(sqlcmdDS)
                                                ' Each Fill adds one table with the rows for a
                                                ' single value.
                                                sqldadapter.Fill(sqlDS)
                                                sqlcmdDS.Cancel()
                                                If IsNothing(DrillDataSet) = True Then
                                                    DrillDataSet = sqlDS
                                                Else
                                                    ' Merging appends each value's rows into
                                                    ' DrillDataSet's first table; with no primary key,
                                                    ' rows are added rather than matched and replaced.
                                                    DrillDataSet.Merge(sqlDS)
                                                End If
                                            Catch ex As Exception
                                                SqlConnectionDS.Close()
                                                Throw
                                            End Try
                                            '------------------------------------------------- SqlDataSet Cmd -----------------------------------------------------------
                                        Next
                                        ' After the loop the grid is rebound from the per-value
                                        ' summary to the combined drilled rows.
                                        SqlConnectionDS.Close()
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        ' cDs now refers to DrillDataSet, so later readers of cDs
                                        ' see the detail rows rather than the summary query's
                                        ' rows.
                                        cDs = New DataSet
                                        cDs = DrillDataSet
                                        EndProgressBar()
                                        ' The export path binds only when there are drilled rows;
                                        ' the dialog path shows the form and disposes it once it
                                        ' closes.
                                        If resultform = False Then
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If
                                            frmresult.ExportToExcel()
                                        Else
                                            frmresult.ShowDialog()
                                            frmresult.Dispose()
                                        End If

                                    Catch ex As Exception
                                        ' Errors in binding or drilling are shown to the user
                                        ' here, unlike the inner Catch further below, which only
                                        ' ends the progress bar.
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                Else
                                    ' Turns Excel alerts and screen updating back on before
                                    ' reporting a binding failure, with the shared
                                    ' PRISAREX_Err_Msg text appended.
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    Else
                        ' Summary mode sets the same shared and audit fields as Details, differing
                        ' only in DetailsOrSummary and so in gRePeriodType.
                        DetailsOrSummary = "Summary"
                        gReSecFld = FirstColName
                        gReMinVal = SecFldCol
                        gReintFld = "Primary"
                        ''''''''''Fields Added For TemplateBased Auditlog
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo
                        ' Same template or background short-cut as in Details: log the run and
                        ' show nothing.
                        If eCTemp = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                        Else
                            If gReGroupBy = Nothing Then

                                ' Adds a per-value count: a value appearing three times in the
                                ' first column and present in the second column gives one row with
                                ' Count_ equal to 3.
                                gREQryStr = "SELECT Distinct [" & FirstColName & "], Count([" & FirstColName & "]) as [Count_" & FirstColName & "] FROM [" & gReFirstFld & "] WHERE [" & FirstColName & "] In (SELECT [" & SecFldCol & "] FROM [" & gReFirstFld & "] ) Group By [" & FirstColName & "]"
                            Else
                                ' With grouping, the count is per value within each group
                                ' combination.
                                gREQryStr = "SELECT Distinct [" & FirstColName & "]," & gReGroupBy & ",Count([" & FirstColName & "]) as [Count_" & FirstColName & "] FROM [" & gReFirstFld & "] WHERE [" & FirstColName & "] In (SELECT [" & SecFldCol & "] FROM [" & gReFirstFld & "] ) Group By " + gReGroupBy + ",[" & FirstColName & "]"

                            End If

                            Dim frmresult As New FrmNavigate
                            With frmresult
                                ' Summary results are shown as bound into cDs, with no drill-down.
                                If Server_Connection.FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    ' resultform was set True earlier in this method, so this
                                    ' normally reaches the dialog path.
                                    If resultform = False Then
                                        .ExportToExcel()
                                    Else
                                        .ShowDialog()
                                        .Dispose()
                                    End If
                                Else
                                    ' Same recovery as in Details: restore Excel alerts and screen
                                    ' updating, then report the binding error.
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    End If

                Catch ex As Exception
                    ' Failures in this Primary block only end the progress bar; no message is
                    ' shown.
                    EndProgressBar()
                End Try

            ElseIf Rb_Secondary.Checked = True Then
                ' Secondary mode repeats the Primary steps with the column roles swapped and Not
                ' In in place of In.
                resultform = False
                DetailsOrSummary = ""
                Dim PriSheetName As String = Nothing
                ' The same primary sheet is used, so Secondary mode is also a comparison inside
                ' one table.
                PriSheetName = cboPrimarySheet.SelectedItem.ToString
                StartPrB()
                '================= Arranging the filter Conditions ====================
                Dim Fieldval As String = Nothing
                gRESelFld_ToDis.Clear()
                For i11 As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(i11))
                    Fieldval = Fieldval + "[" + lstSelFldsToDisplay.CheckedItems(i11).ToString + "],"
                Next
                ' Same rule as Primary mode: at least one display field must be checked or the
                ' trim throws and the outer Catch ends the method.
                Fieldval = Fieldval.TrimEnd(",")
                SinglsheetOrMultipleSheet = "Single"
                gReGroupBy = Nothing
                Dim GroupFieldActivity As String = Nothing
                If (lstGrpSelFlds.CheckedItems.Count > 0) Then
                    Dim GrpFld2 As String = Nothing
                    For i_z As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        GrpFld2 = GrpFld2 & "[" + lstGrpSelFlds.CheckedItems(i_z).ToString() + "]" & ","
                        GroupFieldActivity = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(i_z).ToString & "]))) = '" & CelValue1 & "' And"
                    Next
                    gReGroupBy = GrpFld2.TrimEnd(",")
                End If
                resultform = True
                Try
                    Dim FirstColName As String = Nothing
                    ' The roles are reversed here: values come from the secondary combo's column
                    ' and are checked against the primary combo's column.
                    FirstColName = cb_SecShtCols.SelectedItem.ToString
                    Dim SecFldCol As String = Nothing
                    ' Because of the swap, gReSecFld and gReMinVal hold the reverse of the columns
                    ' they hold in Primary mode.
                    SecFldCol = cb_PriShtCols.SelectedItem.ToString
                    gReFirstFld = PriSheetName
                    '-------------- Behaviour Added for Getting the Common Objects  ---------- Start
                    GFName = "ValidateDuplicates"
                    cDs = New DataSet
                    '--------------------------------------------------------------------------End
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        gReSecFld = FirstColName
                        gReMinVal = SecFldCol
                        ' gReintFld distinguishes this run from Primary mode in the template and
                        ' audit log.
                        gReintFld = "Secondary"
                        ''''''''''Fields Added For TemplateBased Auditlog
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo
                        If eCTemp = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                        Else

                            ' Same Nothing-or-empty test as in Primary mode decides whether the
                            ' group fields join the query.
                            If gReGroupBy = Nothing Then
                                ' Not In keeps values absent from the other column. If that column
                                ' holds any Null, SQL's Not In returns no rows, because every
                                ' comparison with Null is unknown.
                                gREQryStr = "SELECT Distinct [" & FirstColName & "] FROM [" & gReFirstFld & "] WHERE [" & FirstColName & "] Not In (SELECT [" & SecFldCol & "] FROM [" & gReFirstFld & "] ) "
                            Else
                                gREQryStr = "SELECT Distinct [" & FirstColName & "]," & gReGroupBy & " FROM [" & gReFirstFld & "]" + " WHERE [" & FirstColName & "] Not In (SELECT [" & SecFldCol & "] FROM [" & gReFirstFld & "] ) Group By " + gReGroupBy + ",[" & FirstColName & "]"

                            End If
                            Dim frmresult As New FrmNavigate
                            With frmresult
                                If Server_Connection.FrmResultsEarlyBinding() Then
                                    ' An empty result ends the method with a message before any
                                    ' drill connection is opened.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)

                                        DrillDataSet = New DataSet
                                        Dim sqlcmdDS As SqlCommand = Nothing
                                        Dim sqldadapter As SqlDataAdapter = Nothing
                                        Dim sqlDS As DataSet = New DataSet

                                        Dim SqlConnectionDS As New Data.SqlClient.SqlConnection(Server_Connection.Svr_ConnectionString)
                                        SqlConnectionDS.Open()
                                        Dim PriFiledVal As String = Nothing
                                        ' Drill loop identical to Primary mode: one parameterised
                                        ' query per distinct value, limited to its group when
                                        ' grouping is on.
                                        For i As Integer = 0 To .DataGridView1.Rows.Count - 1
                                            Dim DrillCmd As String = Nothing

                                            CelValue = .DataGridView1.Rows(i).Cells(0).Value

                                            If gReGroupBy <> Nothing Then

                                                Dim GrpCriteria As String = Nothing
                                                Try
                                                    For i_q As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                        ' Group values are read from the grid by field name,
                                                        ' as in Primary mode.
                                                        PriFiledVal = Convert.ToString(.DataGridView1.Rows(i).Cells(lstGrpSelFlds.CheckedItems(i_q).ToString()).Value)
                                                        Dim GrpFld As String = lstGrpSelFlds.CheckedItems(i_q).ToString()
                                                        If gCFStr.Contains(lstGrpSelFlds.CheckedItems(i_q).ToString()) Then
                                                            GrpCriteria = GrpCriteria & "IIf(IsNull([" & GrpFld & "]),'', [" & GrpFld & "]) = '" + Replace(PriFiledVal, "'", "''") + "' And "

                                                        ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(i_q).ToString()) Then
                                                            GrpCriteria = GrpCriteria & "Cstr(IIf(IsNull([" & GrpFld & "]),''," & "[" & GrpFld & "]" & ")) = '" + Replace(PriFiledVal, "'", "''") + "' And "
                                                        End If
                                                    Next
                                                Catch ex As Exception

                                                End Try
                                                ' Same trim sequence as Primary mode, removing the
                                                ' final " And " and keeping the closing quote of the
                                                ' last value.
                                                GrpCriteria = GrpCriteria.TrimEnd(" ")
                                                GrpCriteria = GrpCriteria.TrimEnd("d")
                                                GrpCriteria = GrpCriteria.TrimEnd("n")
                                                GrpCriteria = GrpCriteria.TrimEnd("A")
                                                GrpCriteria = GrpCriteria.TrimEnd(" ")
                                                If rb_Details.Checked = True Then
                                                    If gCFStr.Contains(FirstColName) Then
                                                        DrillCmd = "Select " + Fieldval + " From " & "[" & gReFirstFld & "]" + " WHERE " & GrpCriteria & " and [" & FirstColName & "] = @DrillValue"
                                                    Else
                                                        DrillCmd = "Select " + Fieldval + " From " & "[" & gReFirstFld & "]" + " WHERE " & GrpCriteria & " and [" & FirstColName & "] = @DrillValue"
                                                    End If
                                                ElseIf rb_Summary.Checked = True Then
                                                End If

                                            Else

                                                If rb_Details.Checked = True Then
                                                    If gCFStr.Contains(FirstColName) Then
                                                        DrillCmd = "Select " + Fieldval + " From " & "[" & gReFirstFld & "]" + " WHERE [" & FirstColName & "] = @DrillValue"
                                                    Else
                                                        DrillCmd = "Select " + Fieldval + " From " & "[" & gReFirstFld & "]" + " WHERE [" & FirstColName & "] = @DrillValue"
                                                    End If
                                                ElseIf rb_Summary.Checked = True Then
                                                End If
                                            End If
                                            Try
                                                sqlDS = New DataSet
                                                sqlcmdDS = New SqlCommand(DrillCmd, SqlConnectionDS)
                                                sqlcmdDS.CommandType = CommandType.Text
                                                sqlcmdDS.CommandTimeout = 300
                                                AssignParameters_SQL(sqlcmdDS, Nothing)
                                                ' Parameter handling matches Primary mode: text
                                                ' columns are passed as strings and Nothing becomes
                                                ' DBNull.Value.
                                                Dim DrillValue As Object = CelValue
                                                If gCFStr.Contains(FirstColName) Then DrillValue = CelValue & ""
                                                If DrillValue Is Nothing Then DrillValue = DBNull.Value
                                                sqlcmdDS.Parameters.AddWithValue("@DrillValue", DrillValue)
                                                sqldadapter = New SqlDataAdapter(sqlcmdDS)
                                                sqldadapter.Fill(sqlDS)
                                                sqlcmdDS.Cancel()
                                                ' Each value's rows are merged into the first table
                                                ' of DrillDataSet, building one combined detail
                                                ' table.
                                                If IsNothing(DrillDataSet) = True Then
                                                    DrillDataSet = sqlDS
                                                Else
                                                    DrillDataSet.Merge(sqlDS)
                                                End If
                                            Catch ex As Exception
                                                ' The connection is closed before the rethrow, so
                                                ' the error message shown by the outer handler does
                                                ' not leave it open.
                                                SqlConnectionDS.Close()
                                                Throw
                                            End Try
                                            '------------------------------------------------- SqlDataSet Cmd -----------------------------------------------------------
                                        Next
                                        ' The grid and cDs switch from the distinct values to the
                                        ' merged detail rows before the form is shown.
                                        SqlConnectionDS.Close()
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet
                                        EndProgressBar()
                                        ' Display rule matches Primary mode: export when
                                        ' resultform is False, otherwise show the dialog and
                                        ' dispose it.
                                        If resultform = False Then
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If
                                            frmresult.ExportToExcel()
                                        Else
                                            frmresult.ShowDialog()
                                            frmresult.Dispose()
                                        End If

                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    Else
                        ' Summary in Secondary mode records the same audit fields, tagged
                        ' "Summary" and "Secondary".
                        DetailsOrSummary = "Summary"
                        gReSecFld = FirstColName
                        gReMinVal = SecFldCol
                        gReintFld = "Secondary"
                        ''''''''''Fields Added For TemplateBased Auditlog
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo
                        ' With templates or background work on, only the template log entry is
                        ' written.
                        If eCTemp = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                        Else
                            If gReGroupBy = Nothing Then
                                ' Counts each value of the first column that never occurs in the
                                ' other column; the Null rule for Not In noted above holds here
                                ' too.
                                gREQryStr = "SELECT Distinct [" & FirstColName & "], Count([" & FirstColName & "]) as [Count_" & FirstColName & "] FROM [" & gReFirstFld & "] WHERE [" & FirstColName & "] Not In (SELECT [" & SecFldCol & "] FROM [" & gReFirstFld & "] ) Group By [" & FirstColName & "]"
                            Else
                                gREQryStr = "SELECT Distinct [" & FirstColName & "]," & gReGroupBy & ",Count([" & FirstColName & "]) as [Count_" & FirstColName & "] FROM [" & gReFirstFld & "] WHERE [" & FirstColName & "] Not In (SELECT [" & SecFldCol & "] FROM [" & gReFirstFld & "] ) Group By " + gReGroupBy + ",[" & FirstColName & "]"

                            End If

                            Dim frmresult As New FrmNavigate
                            With frmresult
                                If Server_Connection.FrmResultsEarlyBinding() Then
                                    ' No rows means a message and an early exit, with the progress
                                    ' bar already ended.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    ' Shows or exports the summary rows bound into cDs directly,
                                    ' as in Primary mode.
                                    If resultform = False Then
                                        .ExportToExcel()
                                    Else
                                        .ShowDialog()
                                        .Dispose()
                                    End If
                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & PRISAREX_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    End If

                Catch ex As Exception
                    ' As in Primary mode, errors here end the progress bar without a message, and
                    ' the outermost Catch below swallows anything raised before these inner
                    ' blocks.
                    EndProgressBar()
                End Try
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
