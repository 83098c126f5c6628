' Runs up to four date cross-checks between two worksheets of the active workbook, reading them as
' tables through the ACE OLE DB provider. Each check has its own checkbox, and they run in a fixed
' order: secondary dates outside the primary window, primary dates outside the secondary window,
' secondary dates with no equal primary date, and primary dates with no equal secondary date. Each
' check writes its settings into shared globals (the gRe* values and their AL* audit copies),
' builds gREQryStr and calls FrmResultsEarlyBinding, which leaves its rows in cDs. Details mode
' lists the failing days and then re-queries each day for the checked display fields, while
' Summary mode counts rows per day. Because every check overwrites the same globals, only the last
' check that runs leaves its values behind.
Option Compare Text
Imports System.Data.OleDb
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Management
Imports System.Windows
Imports System.Windows.Forms.VisualStyles
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Drawing.Color
Imports WINCER_GRD.ReportGrid
Imports System.Windows.Forms.DataVisualization.Charting
Imports ExcelDataReader
Imports System.Security.Permissions
Imports System.Data.SqlClient
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Windows.Forms.Ribbon35
Imports Microsoft.Office.Core

Partial Public Class Frm_NewDate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form's controls once at the start and then runs the ticked checks one after
    ''' another on the same thread. Each check opens with StartPrB and may end the bar itself, and a
    ''' final EndProgressBar runs after the last check. A check that is not ticked still gets its
    ''' StartPrB call.
    ''' </summary>
    Private Sub ValidateMultipleSheets()

        ' Each check that runs sets this again to Details or Summary, and then copies it into
        ' gRePeriodType.
        DetailsOrSummary = ""
        ' resultform is True only when exactly one of the four boxes is ticked. In that case the
        ' result opens in a modal FrmNavigate dialog. With two or more ticked, for example both
        ' out-of-window checks, resultform is False and each check's result goes through
        ' ExportToExcel instead. With none ticked it is False and no check runs.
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

        ' Both sheet combos need a selection. SelectedItem.ToString runs here outside any Try, so
        ' an empty combo stops the whole method before any check runs.
        Dim PrimarySheet As String = Nothing
        PrimarySheet = cb_PrimarySht.SelectedItem.ToString()
        Dim SecSheet As String = Nothing
        SecSheet = cb_SecSht.SelectedItem.ToString()
        ' Opens the progress bar for the first check. Later checks call StartPrB again before
        ' their own test, whether or not they are ticked.
        StartPrB()
        Dim SelFlds As String = Nothing
        gRESelFld_ToDis.Clear()
        ' gRESelFld_ToDis is rebuilt from scratch on each run. SelFlds becomes the bracketed comma
        ' list used as the drill-down SELECT list, e.g. checking Amount and Branch gives
        ' "[Amount],[Branch]".
        For i As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
            gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(i))
            SelFlds = SelFlds + "[" + lstSelFldsToDisplay.CheckedItems(i).ToString + "],"
        Next
        ' Drops the trailing comma. SelFlds is read only by the Details drill-down queries. If no
        ' display field is ticked, SelFlds is still Nothing at this point, so the method expects
        ' at least one tick.
        SelFlds = SelFlds.TrimEnd(",")

        ' First check: lists rows of the secondary sheet whose date column falls outside the
        ' From–To window set on the primary pickers.
        If chk_outliers.Checked = True Then
            ' Reset so that a grouping built by an earlier check or run cannot carry over. With
            ' Branch and Region ticked it becomes "[Branch],[Region]". With nothing ticked it
            ' stays Nothing, and the later `= Nothing` test (true for Nothing or "") picks the
            ' ungrouped Summary query.
            gReGroupBy = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim GrpFld As String = Nothing
                For i1 As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                    GrpFld = GrpFld + "[" + lstGrpSelFlds.CheckedItems(i1).ToString + "],"
                Next
                gReGroupBy = GrpFld.TrimEnd(",")
            End If
            Dim SecFromDate As String
            ' Covers the whole check. An Exit Try inside it jumps past its Catch to the End Try,
            ' so control moves on to the next check.
            Try
                SecFromDate = cb_SecDateCol.SelectedItem.ToString()
                ' ValidateSelFld gets the date column this check lists, here the secondary sheet's
                ' date column.
                ValidateSelFld = SecFromDate
                Dim FromDate As String
                ' .Date sets the window start at midnight of the picked From day.
                FromDate = dtp_PriFrom.Value.Date.ToString()
                Dim ToDate As String
                ' Makes the window end at the last second of the To day. A To of day D at 14:20
                ' becomes D at 00:00, then D+1 at 00:00, then D at 23:59:59, so every time on day
                ' D counts as inside the window.
                ToDate = dtp_PriTo.Value.Date.AddDays(1).AddSeconds(-1).ToString()

                ' The "$" suffix names a whole worksheet as an OLE DB table. gReSecFld is the
                ' sheet used in FROM and in the drill-down, and gReFirstFld is only recorded in
                ' this check.
                gReFirstFld = PrimarySheet & "$"
                gReSecFld = SecSheet & "$"
                GFName = "ValidateDate"
                ' GFName is "ValidateDate" for all four checks. gReIncrVal is the value that tells
                ' them apart: this check uses Beyond_Avl_In_Pri, and the later ones use
                ' Beyond_Avl_In_Sec, Within_Avl_In_Pri and Within_Avl_In_Sec.
                gReIncrVal = "Beyond_Avl_In_Pri"
                ' One radio button picks Details or Summary for every ticked check in this run.
                If rb_Details.Checked Then
                    DetailsOrSummary = "Details"
                    gReRngFrom = SecFromDate
                    gReMinVal = FromDate
                    gReMaxVal = ToDate
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"
                    ' The AL* audit copies are assigned after EmptyAuditLogVariables, so whatever
                    ' that call resets is then overwritten with this check's values. Any new AL*
                    ' value for this check must go after the call.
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
                    ' Under Option Compare Text this comparison ignores case, so "yes" matches
                    ' too. In template mode the check is only recorded through
                    ' AddTo_TemplateLog(1). No query is built, no result form opens, and the
                    ' progress bar stays open until a later EndProgressBar.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                    Else
                        ' Each failing day appears once, formatted as dd-MMM-yyyy text and aliased
                        ' back to the column name, so column 0 of the grid holds the day text that
                        ' the drill-down loop matches on. A row whose date cell is empty gives
                        ' NULL for NOT BETWEEN, so it is left out.
                        gREQryStr = "SELECT Distinct Format([" & SecFromDate & "],'dd-MMM-yyyy') as [" & SecFromDate & "] FROM [" & gReSecFld & "] WHERE [" & SecFromDate & "] NOT BETWEEN CDate('" & FromDate & "') AND CDate('" & ToDate & "')"
                        ' The workbook's full path becomes the OLE DB Data Source. It is assigned
                        ' before FrmResultsEarlyBinding is called and is used again for the
                        ' drill-down connection.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        ' A new FrmNavigate is created for each check, and the With block routes
                        ' grid binding, export and display through it.
                        Dim cform As FrmNavigate = New FrmNavigate
                        With cform
                            ' On True the code goes straight to cDs.Tables(0), so it relies on
                            ' this call leaving the result of gREQryStr in cDs. On False the
                            ' reason is read from WINCER_Err_Msg.
                            If FrmResultsEarlyBinding() Then
                                'Code added on 16-10-2024 for Zero records
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    ' Exit Try leaves only this check. An empty result here does
                                    ' not skip the ticked checks still waiting further
                                    ' down.
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                ' Drill-down failures are caught here as "Error in Result Binding"
                                ' and do not reach the outer Catch of the check.
                                Try
                                    ' The day list is bound first because the loop below reads its
                                    ' day values from the grid rows, not from cDs.
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    ' Copy Sec Sheet
                                    DrillDataSet = New DataSet
                                    Dim SecCommand As OleDbCommand = Nothing
                                    Dim SecDataAdapter As OleDbDataAdapter = Nothing
                                    Dim Tmp_MainTableDataSet As New DataSet
                                    Dim DrillErr As String = Nothing
                                    ' HDR=YES makes the first row of each sheet supply the column
                                    ' names, so the bracketed names in SelFlds and the date column
                                    ' must match that header text. One connection serves every day
                                    ' in the loop and is closed after it.
                                    Dim SecConnection3 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    SecConnection3.Open()
                                    ' Runs one drill-down query per listed day, so a result of N
                                    ' days costs N round trips to the workbook.
                                    For rowindex = 0 To .DataGridView1.Rows.Count - 1
                                        Dim Tmp_QStr As String = Nothing
                                        CelValue = .DataGridView1.Rows(rowindex).Cells(0).Value
                                        ' Matches on the formatted day text rather than the raw
                                        ' value. Every secondary row on that day comes back
                                        ' whatever its time of day, limited to the SelFlds
                                        ' columns.
                                        Tmp_QStr = "Select " & SelFlds & " From [" & gReSecFld & "] WHERE Format([" & SecFromDate & "],'dd-MMM-yyyy') = ?"
                                        ' A failure for one date is noted here. That date adds
                                        ' no rows, the loop moves on to the next one, and one
                                        ' message after the loop names it.
                                        Try
                                            Tmp_MainTableDataSet = New DataSet
                                            SecCommand = New OleDbCommand(Tmp_QStr, SecConnection3)
                                            SecCommand.CommandType = CommandType.Text
                                            SecCommand.CommandTimeout = 300
                                            ' OLE DB binds "?" by position, so the name
                                            ' "@CelValue" plays no part in matching. The only
                                            ' value added here is the day. `& ""` turns an empty
                                            ' (Nothing) cell into an empty string.
                                            AssignParameters(SecCommand, Nothing)
                                            SecCommand.Parameters.AddWithValue("@CelValue", CelValue & "")
                                            SecDataAdapter = New OleDbDataAdapter(SecCommand)
                                            ' Each Fill creates a table under the adapter's
                                            ' default name. Merge matches tables by name, so each
                                            ' later day's rows are appended to the first day's
                                            ' table instead of forming a new table.
                                            SecDataAdapter.Fill(Tmp_MainTableDataSet)
                                            SecCommand.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = Tmp_MainTableDataSet
                                            Else
                                                DrillDataSet.Merge(Tmp_MainTableDataSet)
                                            End If
                                        Catch ex As Exception
                                            ' Only the last failing day is kept, because each
                                            ' failure overwrites DrillErr. If several days fail,
                                            ' the message after the loop names just one of them.
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try
                                    Next

                                    ' The connection is closed before any message or form is
                                    ' shown.
                                    SecConnection3.Close()
                                    EndProgressBar()
                                    ' For strings, `<> Nothing` is true only when DrillErr is
                                    ' non-empty, so the message appears only after at least one
                                    ' day failed.
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' If every day failed, DrillDataSet has no table and Tables(0)
                                    ' throws, which sends control to the Catch below.
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                    cDs = New DataSet
                                    ' From here on, cDs holds the drilled detail rows instead of
                                    ' the list of days, and that is what the export or dialog
                                    ' below works with.
                                    cDs = DrillDataSet
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                        End If
                                        'Added Excel Export
                                        .ExportToExcel()
                                    Else

                                        ' ShowDialog blocks until the user closes the dialog, so
                                        ' any later check starts only after that. The form is
                                        ' disposed straight after.
                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else

                                ' Alerts and screen updating are set back to True before the
                                ' message, so Excel shows both again whatever state the failed
                                ' binding left.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    ' Summary fills the same globals as Details, but it has no drill-down and
                    ' needs no open connection here.
                    DetailsOrSummary = "Summary"
                    gReRngFrom = SecFromDate
                    gReMinVal = FromDate
                    gReMaxVal = ToDate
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

                        ' Ungrouped gives one row per failing day with its count. With Branch
                        ' ticked, a day with three rows in branch A and two in branch B gives two
                        ' rows, with counts 3 and 2.
                        If gReGroupBy = Nothing Then
                            gREQryStr = "SELECT Format([" & SecFromDate & "],'dd-MMM-yyyy') as [" & SecFromDate & "],Count(Format([" & SecFromDate & "],'dd-MMM-yyyy')) as [Count_" & SecFromDate & "] FROM [" & gReSecFld & "] WHERE [" & SecFromDate & "] NOT BETWEEN CDate('" & FromDate & "') AND CDate('" & ToDate & "') Group by Format([" & SecFromDate & "],'dd-MMM-yyyy')"
                        Else
                            gREQryStr = "SELECT  Format([" & SecFromDate & "],'dd-MMM-yyyy') as [" & SecFromDate & "]," & gReGroupBy & ",Count(Format([" & SecFromDate & "],'dd-MMM-yyyy')) FROM [" & gReSecFld & "] WHERE [" & SecFromDate & "] NOT BETWEEN CDate('" & FromDate & "') AND CDate('" & ToDate & "') Group by Format([" & SecFromDate & "],'dd-MMM-yyyy')," & gReGroupBy & ""
                        End If
                        ' The path is read again before this binding, because s is shared and a
                        ' check that ran earlier may have set it.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim nform As FrmNavigate = New FrmNavigate
                        With nform
                            If FrmResultsEarlyBinding() Then
                                'Code added on 16-10-2024 for Zero records
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                ' The grouped counts go straight to export or the dialog, with no
                                ' per-day re-query.
                                If resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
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
                ' Any failure in this check ends the progress bar and is reported, including an
                ' empty date-column combo. The checks that follow still run.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If


        ' Starts the bar again, because the previous check may have closed it through
        ' EndProgressBar on success or on error.
        StartPrB()
        ' Second check: lists rows of the primary sheet whose primary date column falls outside
        ' the window set on the secondary pickers.
        If chk_outliers1.Checked = True Then
            gReGroupBy = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim GrpFld As String = Nothing
                For i1 As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                    GrpFld = GrpFld + "[" + lstGrpSelFlds.CheckedItems(i1).ToString + "],"
                Next
                gReGroupBy = GrpFld.TrimEnd(",")
            End If
            Dim SecFromDate As String
            Try
                ' The variable is named SecFromDate here, but it holds the primary sheet's date
                ' column, which this check both lists and drills into.
                SecFromDate = cb_PriDateCol.SelectedItem.ToString()
                ValidateSelFld = SecFromDate
                Dim FromDate As String
                ' The window comes from the secondary pickers. It is trimmed to whole days the
                ' same way as in the first check, so a To of day D ends at D 23:59:59.
                FromDate = dtp_SecFrom.Value.Date.ToString()
                Dim ToDate As String
                ToDate = dtp_SecTo.Value.Date.AddDays(1).AddSeconds(-1).ToString()

                gReFirstFld = PrimarySheet & "$"
                ' Both table globals point at the primary sheet. gReSecFld drives the FROM clause
                ' and the drill-down, so everything in this check reads only the primary sheet.
                gReSecFld = PrimarySheet & "$"
                GFName = "ValidateDate"
                ' Tags this run as the out-of-window test on the primary sheet, and that tag is
                ' copied into ALgReIncrVal below.
                gReIncrVal = "Beyond_Avl_In_Sec"
                If rb_Details.Checked Then
                    DetailsOrSummary = "Details"
                    gReRngFrom = SecFromDate
                    gReMinVal = FromDate
                    gReMaxVal = ToDate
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
                        ' The text matches the first check's day query, but gReSecFld and the date
                        ' column now refer to the primary sheet.
                        gREQryStr = "SELECT Distinct Format([" & SecFromDate & "],'dd-MMM-yyyy') as [" & SecFromDate & "] FROM [" & gReSecFld & "] WHERE [" & SecFromDate & "] NOT BETWEEN CDate('" & FromDate & "') AND CDate('" & ToDate & "')"
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim cform As FrmNavigate = New FrmNavigate
                        With cform
                            ' The result again comes back in cDs, the same shared DataSet the
                            ' first check used. The first check's rows are replaced here.
                            If FrmResultsEarlyBinding() Then
                                'Code added on 16-10-2024 for Zero records
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    ' Copy Sec Sheet
                                    DrillDataSet = New DataSet
                                    Dim SecCommand As OleDbCommand = Nothing
                                    Dim SecDataAdapter As OleDbDataAdapter = Nothing
                                    Dim Tmp_MainTableDataSet As New DataSet
                                    Dim DrillErr As String = Nothing
                                    Dim SecConnection3 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    SecConnection3.Open()
                                    For rowindex = 0 To .DataGridView1.Rows.Count - 1
                                        Dim Tmp_QStr As String = Nothing
                                        CelValue = .DataGridView1.Rows(rowindex).Cells(0).Value
                                        ' The drill-down reads the primary sheet, because
                                        ' gReSecFld was set to it above. The same SelFlds list is
                                        ' applied, so the ticked display fields must also exist in
                                        ' the primary sheet's header row.
                                        Tmp_QStr = "Select " & SelFlds & " From [" & gReSecFld & "] WHERE Format([" & SecFromDate & "],'dd-MMM-yyyy') = ?"
                                        Try
                                            Tmp_MainTableDataSet = New DataSet
                                            SecCommand = New OleDbCommand(Tmp_QStr, SecConnection3)
                                            SecCommand.CommandType = CommandType.Text
                                            SecCommand.CommandTimeout = 300
                                            AssignParameters(SecCommand, Nothing)
                                            SecCommand.Parameters.AddWithValue("@CelValue", CelValue & "")
                                            SecDataAdapter = New OleDbDataAdapter(SecCommand)
                                            SecDataAdapter.Fill(Tmp_MainTableDataSet)
                                            SecCommand.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = Tmp_MainTableDataSet
                                            Else
                                                DrillDataSet.Merge(Tmp_MainTableDataSet)
                                            End If
                                        Catch ex As Exception
                                            ' As in the first check, a failing day is recorded,
                                            ' adds no rows, and the loop continues.
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try
                                    Next

                                    SecConnection3.Close()
                                    EndProgressBar()
                                    ' Names only the last day whose detail query failed, because
                                    ' DrillErr is overwritten on each failure.
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                        End If
                                        'Added Excel Export
                                        .ExportToExcel()
                                    Else

                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    DetailsOrSummary = "Summary"
                    gReRngFrom = SecFromDate
                    gReMinVal = FromDate
                    gReMaxVal = ToDate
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
                        ' The grouping columns come from the shared lstGrpSelFlds ticks, so they
                        ' must exist in the primary sheet for this query.
                        If gReGroupBy = Nothing Then
                            gREQryStr = "SELECT Format([" & SecFromDate & "],'dd-MMM-yyyy') as [" & SecFromDate & "],Count(Format([" & SecFromDate & "],'dd-MMM-yyyy')) as [Count_" & SecFromDate & "] FROM [" & gReSecFld & "] WHERE [" & SecFromDate & "] NOT BETWEEN CDate('" & FromDate & "') AND CDate('" & ToDate & "') Group by Format([" & SecFromDate & "],'dd-MMM-yyyy')"
                        Else
                            gREQryStr = "SELECT  Format([" & SecFromDate & "],'dd-MMM-yyyy') as [" & SecFromDate & "]," & gReGroupBy & ",Count(Format([" & SecFromDate & "],'dd-MMM-yyyy')) FROM [" & gReSecFld & "] WHERE [" & SecFromDate & "] NOT BETWEEN CDate('" & FromDate & "') AND CDate('" & ToDate & "') Group by Format([" & SecFromDate & "],'dd-MMM-yyyy')," & gReGroupBy & ""
                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim nform As FrmNavigate = New FrmNavigate
                        With nform
                            ' Uses the gREQryStr just built. The error text on failure comes from
                            ' WINCER_Err_Msg, as in the other checks.
                            If FrmResultsEarlyBinding() Then
                                'Code added on 16-10-2024 for Zero records
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If

            Catch ex As Exception
                ' Like the first check, an error here closes the bar and reports the message but
                ' leaves the form open, so the two within-checks below still run.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If

        ' Starts the bar for the third check.
        StartPrB()
        ' Third check: lists secondary-sheet dates that have no equal value anywhere in the
        ' primary sheet's date column. The picker windows play no part in the query.
        If chk_WithinDate.Checked = True Then
            Dim CmbFields As String = Nothing
            gReGroupBy = Nothing
            ' Added to include in group by
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                For i1 As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                    gReGroupBy = gReGroupBy + "[" + lstGrpSelFlds.CheckedItems(i1).ToString + "],"
                    CmbFields = CmbFields + "m1.[" + lstGrpSelFlds.CheckedItems(i1).ToString + "],"
                Next
                gReGroupBy = gReGroupBy.TrimEnd(",")
                CmbFields = CmbFields.TrimEnd(",")
            End If
            Dim PrimaryDate As String
            Dim SecondaryDate As String
            Try
                ' Both date combos are read inside the Try, so an empty one is reported by this
                ' check's Catch. That Catch also closes the form.
                PrimaryDate = cb_PriDateCol.SelectedItem.ToString()
                SecondaryDate = cb_SecDateCol.SelectedItem.ToString()
                ValidateSelFld = SecondaryDate
                Dim FromDate As String
                ' Unlike the out-of-window checks, the picker values are not trimmed to whole days
                ' here. They are not used in any query below and are only copied into gReMinVal
                ' and gReMaxVal.
                FromDate = dtp_PriFrom.Value.ToString()
                Dim ToDate As String
                ToDate = dtp_PriTo.Value.ToString()

                gReFirstFld = PrimarySheet & "$"
                ' Gives the same sheet as SecSheet. The secondary sheet is the m1 side that gets
                ' listed, and the primary is the m2 side it is matched against.
                gReSecFld = cb_SecSht.SelectedItem.ToString() & "$"
                GFName = "ValidateDate"
                gReIncrVal = "Within_Avl_In_Pri"

                If rb_Details.Checked Then
                    DetailsOrSummary = "Details"
                    gReRngFrom = PrimaryDate
                    gReMinVal = FromDate
                    gReMaxVal = ToDate
                    gReintFld = TypeofValidation
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"
                    EmptyAuditLogVariables()
                    ' ALgLowerBound is set only in the Details branch of the within-checks. It
                    ' holds the date column being listed, here the secondary one.
                    ALgLowerBound = SecondaryDate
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
                        ' The LEFT JOIN keeps every secondary row. m2 is NULL only when no primary
                        ' row has an equal date value, so the WHERE keeps just the unmatched rows.
                        ' The join compares the raw cell values, and only the output is cut to the
                        ' day.
                        gREQryStr = "SELECT DISTINCT Format(m1.[" & SecondaryDate & "],'dd-MMM-yyyy') as [" & SecondaryDate & "] FROM [" & gReSecFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & SecondaryDate & "] = m2.[" & PrimaryDate & "]) WHERE m2.[" & PrimaryDate & "] IS NULL"
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim cform As FrmNavigate = New FrmNavigate
                        With cform
                            If FrmResultsEarlyBinding() Then
                                'Code added on 16-10-2024 for Zero records
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    ' Copy Sec Sheet
                                    DrillDataSet = New DataSet
                                    Dim SecCommand As OleDbCommand = Nothing
                                    Dim SecDataAdapter As OleDbDataAdapter = Nothing
                                    Dim Tmp_MainTableDataSet As New DataSet
                                    Dim DrillErr As String = Nothing
                                    Dim SecConnection3 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    SecConnection3.Open()
                                    For rowindex = 0 To .DataGridView1.Rows.Count - 1
                                        Dim Tmp_QStr As String = Nothing
                                        CelValue = .DataGridView1.Rows(rowindex).Cells(0).Value
                                        ' The drill-down goes back to the secondary sheet alone,
                                        ' without the join. It therefore returns every row on a
                                        ' listed day, not only the rows that lacked a primary
                                        ' match.
                                        Tmp_QStr = "Select " & SelFlds & " From [" & gReSecFld & "] WHERE Format([" & SecondaryDate & "],'dd-MMM-yyyy') = ?"
                                        Try
                                            Tmp_MainTableDataSet = New DataSet
                                            SecCommand = New OleDbCommand(Tmp_QStr, SecConnection3)
                                            SecCommand.CommandType = CommandType.Text
                                            SecCommand.CommandTimeout = 300
                                            AssignParameters(SecCommand, Nothing)
                                            SecCommand.Parameters.AddWithValue("@CelValue", CelValue & "")
                                            SecDataAdapter = New OleDbDataAdapter(SecCommand)
                                            SecDataAdapter.Fill(Tmp_MainTableDataSet)
                                            SecCommand.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = Tmp_MainTableDataSet
                                            Else
                                                DrillDataSet.Merge(Tmp_MainTableDataSet)
                                            End If
                                        Catch ex As Exception
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try
                                    Next

                                    SecConnection3.Close()
                                    EndProgressBar()
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                        End If
                                        'Added Excel Export
                                        .ExportToExcel()
                                    Else

                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    DetailsOrSummary = "Summary"
                    gReRngFrom = PrimaryDate
                    ' Gives the same value already set above for this check.
                    gReSecFld = SecSheet & "$"
                    gReMinVal = FromDate
                    gReMaxVal = ToDate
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

                        ' With no group ticks, the result is one count per unmatched day. With
                        ' Branch ticked, each unmatched day is split by branch, and its rows are
                        ' counted per branch.
                        If CmbFields = Nothing Then
                            gREQryStr = "SELECT Format(m1.[" & SecondaryDate & "],'dd-MMM-yyyy') as [" & SecondaryDate & "],Count(Format(m1.[" & SecondaryDate & "],'dd-MMM-yyyy')) as [Count_" & SecondaryDate & "]  FROM [" & gReSecFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & SecondaryDate & "] = m2.[" & PrimaryDate & "]) WHERE m2.[" & PrimaryDate & "] IS NULL Group by Format(m1.[" & SecondaryDate & "],'dd-MMM-yyyy')"
                        Else
                            ' The grouped form puts the m1-prefixed columns in both SELECT and
                            ' GROUP BY, so every selected grouping column is also a grouping key.
                            gREQryStr = "SELECT Format(m1.[" & SecondaryDate & "],'dd-MMM-yyyy') as [" & SecondaryDate & "], " & CmbFields & ", Count(Format(m1.[" & SecondaryDate & "],'dd-MMM-yyyy')) as [Count_" & SecondaryDate & "]  FROM [" & gReSecFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & SecondaryDate & "] = m2.[" & PrimaryDate & "]) WHERE m2.[" & PrimaryDate & "] IS NULL Group by Format(m1.[" & SecondaryDate & "],'dd-MMM-yyyy')," & CmbFields & ""
                        End If


                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim nform As FrmNavigate = New FrmNavigate
                        With nform
                            ' Runs the join query, which is built from the shared globals. The
                            ' secondary sheet is FROM and the primary sheet is joined.
                            If FrmResultsEarlyBinding() Then
                                'Code added on 16-10-2024 for Zero records
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If

            Catch ex As Exception

                ' Unlike the first two checks, a failure here also restores Excel alerts and
                ' screen updating and then closes this form. Close does not leave the method, so
                ' the fourth check is still tested afterwards.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try


        End If

        ' Starts the bar for the fourth check.
        StartPrB()
        ' Fourth check: the reverse of the third. It lists primary-sheet dates that have no equal
        ' value in the secondary sheet's date column, again without any date window.
        If chk_WithinDate1.Checked = True Then
            Dim CmbFields As String = Nothing
            gReGroupBy = Nothing
            ' Added to include in group by
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                ' Builds the same pair of lists as the third check. Here m1 is the primary sheet,
                ' so the grouping columns are taken from the primary side.
                For i1 As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                    gReGroupBy = gReGroupBy + "[" + lstGrpSelFlds.CheckedItems(i1).ToString + "],"
                    CmbFields = CmbFields + "m1.[" + lstGrpSelFlds.CheckedItems(i1).ToString + "],"
                Next
                gReGroupBy = gReGroupBy.TrimEnd(",")
                CmbFields = CmbFields.TrimEnd(",")
            End If
            Dim PrimaryDate As String
            Dim SecondaryDate As String
            Try
                SecondaryDate = cb_SecDateCol.SelectedItem.ToString()
                PrimaryDate = cb_PriDateCol.SelectedItem.ToString()
                ' ValidateSelFld gets the primary date column, because the primary sheet is the
                ' one listed and drilled here.
                ValidateSelFld = PrimaryDate
                Dim FromDate As String
                FromDate = dtp_SecFrom.Value.ToString()
                Dim ToDate As String
                ' Untrimmed picker values that only feed gReMinVal and gReMaxVal, as in the third
                ' check.
                ToDate = dtp_SecTo.Value.ToString()

                ' Roles swap compared with the third check: the secondary sheet is m2, the side
                ' matched against, and the primary sheet is m1, the side listed and drilled.
                gReFirstFld = SecSheet & "$"
                gReSecFld = cb_PrimarySht.SelectedItem.ToString & "$"
                GFName = "ValidateDate"
                gReIncrVal = "Within_Avl_In_Sec"

                If rb_Details.Checked Then
                    DetailsOrSummary = "Details"
                    gReRngFrom = SecondaryDate
                    gReMinVal = FromDate
                    gReMaxVal = ToDate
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
                    ' Set after the other AL* copies, but still after EmptyAuditLogVariables, so
                    ' the reset does not clear it.
                    ALgLowerBound = PrimaryDate
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateDate"
                        AddTo_TemplateLog(1)
                    Else
                        ' Keeps the primary rows whose date has no equal raw value in the
                        ' secondary date column, one row per distinct day.
                        gREQryStr = "SELECT DISTINCT Format(m1.[" & PrimaryDate & "],'dd-MMM-yyyy') as [" & PrimaryDate & "] FROM [" & gReSecFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & PrimaryDate & "] = m2.[" & SecondaryDate & "]) WHERE m2.[" & SecondaryDate & "] IS NULL"
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim cform As FrmNavigate = New FrmNavigate
                        With cform
                            If FrmResultsEarlyBinding() Then
                                'Code added on 16-10-2024 for Zero records
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Try
                                End If
                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    ' Copy Sec Sheet
                                    DrillDataSet = New DataSet
                                    Dim SecCommand As OleDbCommand = Nothing
                                    Dim SecDataAdapter As OleDbDataAdapter = Nothing
                                    Dim Tmp_MainTableDataSet As New DataSet
                                    Dim DrillErr As String = Nothing
                                    Dim SecConnection3 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    SecConnection3.Open()
                                    For rowindex = 0 To .DataGridView1.Rows.Count - 1
                                        Dim Tmp_QStr As String = Nothing
                                        CelValue = .DataGridView1.Rows(rowindex).Cells(0).Value
                                        ' The drill-down reads the primary sheet, which is
                                        ' gReSecFld in this check, and filters on the primary date
                                        ' column.
                                        Tmp_QStr = "Select " & SelFlds & " From [" & gReSecFld & "] WHERE Format([" & PrimaryDate & "],'dd-MMM-yyyy') = ?"
                                        Try
                                            Tmp_MainTableDataSet = New DataSet
                                            SecCommand = New OleDbCommand(Tmp_QStr, SecConnection3)
                                            SecCommand.CommandType = CommandType.Text
                                            SecCommand.CommandTimeout = 300
                                            AssignParameters(SecCommand, Nothing)
                                            SecCommand.Parameters.AddWithValue("@CelValue", CelValue & "")
                                            SecDataAdapter = New OleDbDataAdapter(SecCommand)
                                            SecDataAdapter.Fill(Tmp_MainTableDataSet)
                                            SecCommand.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = Tmp_MainTableDataSet
                                            Else
                                                DrillDataSet.Merge(Tmp_MainTableDataSet)
                                            End If
                                        Catch ex As Exception
                                            DrillErr = CelValue & vbCrLf & ex.Message
                                        End Try
                                    Next

                                    SecConnection3.Close()
                                    EndProgressBar()
                                    If DrillErr <> Nothing Then MessageBox.Show("Details could not be retrieved for " & DrillErr, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)

                                        End If
                                        'Added Excel Export
                                        .ExportToExcel()
                                    Else

                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                Else
                    DetailsOrSummary = "Summary"
                    gReRngFrom = SecondaryDate
                    ' Gives the same primary sheet already set above, so Summary and Details read
                    ' from the same m1 side.
                    gReSecFld = PrimarySheet & "$"
                    gReMinVal = FromDate
                    gReMaxVal = ToDate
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
                        ' The CmbFields test picks the ungrouped or grouped count over the
                        ' unmatched primary rows, the same way as in the third check.
                        If CmbFields = Nothing Then
                            gREQryStr = "SELECT Format(m1.[" & PrimaryDate & "],'dd-MMM-yyyy') as [" & PrimaryDate & "],Count(Format(m1.[" & PrimaryDate & "],'dd-MMM-yyyy')) as [Count_" & PrimaryDate & "]  FROM [" & gReSecFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & PrimaryDate & "] = m2.[" & SecondaryDate & "]) WHERE m2.[" & SecondaryDate & "] IS NULL Group by Format(m1.[" & PrimaryDate & "],'dd-MMM-yyyy')"
                        Else
                            gREQryStr = "SELECT Format(m1.[" & PrimaryDate & "],'dd-MMM-yyyy') as [" & PrimaryDate & "], " & CmbFields & ", Count(Format(m1.[" & PrimaryDate & "],'dd-MMM-yyyy')) as [Count_" & PrimaryDate & "]  FROM [" & gReSecFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2 ON (m1.[" & PrimaryDate & "] = m2.[" & SecondaryDate & "]) WHERE m2.[" & SecondaryDate & "] IS NULL Group by Format(m1.[" & PrimaryDate & "],'dd-MMM-yyyy')," & CmbFields & ""
                        End If
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim nform As FrmNavigate = New FrmNavigate
                        With nform
                            If FrmResultsEarlyBinding() Then
                                'Code added on 16-10-2024 for Zero records
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
                                MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    End If
                End If

            Catch ex As Exception

                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Same ending as the third check's error path: Excel alerts and screen updating
                ' are restored and the form is closed, after which the method goes on to the final
                ' EndProgressBar.
                Me.Close()
            End Try

        End If
        ' Runs in every case, including when no box was ticked or when only template logging
        ' happened, so the bar opened by the last StartPrB is always closed.
        EndProgressBar()
    End Sub
End Class
