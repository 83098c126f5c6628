' Runs up to four date checks between two worksheets of the active Excel workbook, always in the
' same order and each only when its check box is ticked. Two checks find dates in one sheet that
' fall outside a picked period; the other two find dates in one sheet that have no equal date in
' the other sheet. Each check writes its settings into shared variables and their audit copies,
' then either passes them to AddTo_TemplateLog or builds an ACE SQL string in gREQryStr. Results
' in cDs are bound to a FrmNavigate grid that is never displayed here, and Details mode drills
' each listed day back to full rows before ExportToExcel runs. Option Compare Text makes every
' string comparison here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Drawing.Text
Imports SolroTix.GlobalVariable1

Partial Public Class Frm_NewDate
    Inherits Form

    ''' <summary>
    ''' Runs each ticked check against the sheets picked in cb_PrimarySht and cb_SecSht, in the mode
    ''' chosen by rb_Details. No check reads another check's results. Each one rebuilds the shared
    ''' settings it needs at its own start.
    ''' </summary>
    Private Sub eLambda_ValidateMultipleSheets()
        ' Cleared first, so it holds "Details" or "Summary" only for checks that run in this call.
        ' With no box ticked it stays empty.
        DetailsOrSummary = ""

        ' resultform is True only when exactly one of the four boxes is ticked. Ticking
        ' chk_outliers and chk_WithinDate together, or ticking none, gives False. Each check below
        ' tests only its own box, not this value.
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
        Dim TSTN As String = Nothing
        ' Both sheet names are read before any Try. If either list has no selection, SelectedItem
        ' is Nothing, and ToString throws out of this method before any check runs.
        TSTN = cb_PrimarySht.SelectedItem.ToString()
        Dim SecSht As String = Nothing
        SecSht = cb_SecSht.SelectedItem.ToString()
        Dim FieldstoDisplay As String = Nothing
        ' StartPrB is called again before each later check. EndProgressBar runs on the no-records,
        ' drill and error paths and once more at the very end. The template and Summary export
        ' paths rely on those later calls.
        StartPrB()
        ' Rebuilt from the ticked display fields on every call, in checked order, so no names are
        ' left over from a previous run.
        gRESelFld_ToDis.Clear()
        For i As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
            gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(i))
            ' Each name is bracketed; for example, Amount and Vendor give
            ' "[Amount],[Vendor]," and then "[Amount],[Vendor]" after the trim.
            FieldstoDisplay = FieldstoDisplay & "[" & lstSelFldsToDisplay.CheckedItems(i).ToString() & "],"
        Next

        ' TrimEnd removes only the trailing comma. The brackets stay, so a column name with spaces
        ' still parses when the list is pasted into the drill queries.
        FieldstoDisplay = FieldstoDisplay.TrimEnd(CChar(","))
        ''''''''''''''''''''''''''''Outliers''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If chk_outliers.Checked = True Then
            ' Cleared first, so grouping fields left by an earlier check or run are not reused
            ' when nothing is ticked in lstGrpSelFlds.
            gReGroupBy = Nothing

            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim GroupByfld As String = Nothing
                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    GroupByfld = GroupByfld & "[" & lstGrpSelFlds.CheckedItems(i).ToString() & "],"
                Next

                ' With Region and Vendor ticked this gives "[Region],[Vendor]". The grouped
                ' Summary query puts that text both in its select list and in its Group by.
                gReGroupBy = GroupByfld.TrimEnd(CChar(","))
            End If
            Try

                Dim dtpPriTo As String = Nothing
                Dim dtpPriFrom As String = Nothing
                Dim SelectCol As String = Nothing
                ' This check reads dates from the secondary sheet's date column and compares them
                ' with the primary period. An empty selection throws here, and the Catch of this
                ' section reports it.
                SelectCol = cb_SecDateCol.SelectedItem.ToString()
                ValidateSelFld = SelectCol
                ' The From day counts from midnight and the To day up to its last second, whatever
                ' time of day the pickers hold. ToString uses the current culture; the text is read
                ' back by CDate inside the query, so it must be in a form CDate accepts.
                dtpPriFrom = dtp_PriFrom.Value.Date.ToString()
                dtpPriTo = dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1).ToString()

                ' ACE addresses a whole worksheet as [Name$], so a dollar sign is appended to each
                ' sheet name. In this check gReSecFld is the sheet that is actually queried.
                gReFirstFld = TSTN & "$"
                gReSecFld = SecSht & "$"
                GFName = "ValidateDate"
                ' Names which of the four checks is running. It is copied into ALgReIncrVal below,
                ' so each section sets its own value.
                gReIncrVal = "Beyond_Avl_In_Pri"
                ' Details lists each day that falls outside the period and then fetches the rows
                ' behind each day. Summary returns one counted row per day instead.
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReRngFrom = SelectCol
                    gReMinVal = dtpPriFrom
                    gReMaxVal = dtpPriTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"
                    ' The ALg copies come after EmptyAuditLogVariables, so whatever that call
                    ' resets is refilled from the gRe values just set.
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ' gReActualcond, gReCondtoDisp and gReTblNo are not assigned in this method.
                    ' Their audit copies take whatever those variables already hold.
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReTblNo = gReTblNo

                    ' This also matches "yes" or "YES" because of Option Compare Text. In this
                    ' mode no query runs: the settings stored above go to AddTo_TemplateLog, and
                    ' this check ends with no results.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)

                    Else
                        ' Returns one row per distinct day in the secondary sheet that lies
                        ' outside the primary period. CDate turns the two text bounds back into
                        ' dates inside the query. A value at 18:30 on the To day is therefore
                        ' inside the period, and any time on the following day is outside.
                        gREQryStr = "SELECT Distinct Format([" & SelectCol & "],'dd-MMM-yyyy') as [" & SelectCol & "] FROM [" & gReSecFld & "] WHERE [" & SelectCol & "] NOT BETWEEN CDate('" & dtpPriFrom &
                            "') AND CDate('" & dtpPriTo & "')"

                        ' The workbook's full path is kept in s and becomes the Data Source of the
                        ' drill connection below.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        ' The navigator form is not displayed here. Its grid holds the result
                        ' rows, and its ExportToExcel is called once those rows are in place.
                        Dim fnd As New FrmNavigate()
                        With fnd

                            ' On True, the code reads cDs.Tables(0) as the first-stage result. On
                            ' False, the Else branch turns Excel alerts and screen updating back
                            ' on and shows WINCER_Err_Msg.
                            If FrmResultsEarlyBinding() = True Then
                                ' An empty first table means no day lies outside the period, so
                                ' nothing is drilled or exported.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    Try
                                        ' Binding the list of days to the grid lets the loop below
                                        ' read each day back from the first cell of each row.
                                        .DataGridView1.DataSource = cDs.Tables(0)

                                        ' DrillDataSet starts empty. The first Merge adds the
                                        ' first day's table, and each later Merge appends rows to
                                        ' it, because every drill query returns the same columns
                                        ' under the same default table name.
                                        DrillDataSet = New DataSet
                                        Dim cmdDrill As OleDbCommand = Nothing
                                        Dim adp As OleDbDataAdapter = Nothing
                                        Dim cDrill As New DataSet
                                        Dim DrillErr As String = Nothing
                                        ' One connection serves all the drill queries. HDR=YES
                                        ' makes the first row of each sheet supply the column
                                        ' names that the bracketed field lists refer to.
                                        Dim aCon As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" &
                                                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        aCon.Open()

                                        ' Runs one drill query per grid row, that is, one per
                                        ' distinct day found above.
                                        For j As Integer = 0 To .DataGridView1.Rows.Count - 1
                                            Dim DrillQStr As String = Nothing
                                            ' The first cell holds the day as dd-MMM-yyyy text,
                                            ' because the first-stage query formatted it that way.
                                            CelValue = .DataGridView1.Rows(j).Cells(0).Value

                                            ' The match is on the formatted day, not the stored
                                            ' value, so every row of that day is returned whatever
                                            ' its time. The day text is quoted directly into the
                                            ' SQL string.
                                            DrillQStr = "Select " & FieldstoDisplay & " From [" & gReSecFld & "] WHERE Format([" & SelectCol & "],'dd-MMM-yyyy') = '" & CelValue & "'"
                                            ' A date whose drill query fails is noted, and the loop
                                            ' moves on to the next date. One message after the loop
                                            ' names it.
                                            Try
                                                cDrill = New DataSet
                                                cmdDrill = New OleDbCommand(DrillQStr, aCon)
                                                cmdDrill.CommandType = CommandType.Text
                                                ' Each drill query may run for up to 300 seconds
                                                ' before the provider stops it.
                                                cmdDrill.CommandTimeout = 300
                                                AssignParameters(cmdDrill, Nothing)
                                                adp = New OleDbDataAdapter(cmdDrill)
                                                ' Fill creates a table named Table in the new cDrill
                                                ' and loads every matching row into it.
                                                adp.Fill(cDrill)
                                                cmdDrill.Cancel()


                                                If IsNothing(DrillDataSet) = True Then
                                                    DrillDataSet = cDrill
                                                Else

                                                    ' Merge matches tables by name, so the rows of this
                                                    ' day are added to the one table built from earlier
                                                    ' days.
                                                    DrillDataSet.Merge(cDrill)

                                                End If

                                            Catch ex As Exception
                                                ' Each failure replaces the string, so when several
                                                ' days fail, the message after the loop names only
                                                ' the last one and its error.
                                                DrillErr = CelValue & vbCrLf & ex.Message
                                            End Try

                                        Next

                                        ' The connection is closed only after the loop, because
                                        ' every drill query in it shares the same connection.
                                        aCon.Close()
                                        EndProgressBar()
                                        ' VB compares a string with Nothing as if with an empty
                                        ' string, so this message appears only when at least one
                                        ' drill query failed.
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        ' If every drill query failed, DrillDataSet has no table.
                                        ' Tables(0) then throws, and the outer Catch ends this
                                        ' branch with no export and shows a message.
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        ' From here on, cDs holds the drill rows instead of the
                                        ' list of days, so any later reader of cDs sees the
                                        ' detailed result.
                                        cDs = DrillDataSet
                                        ' When every drill query returned zero rows, the grid
                                        ' keeps the empty table bound just above, and the export
                                        ' still runs.
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If

                                        ' Runs with the grid bound to the merged drill rows rather
                                        ' than the list of days.
                                        .ExportToExcel()
                                    Catch ex As Exception
                                        EndProgressBar()
                                        ' Any failure in binding, drilling or exporting ends here,
                                        ' so the outer Catch of this check is not reached for it.
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                End If
                            Else

                                ' Alerts and screen updating are switched back on before the
                                ' message, so Excel responds normally while the message is open.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If
                Else
                    ' The Summary path stores the same settings as Details but fills no drill
                    ' results; the count query alone is the result.
                    DetailsOrSummary = "Summary"

                    gReRngFrom = SelectCol
                    gReMinVal = dtpPriFrom
                    gReMaxVal = dtpPriTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"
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

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)

                    Else
                        ' Comparing with Nothing is also true for an empty string, so when no
                        ' grouping field is ticked the ungrouped count is used.
                        If gReGroupBy = Nothing Then
                            ' Counts rows per date outside the period. Grouping is on the formatted
                            ' day, so entries on the same day with different times give one row
                            ' with one count.
                            gREQryStr = "SELECT Format([" & SelectCol & "],'dd-MMM-yyyy') as [" & SelectCol & "],Count(Format([" & SelectCol & "],'dd-MMM-yyyy')) as [Count_" & SelectCol & "] FROM [" & gReSecFld & "] WHERE [" & SelectCol &
                            "] NOT BETWEEN CDate('" & dtpPriFrom & "') AND CDate('" & dtpPriTo & "') Group by Format([" & SelectCol & "],'dd-MMM-yyyy')"

                        Else
                            ' Each distinct combination of day and grouping fields gets its own
                            ' count. For example, two rows on one day for vendor A and one row on
                            ' that day for vendor B give counts 2 and 1.
                            gREQryStr = "SELECT  Format([" & SelectCol & "],'dd-MMM-yyyy') as [" & SelectCol & "]," & gReGroupBy & ",Count(Format([" & SelectCol & "],'dd-MMM-yyyy')) FROM [" & gReSecFld & "] WHERE [" & SelectCol &
                            "] NOT BETWEEN CDate('" & dtpPriFrom & "') AND CDate('" & dtpPriTo & "') Group by Format([" & SelectCol & "],'dd-MMM-yyyy')," & gReGroupBy & ""

                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim fnd As New FrmNavigate()
                        With fnd

                            If FrmResultsEarlyBinding() = True Then
                                ' The first-stage result is checked for rows in the same way as
                                ' Details, but there is no drill step here.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    ' Summary rows are exported directly. This path does not call
                                    ' EndProgressBar, so the next StartPrB or the final call
                                    ' handles the bar.
                                    .ExportToExcel()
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
                ' Any error in this check ends the progress bar and is shown. The
                ' following checks still run.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If

        ''''''''''''''''''''Beyond_Avl_In_Sec''''''''''''''''''''''''
        StartPrB()
        ' Checks the primary sheet against the secondary period: days in the primary sheet's date
        ' column that fall outside dtp_SecFrom to dtp_SecTo.
        If chk_outliers1.Checked = True Then
            ' Cleared and rebuilt, so this check does not inherit the grouping text built by the
            ' first check.
            gReGroupBy = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim GroupByfld As String = Nothing
                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    GroupByfld = GroupByfld & "[" & lstGrpSelFlds.CheckedItems(i).ToString() & "],"
                Next

                gReGroupBy = GroupByfld.TrimEnd(CChar(","))
            End If
            Try

                Dim dtpSecTo As String = Nothing
                Dim dtpSecFrom As String = Nothing
                Dim SelectCol As String = Nothing
                ' The roles are swapped relative to the first check: here the primary sheet's date
                ' column is tested.
                SelectCol = cb_PriDateCol.SelectedItem.ToString()
                ValidateSelFld = SelectCol
                ' The secondary pickers are widened to whole days, from midnight to the last
                ' second, in the same way as the primary pickers above.
                dtpSecFrom = dtp_SecFrom.Value.Date.ToString()
                dtpSecTo = dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1).ToString()

                gReFirstFld = TSTN & "$"
                ' Both names point at the primary sheet, so the first-stage query and the drill
                ' queries read the same sheet.
                gReSecFld = TSTN & "$"
                GFName = "ValidateDate"
                gReIncrVal = "Beyond_Avl_In_Sec"
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReRngFrom = SelectCol
                    gReMinVal = dtpSecFrom
                    gReMaxVal = dtpSecTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"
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

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)

                    Else
                        ' Returns distinct days in the primary sheet's date column that lie
                        ' outside the secondary period.
                        gREQryStr = "SELECT Distinct Format([" & SelectCol & "],'dd-MMM-yyyy') as [" & SelectCol & "] FROM [" & gReSecFld & "] WHERE [" & SelectCol &
                            "] NOT BETWEEN CDate('" & dtpSecFrom & "') AND CDate('" & dtpSecTo & "')"
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim fnd As New FrmNavigate()
                        With fnd

                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)

                                        DrillDataSet = New DataSet
                                        Dim cmdDrill As OleDbCommand = Nothing
                                        Dim adp As OleDbDataAdapter = Nothing
                                        Dim cDrill As New DataSet
                                        Dim DrillErr As String = Nothing
                                        Dim aCon As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" &
                                                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        aCon.Open()

                                        For j As Integer = 0 To .DataGridView1.Rows.Count - 1
                                            Dim DrillQStr As String = Nothing
                                            CelValue = .DataGridView1.Rows(j).Cells(0).Value

                                            ' Drill rows come from the primary sheet here, with
                                            ' the same FieldstoDisplay list used in every check.
                                            DrillQStr = "Select " & FieldstoDisplay & " From [" & gReSecFld & "] WHERE Format([" & SelectCol & "],'dd-MMM-yyyy') = '" & CelValue & "'"
                                            Try
                                                cDrill = New DataSet
                                                cmdDrill = New OleDbCommand(DrillQStr, aCon)
                                                cmdDrill.CommandType = CommandType.Text
                                                cmdDrill.CommandTimeout = 300
                                                AssignParameters(cmdDrill, Nothing)
                                                adp = New OleDbDataAdapter(cmdDrill)
                                                adp.Fill(cDrill)
                                                cmdDrill.Cancel()
                                                If IsNothing(DrillDataSet) = True Then
                                                    DrillDataSet = cDrill
                                                Else

                                                    DrillDataSet.Merge(cDrill)

                                                End If

                                            Catch ex As Exception
                                                DrillErr = CelValue & vbCrLf & ex.Message
                                            End Try

                                        Next

                                        aCon.Close()
                                        EndProgressBar()
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        ' As in the first check, the grid and cDs end up holding
                                        ' the merged drill rows before the export.
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If


                                        .ExportToExcel()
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

                    gReRngFrom = SelectCol
                    gReMinVal = dtpSecFrom
                    gReMaxVal = dtpSecTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"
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

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)

                    Else
                        If gReGroupBy = Nothing Then
                            gREQryStr = "SELECT Format([" & SelectCol & "],'dd-MMM-yyyy') as [" & SelectCol & "],Count(Format([" & SelectCol & "],'dd-MMM-yyyy')) as [Count_" & SelectCol & "] FROM [" & gReSecFld & "] WHERE [" & SelectCol &
                            "] NOT BETWEEN CDate('" & dtpSecFrom & "') AND CDate('" & dtpSecTo & "') Group by Format([" & SelectCol & "],'dd-MMM-yyyy')"

                        Else
                            ' The grouped form uses the same gReGroupBy text in both its select
                            ' list and its Group by, so each combination of day and field values
                            ' is counted separately.
                            gREQryStr = "SELECT  Format([" & SelectCol & "],'dd-MMM-yyyy') as [" & SelectCol & "]," & gReGroupBy & ",Count(Format([" & SelectCol & "],'dd-MMM-yyyy')) FROM [" & gReSecFld & "] WHERE [" & SelectCol &
                            "] NOT BETWEEN CDate('" & dtpSecFrom & "') AND CDate('" & dtpSecTo & "') Group by Format([" & SelectCol & "],'dd-MMM-yyyy')," & gReGroupBy & ""

                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim fnd As New FrmNavigate()
                        With fnd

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
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If
                End If
            Catch ex As Exception

                ' An error here is shown and the method carries on to the next check. Unlike the
                ' match checks, this Catch does not change Excel alerts or screen updating.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If


        ''''''''''''''''''Within_Avl_In_Pri''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        StartPrB()
        ' Finds days in the secondary sheet that have no equal value anywhere in the primary
        ' sheet's date column. The period pickers do not enter this query.
        If chk_WithinDate.Checked = True Then
            ' Local to this check. It prefixes each field with m1. so that the grouping fields
            ' name the secondary sheet's columns in the joined query.
            Dim gReGroupBy1 As String = Nothing
            gReGroupBy = Nothing

            If lstGrpSelFlds.CheckedItems.Count > 0 Then

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    gReGroupBy = gReGroupBy & "[" & lstGrpSelFlds.CheckedItems(i).ToString() & "],"
                    ' With Region and Vendor ticked, gReGroupBy becomes "[Region],[Vendor]" and
                    ' gReGroupBy1 becomes "m1.[Region],m1.[Vendor]".
                    gReGroupBy1 = gReGroupBy1 & "m1.[" & lstGrpSelFlds.CheckedItems(i).ToString() & "],"

                Next
                gReGroupBy = gReGroupBy.TrimEnd(CChar(","))
                gReGroupBy1 = gReGroupBy1.TrimEnd(CChar(","))
            End If
            Try
                Dim s_DateCol As String = Nothing
                Dim s_SecDtpDateCol As String = Nothing
                Dim dtpPriTo As String = Nothing
                Dim dtpPriFrom As String = Nothing

                ' s_DateCol is the primary sheet's date column (the m2 side of the join), and
                ' s_SecDtpDateCol is the secondary sheet's date column (the m1 side).
                s_DateCol = cb_PriDateCol.SelectedItem.ToString()
                s_SecDtpDateCol = cb_SecDateCol.SelectedItem.ToString()
                ValidateSelFld = s_SecDtpDateCol
                ' Unlike the outlier checks, these are the full picker values, time of day
                ' included. They are only stored for the audit copy and are not used in the SQL.
                dtpPriFrom = dtp_PriFrom.Value.ToString()
                dtpPriTo = dtp_PriTo.Value.ToString()

                gReFirstFld = TSTN & "$"
                ' The sheet whose rows are reported is the secondary sheet, and gReFirstFld is the
                ' sheet searched for a match.
                gReSecFld = cb_SecSht.SelectedItem.ToString() & "$"
                GFName = "ValidateDate"
                gReIncrVal = "Within_Avl_In_Pri"
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReRngFrom = s_DateCol
                    gReMinVal = dtpPriFrom
                    gReMaxVal = dtpPriTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"
                    EmptyAuditLogVariables()
                    ' The secondary date column is stored in ALgLowerBound. Only the Details paths
                    ' of the two match checks set it.
                    ALgLowerBound = s_SecDtpDateCol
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

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)

                    Else

                        ' The LEFT JOIN keeps every secondary row; rows with no primary match get
                        ' NULL on the m2 side, and the WHERE keeps only those. The join compares
                        ' the column values as stored, while the output shows only the formatted
                        ' day.
                        gREQryStr = "SELECT DISTINCT Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy') as [" & s_SecDtpDateCol & "] FROM [" & gReSecFld & "] m1 LEFT JOIN [" & gReFirstFld &
                            "] m2 ON (m1.[" & s_SecDtpDateCol & "] = m2.[" & s_DateCol & "]) WHERE m2.[" & s_DateCol & "] IS NULL"
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim fnd As New FrmNavigate()
                        With fnd

                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)

                                        DrillDataSet = New DataSet
                                        Dim cmdDrill As OleDbCommand = Nothing
                                        Dim adp As OleDbDataAdapter = Nothing
                                        Dim cDrill As New DataSet
                                        Dim DrillErr As String = Nothing
                                        Dim aCon As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" &
                                                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        aCon.Open()

                                        For j As Integer = 0 To .DataGridView1.Rows.Count - 1
                                            Dim DrillQStr As String = Nothing
                                            CelValue = .DataGridView1.Rows(j).Cells(0).Value

                                            ' Drill rows come from the secondary sheet and match
                                            ' on the formatted day, so every secondary row of that
                                            ' day is listed.
                                            DrillQStr = "Select " & FieldstoDisplay & " From [" & gReSecFld & "] WHERE Format([" & s_SecDtpDateCol & "],'dd-MMM-yyyy') = '" & CelValue & "'"
                                            Try
                                                cDrill = New DataSet
                                                cmdDrill = New OleDbCommand(DrillQStr, aCon)
                                                cmdDrill.CommandType = CommandType.Text
                                                cmdDrill.CommandTimeout = 300
                                                AssignParameters(cmdDrill, Nothing)
                                                adp = New OleDbDataAdapter(cmdDrill)
                                                adp.Fill(cDrill)
                                                cmdDrill.Cancel()
                                                If IsNothing(DrillDataSet) = True Then
                                                    DrillDataSet = cDrill
                                                Else

                                                    DrillDataSet.Merge(cDrill)

                                                End If

                                            Catch ex As Exception
                                                DrillErr = CelValue & vbCrLf & ex.Message
                                            End Try

                                        Next

                                        aCon.Close()
                                        EndProgressBar()
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If

                                        .ExportToExcel()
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

                    gReRngFrom = s_DateCol
                    ' gReSecFld is set again to the same secondary sheet before the audit copy is
                    ' made.
                    gReSecFld = cb_SecSht.SelectedItem.ToString() & "$"
                    gReMinVal = dtpPriFrom
                    gReMaxVal = dtpPriTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"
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

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)

                    Else
                        ' Tests the m1-prefixed list, because the joined query needs the table
                        ' alias on each grouping field.
                        If gReGroupBy1 = Nothing Then
                            gREQryStr = "SELECT Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy') as [" & s_SecDtpDateCol & "],Count(Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy')) as [Count_" & s_SecDtpDateCol & "]  FROM [" & gReSecFld &
                                "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & s_SecDtpDateCol & "] = m2.[" & s_DateCol & "]) WHERE m2.[" & s_DateCol & "] IS NULL Group by Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy')"

                        Else
                            ' Counts the unmatched secondary rows per combination of day and
                            ' grouping fields. The grouping fields come from the secondary sheet
                            ' through the m1 alias.
                            gREQryStr = "SELECT Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy') as [" & s_SecDtpDateCol & "], " & gReGroupBy1 & ", Count(Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy')) as [Count_" & s_SecDtpDateCol & "]  FROM [" & gReSecFld &
                                "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & s_SecDtpDateCol & "] = m2.[" & s_DateCol & "]) WHERE m2.[" & s_DateCol & "] IS NULL Group by Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy')," & gReGroupBy1 & ""


                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim fnd As New FrmNavigate()
                        With fnd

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
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If
                End If
            Catch ex As Exception
                ' Besides reporting the error, this Catch turns Excel alerts and screen updating
                ' back on and closes this form.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Close returns normally, so the method continues with the code after End Try.
                Me.Close()

            End Try

        End If

        ''''''''''''''''''Within_Avl_In_Sec''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        StartPrB()
        ' The reverse of the previous check: days in the primary sheet with no equal value in the
        ' secondary sheet's date column.
        If chk_WithinDate1.Checked = True Then
            Dim gReGroupBy1 As String = Nothing
            gReGroupBy = Nothing

            If lstGrpSelFlds.CheckedItems.Count > 0 Then

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    gReGroupBy = gReGroupBy & "[" & lstGrpSelFlds.CheckedItems(i).ToString() & "],"
                    gReGroupBy1 = gReGroupBy1 & "m1.[" & lstGrpSelFlds.CheckedItems(i).ToString() & "],"

                Next
                gReGroupBy = gReGroupBy.TrimEnd(CChar(","))
                gReGroupBy1 = gReGroupBy1.TrimEnd(CChar(","))
            End If
            Try
                Dim s_DateCol As String = Nothing
                Dim s_SecDtpDateCol As String = Nothing
                Dim dtpSecTo As String = Nothing
                Dim dtpSecFrom As String = Nothing

                ' The roles are swapped from the previous check. s_DateCol is now the secondary
                ' sheet's column (m2), and s_SecDtpDateCol is the primary sheet's column (m1).
                s_DateCol = cb_SecDateCol.SelectedItem.ToString()
                s_SecDtpDateCol = cb_PriDateCol.SelectedItem.ToString()
                ValidateSelFld = s_SecDtpDateCol

                dtpSecFrom = dtp_SecFrom.Value.ToString()
                dtpSecTo = dtp_SecTo.Value.ToString()

                ' gReFirstFld is the sheet searched for a match (the secondary sheet), and
                ' gReSecFld is the sheet whose rows are reported (the primary sheet).
                gReFirstFld = SecSht & "$"
                gReSecFld = cb_PrimarySht.SelectedItem.ToString & "$"

                GFName = "ValidateDate"
                gReIncrVal = "Within_Avl_In_Sec"

                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReRngFrom = s_DateCol
                    gReMinVal = dtpSecFrom
                    gReMaxVal = dtpSecTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"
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
                    ' Here ALgLowerBound holds the primary sheet's date column, and it is set
                    ' after the other audit copies.
                    ALgLowerBound = s_SecDtpDateCol


                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)

                    Else

                        ' Lists distinct primary-sheet days whose stored value has no equal in the
                        ' secondary sheet's date column.
                        gREQryStr = "SELECT DISTINCT Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy') as [" & s_SecDtpDateCol & "] FROM [" & gReSecFld &
                            "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & s_SecDtpDateCol & "] = m2.[" & s_DateCol & "]) WHERE m2.[" & s_DateCol & "] IS NULL"
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim fnd As New FrmNavigate()
                        With fnd

                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)

                                        DrillDataSet = New DataSet
                                        Dim cmdDrill As OleDbCommand = Nothing
                                        Dim adp As OleDbDataAdapter = Nothing
                                        Dim cDrill As New DataSet
                                        Dim DrillErr As String = Nothing
                                        Dim aCon As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" &
                                                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        aCon.Open()

                                        For j As Integer = 0 To .DataGridView1.Rows.Count - 1
                                            Dim DrillQStr As String = Nothing
                                            CelValue = .DataGridView1.Rows(j).Cells(0).Value

                                            ' Drill rows come from the primary sheet, matched on
                                            ' the formatted day of its date column.
                                            DrillQStr = "Select " & FieldstoDisplay & " From [" & gReSecFld & "] WHERE Format([" & s_SecDtpDateCol & "],'dd-MMM-yyyy') = '" & CelValue & "'"
                                            Try
                                                cDrill = New DataSet
                                                cmdDrill = New OleDbCommand(DrillQStr, aCon)
                                                cmdDrill.CommandType = CommandType.Text
                                                cmdDrill.CommandTimeout = 300
                                                AssignParameters(cmdDrill, Nothing)
                                                adp = New OleDbDataAdapter(cmdDrill)
                                                adp.Fill(cDrill)
                                                cmdDrill.Cancel()
                                                If IsNothing(DrillDataSet) = True Then
                                                    DrillDataSet = cDrill
                                                Else

                                                    DrillDataSet.Merge(cDrill)

                                                End If

                                            Catch ex As Exception
                                                DrillErr = CelValue & vbCrLf & ex.Message
                                            End Try

                                        Next

                                        aCon.Close()
                                        EndProgressBar()
                                        If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If

                                        .ExportToExcel()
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

                    gReRngFrom = s_DateCol
                    ' gReSecFld is set again to the primary sheet before the audit copy, in the
                    ' same way as the Details path.
                    gReSecFld = cb_PrimarySht.SelectedItem.ToString & "$"
                    gReMinVal = dtpSecFrom
                    gReMaxVal = dtpSecTo
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"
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

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)

                    Else
                        ' As in the previous check, the m1-prefixed list decides between the
                        ' ungrouped and the grouped count query.
                        If gReGroupBy1 = Nothing Then
                            gREQryStr = "SELECT Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy') as [" & s_SecDtpDateCol & "],Count(Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy')) as [Count_" & s_SecDtpDateCol & "]  FROM [" & gReSecFld &
                            "] m1 LEFT JOIN [" & gReFirstFld &
                            "] m2 ON (m1.[" & s_SecDtpDateCol & "] = m2.[" & s_DateCol & "]) WHERE m2.[" & s_DateCol & "] IS NULL Group by Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy')"
                        Else
                            gREQryStr = "SELECT Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy') as [" & s_SecDtpDateCol & "], " & gReGroupBy1 & ", Count(Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy')) as [Count_" & s_SecDtpDateCol & "]  FROM [" & gReSecFld &
                            "] m1 LEFT JOIN [" & gReFirstFld &
                            "] m2 ON (m1.[" & s_SecDtpDateCol & "] = m2.[" & s_DateCol & "]) WHERE m2.[" & s_DateCol & "] IS NULL Group by Format(m1.[" & s_SecDtpDateCol & "],'dd-MMM-yyyy')," & gReGroupBy1 & ""


                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim fnd As New FrmNavigate()
                        With fnd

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
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If
                End If
            Catch ex As Exception
                ' Same handling as the previous check: Excel alerts and screen updating are
                ' restored, the bar is ended, the error is shown and the form is closed.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()

            End Try
        End If
        ' Ends the progress bar whether or not this last check is ticked.
        EndProgressBar()

    End Sub
End Class
