' Runs an existence check between two worksheets of the active workbook. It builds an ACE OLEDB
' query that keeps the distinct values of a chosen primary-sheet column that are found
' (Rb_Primary) or not found (Rb_Secondary) in a chosen secondary-sheet column. The query goes into
' gblFuncPara.gREQryStr together with the sheet, field and audit-log settings. Option Compare Text
' makes every = and <> string test here case-insensitive, so eCTemp matches "Yes" or "yes". In
' Details mode, once FrmResultsEarlyBinding returns True, each row of the first result in cDs
' drives a second query on the primary sheet, and the merged rows replace both the grid and cDs.
' Summary mode groups with a per-value count and hands that result straight to FrmNavigate.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports itextsharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Frm_Validate_Existence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes all its input from the form's controls and returns nothing; results reach the user
    ''' through gblFuncPara and a FrmNavigate window. The outermost Catch is empty, so an error
    ''' raised before an inner Try ends the call with no message. One example is cboPrimarySheet
    ''' having no selection.
    ''' </summary>
    Private Sub ValidateMultipleSheets()
        Try
            ' The primary and secondary branches differ only in gReintFld and in using In or Not
            ' In, so a change to one branch usually needs the same change in the other.
            If Rb_Primary.Checked = True Then
                gblFuncPara.resultform = False
                gblFuncPara.DetailsOrSummary = ""
                Dim FirstFld As String = Nothing
                ' SelectedItem is Nothing when no sheet is chosen, and ToString then raises before
                ' the progress bar has started.
                FirstFld = cboPrimarySheet.SelectedItem.ToString()
                ' From here on, an exception needs EndProgressBar to be called; the inner Catch
                ' blocks further down do that.
                gblFuncPara.StartPrB()
                Dim SelFlds As String = Nothing
                ' gRESelFld_ToDis is cleared first so that fields from a previous run are not
                ' kept. It then holds the checked items themselves, while SelFlds holds their
                ' bracketed names for the SQL.
                gblFuncPara.gRESelFld_ToDis.Clear()
                For GrpSelFlds_I As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gblFuncPara.gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(GrpSelFlds_I))
                    SelFlds = SelFlds & "[" & lstSelFldsToDisplay.CheckedItems(GrpSelFlds_I).ToString & "],"
                Next
                ' The loop gives a bracketed select list: checking Name and Amount yields
                ' "[Name],[Amount],", and TrimEnd drops the final comma. At least one display
                ' field must be checked, because with none SelFlds stays Nothing and TrimEnd
                ' raises into the outermost Catch.
                SelFlds = SelFlds.TrimEnd(",")
                gblFuncPara.SinglsheetOrMultipleSheet = "Multiple"
                ' Resetting to Nothing stops a grouping from an earlier run being reused. Under VB
                ' string comparison, Nothing and "" both satisfy the later test gReGroupBy =
                ' Nothing.
                gblFuncPara.gReGroupBy = Nothing
                Dim gReGroupBy_CndtnVal As String = Nothing
                ' gReGroupBy becomes the comma list of checked group fields, for example
                ' "[Region],[Branch]". It feeds both the Distinct select list and the Group By
                ' clause.
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim gReGrpByFlds As String = Nothing
                    For GrpSelFlds_I As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        gReGrpByFlds = gReGrpByFlds & "[" & lstGrpSelFlds.CheckedItems(GrpSelFlds_I).ToString & "],"
                        gReGroupBy_CndtnVal = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(GrpSelFlds_I).ToString & "]))) = '" & gblFuncPara.CelValue1 & "' And"
                    Next
                    gblFuncPara.gReGroupBy = gReGrpByFlds.TrimEnd(",")
                End If
                ' resultform is read after the queries run, to choose between exporting the result
                ' and showing the form modally.
                gblFuncPara.resultform = True
                ' Errors inside this Try end the progress bar without any message. That includes
                ' the column selections read just below being empty.
                Try
                    Dim fld1 As String = Nothing
                    ' fld1 is the primary-sheet column under test, and fld2 is the secondary-sheet
                    ' column it is looked up in.
                    fld1 = cb_PriShtCols.SelectedItem.ToString()
                    Dim fld2 As String = Nothing
                    fld2 = cb_SecShtCols.SelectedItem.ToString()
                    ' Because + binds tighter than &, this works out as FirstFld & "$". Sheet
                    ' Sales becomes "Sales$", which is the table name the ACE provider uses for a
                    ' whole worksheet.
                    gblFuncPara.gReFirstFld = FirstFld & "" + "$"
                    gblFuncPara.GFName = "ValidateExistence"
                    ' The secondary sheet gets the same "$" suffix, so both names can be wrapped
                    ' in brackets as tables in the SQL.
                    gblFuncPara.gReSecFld = cboSecondarySheet.SelectedItem.ToString() & "" + "$"
                    If rb_Details.Checked = True Then
                        gblFuncPara.DetailsOrSummary = "Details"
                        ' fld1 goes into gReRngFrom and fld2 into gReMinVal, and the mode goes
                        ' into gRePeriodType. The ALg copies below record these slots.
                        gblFuncPara.gReRngFrom = fld1
                        gblFuncPara.gReMinVal = fld2
                        gblFuncPara.gReintFld = "Primary"
                        gblFuncPara.gRePeriodType = gblFuncPara.DetailsOrSummary
                        gblFuncPara.gReRngTo = "2"
                        ' The ALg copies are taken after EmptyAuditLogVariables has been called.
                        ' gReIncrVal, gReActualCond, gReCondtoDisp and gReTblNo are not set in
                        ' this method, so their copies carry whatever earlier code left in them.
                        gblFuncPara.EmptyAuditLogVariables()
                        gblFuncPara.ALgReFirstFld = gblFuncPara.gReFirstFld
                        gblFuncPara.ALgReSecFld = gblFuncPara.gReSecFld
                        gblFuncPara.ALgReMinVal = gblFuncPara.gReMinVal
                        gblFuncPara.ALgRePeriodType = gblFuncPara.gRePeriodType
                        gblFuncPara.ALgReIncrVal = gblFuncPara.gReIncrVal
                        gblFuncPara.ALgReActualCond = gblFuncPara.gReActualCond
                        gblFuncPara.ALgReCondtoDisp = gblFuncPara.gReCondtoDisp
                        gblFuncPara.ALgReRngFrom = gblFuncPara.gReRngFrom
                        gblFuncPara.ALgReRngTo = gblFuncPara.gReRngTo
                        gblFuncPara.ALgReTblNo = gblFuncPara.gReTblNo
                        ' In template mode the step is logged through AddTo_TemplateLog(1) and the
                        ' method returns before any query string is built. gREQryStr therefore
                        ' keeps its earlier value.
                        If gblFuncPara.eCTemp = "Yes" Then
                            gblFuncPara.gReReRunStatus = False
                            gblFuncPara.temp_GFunName = "ValidateExistence"
                            gblFuncPara.AddTo_TemplateLog(1)
                            Exit Sub
                        End If
                        ' Example with fld1 CustID, fld2 ID and sheets Sales and Master: SELECT
                        ' Distinct [CustID] FROM [Sales$] WHERE [CustID] In (SELECT [ID] FROM
                        ' [Master$] ). The result is the primary values that also appear on the
                        ' secondary sheet.
                        If gblFuncPara.gReGroupBy = Nothing Then

                            gblFuncPara.gREQryStr = "SELECT " & "Distinct [" & fld1 & "] " & "FROM " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE [" & fld1 & "]" & " In (SELECT " & "[" & fld2 & "]" & " FROM " & "[" & gblFuncPara.gReSecFld & "]" & " )"

                        Else

                            ' With grouping, the group fields come first in the select list, so
                            ' the first grid column is the first group field rather than fld1. The
                            ' Group By repeats the same fields and adds fld1.
                            gblFuncPara.gREQryStr = "SELECT " & "Distinct " & gblFuncPara.gReGroupBy & ", [" & fld1 & "] " & "FROM " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE [" & fld1 & "]" & " In (SELECT " & "[" & fld2 & "]" & " FROM " & "[" & gblFuncPara.gReSecFld & "]" & " ) Group By " & gblFuncPara.gReGroupBy & ",[" & fld1 & "]"

                        End If

                        ' The full path of the active workbook becomes the OLEDB data source
                        ' below. The provider reads the file at this path, so it sees the workbook
                        ' as last saved.
                        gblFuncPara.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                        Dim TheForm As FrmNavigate = New FrmNavigate()
                        With TheForm

                            ' FrmResultsEarlyBinding is read after gREQryStr, GFName and s are
                            ' set. On True the code expects the first result in cDs.Tables(0); on
                            ' False it shows WINCER_Err_Msg instead.
                            If gblFuncPara.FrmResultsEarlyBinding Then

                                ' An empty first result ends the run here, before the drill-down
                                ' connection is opened.
                                If gblFuncPara.cDs.Tables(0).Rows.Count = 0 Then
                                    gblFuncPara.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If

                                Try

                                    ' Binding the first result to DataGridView1 lets the loop
                                    ' below read it row by row before the form is ever shown.
                                    .DataGridView1.DataSource = gblFuncPara.cDs.Tables(0)
                                    ' DrillDataSet starts empty on each run and collects the rows
                                    ' returned by every per-row query.
                                    gblFuncPara.DrillDataSet = New DataSet
                                    Dim Cmd1 As OleDb.OleDbCommand = Nothing
                                    Dim DA1 As OleDb.OleDbDataAdapter = Nothing
                                    Dim Ds1 As DataSet = New DataSet
                                    ' This is ACE OLEDB over the workbook file. HDR=YES makes the
                                    ' first row of each sheet the column names, which is why the
                                    ' bracketed names taken from the lists resolve.
                                    Dim Cnstr1 As String = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & gblFuncPara.s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                                    Dim Cn1 As OleDbConnection = New OleDbConnection(Cnstr1)
                                    ' One connection serves all the per-row queries, and the
                                    ' Finally closes it even if the loop raises.
                                    Cn1.Open()
                                    Try
                                        Dim MinVal_Str2 As String = Nothing

                                        ' One query runs per row of the first result, so 50
                                        ' distinct matching values mean 50 queries over the same
                                        ' connection.
                                        For k As Integer = 0 To .DataGridView1.Rows.Count - 1
                                            Dim Qry_Str As String = Nothing
                                            ' Cells(0) holds fld1's value only when there is no
                                            ' grouping. The grouped branch does not use CelValue
                                            ' and reads the group columns by name instead.
                                            gblFuncPara.CelValue = .DataGridView1.Rows(k).Cells(0).Value


                                            ' With grouping, the detail filter matches each
                                            ' checked group field against this row's value of that
                                            ' field; fld1 itself is not part of the filter.
                                            If gblFuncPara.gReGroupBy <> Nothing Then
                                                Dim GrpC_cndtn As String = Nothing
                                                ' Any error while building the filter, such as a
                                                ' group field missing from the grid, stops adding
                                                ' conditions. The conditions already built are kept,
                                                ' and no message is shown.
                                                Try
                                                    For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                                                    ' The cell is read by column name; & "" turns
                                                    ' Nothing into an empty string before CStr is
                                                    ' applied.
                                                    MinVal_Str2 = CStr(.DataGridView1.Rows(k).Cells(lstGrpSelFlds.CheckedItems(i).ToString).Value & "")
                                                        Dim GrpFldName As String = lstGrpSelFlds.CheckedItems(i).ToString
                                                        ' Text fields compare as IIf(IsNull([F]),'',[F]) =
                                                        ' 'value', so a null cell matches an empty value.
                                                        ' Single quotes in the value are doubled.
                                                        If gblFuncPara.gCFStr.Contains(lstGrpSelFlds.CheckedItems(i).ToString) = True Then
                                                        GrpC_cndtn = GrpC_cndtn & "IIf(IsNull([" & GrpFldName & "])," & "'', " & "[" & GrpFldName & "]" & ") = '" & Replace(MinVal_Str2, "'", "''") & "' " & "And "
                                                        ElseIf gblFuncPara.gCFNum.Contains(lstGrpSelFlds.CheckedItems(i).ToString) = True Then
                                                        ' Numeric fields are converted to text with Cstr and
                                                        ' compared as quoted text, for example
                                                        ' Cstr(IIf(IsNull([Qty]),'',[Qty])) = '5'. A field
                                                        ' found in neither gCFStr nor gCFNum adds nothing to
                                                        ' the filter.
                                                        GrpC_cndtn = GrpC_cndtn & "Cstr(IIf(IsNull([" & GrpFldName & "]),''," & "[" & GrpFldName & "]))" & " = '" & Replace(MinVal_Str2, "'", "''") & "' " & "And "
                                                        End If

                                                    Next
                                                Catch ex As Exception
                                                End Try
                                            ' The grouped WHERE text ends in " And ", so these
                                            ' trims strip the trailing
                                                ' space, "d", "n", "A" and space, for example
                                                ' "IIf(IsNull([Region]),'', [Region]) = 'North' And "
                                                ' becomes "IIf(IsNull([Region]),'', [Region]) =
                                                ' 'North'". Each TrimEnd removes every trailing copy
                                                ' of its character, not just one.
                                                GrpC_cndtn = GrpC_cndtn.TrimEnd(" ")
                                                ' These trims run outside the Try above. If no
                                                ' condition was added, GrpC_cndtn is Nothing and
                                                ' TrimEnd raises. The loop then stops, the Finally
                                                ' closes the connection, and the Catch further down
                                                ' shows the error text.
                                                GrpC_cndtn = GrpC_cndtn.TrimEnd("d")
                                                GrpC_cndtn = GrpC_cndtn.TrimEnd("n")
                                                GrpC_cndtn = GrpC_cndtn.TrimEnd("A")
                                                GrpC_cndtn = GrpC_cndtn.TrimEnd(" ")
                                                If rb_Details.Checked = True Then
                                                    ' Example: Select [Name],[Amount] From [Sales$]
                                                    ' WHERE IIf(IsNull([Region]),'', [Region]) =
                                                    ' 'North'.
                                                    Qry_Str = "Select " & SelFlds & " From " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE " & GrpC_cndtn & ""
                                                ElseIf rb_Summary.Checked = True Then

                                                End If
                                            Else
                                                If rb_Details.Checked = True Then
                                                    ' Membership in gCFStr decides the quoting, and any
                                                    ' fld1 not in gCFStr is written as a bare value.
                                                    If gblFuncPara.gCFStr.Contains(fld1) = True Then
                                                        ' Text fields are quoted with single quotes doubled.
                                                    ' Only the primary column is compared.
                                                    Qry_Str = "Select " & SelFlds & " From " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE " & "[" & fld1 & "]" & " = " & "'" & Replace("" & gblFuncPara.CelValue, "'", "''") & "'"

                                                    Else
                                                    ' The value is inserted without quotes, so 1042
                                                    ' gives WHERE [CustID] = 1042.
                                                    Qry_Str = "Select " & SelFlds & " From " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE " & "[" & fld1 & "]" & " = " & gblFuncPara.CelValue & ""

                                                    End If
                                                ElseIf rb_Summary.Checked = True Then

                                                End If
                                            End If

                                            ' Each row query fills a fresh DataSet. Errors are
                                            ' swallowed per row, so a failing row contributes no
                                            ' rows and the loop moves on.
                                            Try
                                                Ds1 = New DataSet
                                                Cmd1 = New OleDb.OleDbCommand(Qry_Str, Cn1)
                                                Cmd1.CommandType = CommandType.Text
                                                ' Each row query gets a timeout of 300 seconds.
                                                Cmd1.CommandTimeout = 300
                                                AssignParameters(Cmd1, Nothing)
                                                DA1 = New OleDb.OleDbDataAdapter(Cmd1)
                                                ' Fill puts its rows in a table named Table, so each
                                                ' Merge appends into that same table of
                                                ' DrillDataSet. With no primary key, rows returned
                                                ' by two different queries are both kept.
                                                DA1.Fill(Ds1)
                                                Cmd1.Cancel()
                                                If IsNothing(gblFuncPara.DrillDataSet) Then
                                                    gblFuncPara.DrillDataSet = Ds1
                                                Else
                                                    gblFuncPara.DrillDataSet.Merge(Ds1)
                                                End If

                                            Catch ex As Exception

                                            End Try
                                        Next
                                    Finally
                                        ' The connection closes before the grid is rebound, so the
                                        ' result form works only from the DataSet held in memory.
                                        Cn1.Close()
                                    End Try

                                    ' Tables(0) exists only after at least one row query has
                                    ' filled. Otherwise this line raises, and the surrounding
                                    ' Catch ends the progress bar and shows the error.
                                    .DataGridView1.DataSource = gblFuncPara.DrillDataSet.Tables(0)

                                    gblFuncPara.cDs = New DataSet

                                    ' cDs now refers to the same DataSet as DrillDataSet, so later
                                    ' readers of cDs see the drill-down rows rather than the first
                                    ' result.
                                    gblFuncPara.cDs = gblFuncPara.DrillDataSet

                                    ' The progress bar ends before the form is shown modally, so
                                    ' it is not left running while the results are on screen.
                                    gblFuncPara.EndProgressBar()

                                    ' resultform picks the output. False exports the grid through
                                    ' ExportToExcel; True shows the form modally and disposes it
                                    ' once it closes.
                                    If gblFuncPara.resultform = False Then
                                        If gblFuncPara.DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = gblFuncPara.DrillDataSet.Tables(0)
                                        End If
                                        .ExportToExcel()
                                    Else
                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                Catch ex As Exception
                                    ' Errors from binding, opening the connection, merging or
                                    ' showing the form end the progress bar and show the exception
                                    ' text.
                                    gblFuncPara.EndProgressBar()
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else

                                ' Excel alerts and screen updating are turned back on before the
                                ' WINCER_Err_Msg text is shown.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & gblFuncPara.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    Else
                        ' Summary mode records the same settings as Details, except that
                        ' DetailsOrSummary and gRePeriodType hold "Summary".
                        gblFuncPara.DetailsOrSummary = "Summary"
                        gblFuncPara.gReRngFrom = fld1
                        gblFuncPara.gReMinVal = fld2
                        gblFuncPara.gReintFld = "Primary"
                        gblFuncPara.gRePeriodType = gblFuncPara.DetailsOrSummary
                        gblFuncPara.gReRngTo = "2"
                        gblFuncPara.EmptyAuditLogVariables()
                        gblFuncPara.ALgReFirstFld = gblFuncPara.gReFirstFld
                        gblFuncPara.ALgReSecFld = gblFuncPara.gReSecFld
                        gblFuncPara.ALgReMinVal = gblFuncPara.gReMinVal
                        gblFuncPara.ALgRePeriodType = gblFuncPara.gRePeriodType
                        gblFuncPara.ALgReIncrVal = gblFuncPara.gReIncrVal
                        gblFuncPara.ALgReActualCond = gblFuncPara.gReActualCond
                        gblFuncPara.ALgReCondtoDisp = gblFuncPara.gReCondtoDisp
                        gblFuncPara.ALgReRngFrom = gblFuncPara.gReRngFrom
                        gblFuncPara.ALgReRngTo = gblFuncPara.gReRngTo
                        gblFuncPara.ALgReTblNo = gblFuncPara.gReTblNo
                        If gblFuncPara.eCTemp = "Yes" Then
                            gblFuncPara.gReReRunStatus = False
                            gblFuncPara.temp_GFunName = "ValidateExistence"
                            gblFuncPara.AddTo_TemplateLog(1)
                            Exit Sub
                        End If
                        If gblFuncPara.gReGroupBy = Nothing Then
                            ' This counts rows per matching value: SELECT Distinct [CustID],
                            ' Count([CustID]) as [Count_CustID] FROM [Sales$] WHERE [CustID] In
                            ' (...) Group By [CustID]. A value found three times on Sales shows 3.
                            gblFuncPara.gREQryStr = "SELECT " & "Distinct [" & fld1 & "], " & "Count" & "([" & fld1 & "]) as " & "[Count_" & fld1 & "]" & " FROM " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE [" & fld1 & "]" & " In (SELECT " & "[" & fld2 & "]" & " FROM " & "[" & gblFuncPara.gReSecFld & "]" & " ) Group By " & "[" & fld1 & "]"

                        Else
                            ' With grouping, counts are made per combination of group fields and
                            ' fld1, for example one row for North and CustID 1042 with its own
                            ' count.
                            gblFuncPara.gREQryStr = "SELECT " & "Distinct " & gblFuncPara.gReGroupBy & ",[" & fld1 & "]," & "Count" & "([" & fld1 & "]) as " & "[Count_" & fld1 & "]" & " FROM " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE [" & fld1 & "]" & " In (SELECT " & "[" & fld2 & "]" & " FROM " & "[" & gblFuncPara.gReSecFld & "]" & " ) Group By " & gblFuncPara.gReGroupBy & ",[" & fld1 & "]"
                        End If

                        gblFuncPara.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName


                        Dim TheForm As FrmNavigate = New FrmNavigate()
                        With TheForm

                            ' Summary has no drill-down step: the first result in cDs is what the
                            ' form shows or exports.
                            If gblFuncPara.FrmResultsEarlyBinding Then


                                ' An empty summary result ends the run with a message before
                                ' FrmNavigate is shown.
                                If gblFuncPara.cDs.Tables(0).Rows.Count = 0 Then

                                    gblFuncPara.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' No connection is opened in Summary mode, so the output choice
                                ' here needs no Finally around it.
                                If gblFuncPara.resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & gblFuncPara.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If
                Catch ex As Exception
                    ' Any error in the primary branch after the progress bar started ends the
                    ' progress bar silently. This includes cb_PriShtCols or cb_SecShtCols having
                    ' no selection.
                    gblFuncPara.EndProgressBar()
                End Try
            ElseIf Rb_Secondary.Checked = True Then
                ' The secondary branch repeats the primary setup step for step; only the condition
                ' becomes Not In and gReintFld becomes "Secondary".
                gblFuncPara.resultform = False
                gblFuncPara.DetailsOrSummary = ""
                Dim FirstFld As String = Nothing
                FirstFld = cboPrimarySheet.SelectedItem.ToString()
                gblFuncPara.StartPrB()
                Dim SelFlds As String = Nothing
                gblFuncPara.gRESelFld_ToDis.Clear()
                For GrpSelFlds_I As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gblFuncPara.gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(GrpSelFlds_I))
                    SelFlds = SelFlds & "[" & lstSelFldsToDisplay.CheckedItems(GrpSelFlds_I).ToString & "],"
                Next
                ' The same rule as in the primary branch applies: at least one display field must
                ' be checked, or TrimEnd raises into the outermost Catch.
                SelFlds = SelFlds.TrimEnd(",")
                gblFuncPara.SinglsheetOrMultipleSheet = "Multiple"
                gblFuncPara.gReGroupBy = Nothing
                Dim gReGroupBy_CndtnVal As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim gReGrpByFlds As String = Nothing
                    For GrpSelFlds_I As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        gReGrpByFlds = gReGrpByFlds & "[" & lstGrpSelFlds.CheckedItems(GrpSelFlds_I).ToString & "],"
                        gReGroupBy_CndtnVal = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(GrpSelFlds_I).ToString & "]))) = '" & gblFuncPara.CelValue1 & "' And"
                    Next
                    ' Group fields become a list such as "[Region],[Branch]" for both the select
                    ' list and the Group By.
                    gblFuncPara.gReGroupBy = gReGrpByFlds.TrimEnd(",")
                End If
                gblFuncPara.resultform = True
                Try
                    Dim fld1 As String = Nothing
                    fld1 = cb_PriShtCols.SelectedItem.ToString()
                    Dim fld2 As String = Nothing
                    fld2 = cb_SecShtCols.SelectedItem.ToString()
                    ' The same "$" suffix is added as above, so Sales becomes "Sales$".
                    gblFuncPara.gReFirstFld = FirstFld & "" + "$"
                    gblFuncPara.GFName = "ValidateExistence"
                    gblFuncPara.gReSecFld = cboSecondarySheet.SelectedItem.ToString() & "" + "$"
                    If rb_Details.Checked = True Then
                        gblFuncPara.DetailsOrSummary = "Details"
                        gblFuncPara.gReRngFrom = fld1
                        gblFuncPara.gReMinVal = fld2
                        ' gReintFld "Secondary" is the only recorded setting that differs from the
                        ' primary branch.
                        gblFuncPara.gReintFld = "Secondary"
                        gblFuncPara.gRePeriodType = gblFuncPara.DetailsOrSummary
                        gblFuncPara.gReRngTo = "2"
                        gblFuncPara.EmptyAuditLogVariables()
                        gblFuncPara.ALgReFirstFld = gblFuncPara.gReFirstFld
                        gblFuncPara.ALgReSecFld = gblFuncPara.gReSecFld
                        gblFuncPara.ALgReMinVal = gblFuncPara.gReMinVal
                        gblFuncPara.ALgRePeriodType = gblFuncPara.gRePeriodType
                        gblFuncPara.ALgReIncrVal = gblFuncPara.gReIncrVal
                        gblFuncPara.ALgReActualCond = gblFuncPara.gReActualCond
                        gblFuncPara.ALgReCondtoDisp = gblFuncPara.gReCondtoDisp
                        gblFuncPara.ALgReRngFrom = gblFuncPara.gReRngFrom
                        gblFuncPara.ALgReRngTo = gblFuncPara.gReRngTo
                        gblFuncPara.ALgReTblNo = gblFuncPara.gReTblNo
                        ' Template mode logs the step and returns before the Not In query is
                        ' built.
                        If gblFuncPara.eCTemp = "Yes" Then
                            gblFuncPara.gReReRunStatus = False
                            gblFuncPara.temp_GFunName = "ValidateExistence"
                            gblFuncPara.AddTo_TemplateLog(1)
                            Exit Sub
                        End If
                        If gblFuncPara.gReGroupBy = Nothing Then

                            ' Not In keeps the primary values absent from the secondary column, so
                            ' CustID 1042 is listed when no ID on Master equals 1042.
                            gblFuncPara.gREQryStr = "SELECT " & "Distinct [" & fld1 & "] " & "FROM " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE [" & fld1 & "]" & " Not In (SELECT " & "[" & fld2 & "]" & " FROM " & "[" & gblFuncPara.gReSecFld & "]" & " )"

                        Else

                            ' Grouped Not In lists each unmatched fld1 value together with its
                            ' group field values, and the group fields come first.
                            gblFuncPara.gREQryStr = "SELECT " & "Distinct " & gblFuncPara.gReGroupBy & ", [" & fld1 & "] " & "FROM " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE [" & fld1 & "]" & " Not In (SELECT " & "[" & fld2 & "]" & " FROM " & "[" & gblFuncPara.gReSecFld & "]" & " ) Group By " & gblFuncPara.gReGroupBy & ",[" & fld1 & "]"

                        End If

                        ' The workbook path is the data source for the drill-down connection
                        ' below.
                        gblFuncPara.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                        Dim TheForm As FrmNavigate = New FrmNavigate()
                        With TheForm

                            If gblFuncPara.FrmResultsEarlyBinding Then

                                ' An empty set of unmatched values ends the run here with a
                                ' message.
                                If gblFuncPara.cDs.Tables(0).Rows.Count = 0 Then
                                    gblFuncPara.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If

                                Try

                                    ' The unmatched values in cDs.Tables(0) are bound to the grid
                                    ' and drive one detail query per row, in the same way as the
                                    ' primary branch.
                                    .DataGridView1.DataSource = gblFuncPara.cDs.Tables(0)
                                    gblFuncPara.DrillDataSet = New DataSet
                                    Dim Cmd1 As OleDb.OleDbCommand = Nothing
                                    Dim DA1 As OleDb.OleDbDataAdapter = Nothing
                                    Dim Ds1 As DataSet = New DataSet
                                    Dim Cnstr1 As String = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & gblFuncPara.s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                                    Dim Cn1 As OleDbConnection = New OleDbConnection(Cnstr1)
                                    ' One connection serves every row query and is closed in the
                                    ' Finally below.
                                    Cn1.Open()
                                    Try
                                        Dim MinVal_Str2 As String = Nothing

                                        For k As Integer = 0 To .DataGridView1.Rows.Count - 1
                                            Dim Qry_Str As String = Nothing
                                            ' Cells(0) is fld1's value only without grouping,
                                            ' because the grouped select list starts with the
                                            ' group fields.
                                            gblFuncPara.CelValue = .DataGridView1.Rows(k).Cells(0).Value

                                            If gblFuncPara.gReGroupBy <> Nothing Then
                                                Dim GrpC_cndtn As String = Nothing
                                                ' A failure here keeps any conditions already built
                                                ' and adds no more, with no message.
                                                Try
                                                    For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                                                    ' The row's group value is read by column name and
                                                    ' turned into text, with Nothing becoming an empty
                                                    ' string.
                                                    MinVal_Str2 = CStr(.DataGridView1.Rows(k).Cells(lstGrpSelFlds.CheckedItems(i).ToString).Value & "")
                                                        Dim GrpFldName As String = lstGrpSelFlds.CheckedItems(i).ToString
                                                        If gblFuncPara.gCFStr.Contains(lstGrpSelFlds.CheckedItems(i).ToString) = True Then
                                                        GrpC_cndtn = GrpC_cndtn & "IIf(IsNull([" & GrpFldName & "])," & "'', " & "[" & GrpFldName & "]" & ") = '" & Replace(MinVal_Str2, "'", "''") & "' " & "And "
                                                        ElseIf gblFuncPara.gCFNum.Contains(lstGrpSelFlds.CheckedItems(i).ToString) = True Then
                                                        GrpC_cndtn = GrpC_cndtn & "Cstr(IIf(IsNull([" & GrpFldName & "]),''," & "[" & GrpFldName & "]))" & " = '" & Replace(MinVal_Str2, "'", "''") & "' " & "And "
                                                        End If
                                                    Next

                                                Catch ex As Exception
                                                End Try

                                                ' As in the primary branch, a condition that is
                                                ' still Nothing makes TrimEnd raise, which ends the
                                                ' loop through the Catch below.
                                                GrpC_cndtn = GrpC_cndtn.TrimEnd(" ")
                                                GrpC_cndtn = GrpC_cndtn.TrimEnd("d")
                                                GrpC_cndtn = GrpC_cndtn.TrimEnd("n")
                                                GrpC_cndtn = GrpC_cndtn.TrimEnd("A")
                                                GrpC_cndtn = GrpC_cndtn.TrimEnd(" ")
                                                If rb_Details.Checked = True Then
                                                    ' The detail query returns the display fields of the
                                                    ' primary-sheet rows whose group values equal this
                                                    ' row's values.
                                                    Qry_Str = "Select " & SelFlds & " From " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE " & GrpC_cndtn & ""
                                                ElseIf rb_Summary.Checked = True Then

                                                End If

                                            Else
                                                If rb_Details.Checked = True Then
                                                    ' An fld1 found in gCFStr gets a quoted value with
                                                    ' its quotes doubled; any other value is inserted as
                                                    ' it is.
                                                    If gblFuncPara.gCFStr.Contains(fld1) = True Then
                                                        Qry_Str = "Select " & SelFlds & " From " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE " & "[" & fld1 & "]" & " = " & "'" & Replace("" & gblFuncPara.CelValue, "'", "''") & "'"
                                                    Else
                                                        Qry_Str = "Select " & SelFlds & " From " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE " & "[" & fld1 & "]" & " = " & gblFuncPara.CelValue & ""
                                                    End If


                                                ElseIf rb_Summary.Checked = True Then

                                                End If
                                            End If

                                            ' Per-row errors are swallowed, so a failing row adds
                                            ' nothing and the loop continues.
                                            Try
                                                Ds1 = New DataSet
                                                Cmd1 = New OleDb.OleDbCommand(Qry_Str, Cn1)
                                                Cmd1.CommandType = CommandType.Text
                                                Cmd1.CommandTimeout = 300
                                                AssignParameters(Cmd1, Nothing)
                                                DA1 = New OleDb.OleDbDataAdapter(Cmd1)
                                                ' Each Fill lands in a table named Table, so Merge
                                                ' appends every row query's rows into one table.
                                                DA1.Fill(Ds1)
                                                Cmd1.Cancel()
                                                If IsNothing(gblFuncPara.DrillDataSet) Then
                                                    gblFuncPara.DrillDataSet = Ds1
                                                Else
                                                    gblFuncPara.DrillDataSet.Merge(Ds1)
                                                End If

                                            Catch ex As Exception

                                            End Try
                                        Next
                                    Finally
                                        ' Closing the connection here leaves the form working only
                                        ' from the merged DataSet.
                                        Cn1.Close()
                                    End Try

                                    ' This raises when no row query filled, and the Catch then
                                    ' ends the progress bar and shows the error.
                                    .DataGridView1.DataSource = gblFuncPara.DrillDataSet.Tables(0)

                                    gblFuncPara.cDs = New DataSet

                                    ' cDs and DrillDataSet now point to the same DataSet, so later
                                    ' code reading cDs sees the detail rows.
                                    gblFuncPara.cDs = gblFuncPara.DrillDataSet

                                    gblFuncPara.EndProgressBar()

                                    ' False exports the grid through ExportToExcel; True shows the
                                    ' form modally and then disposes it.
                                    If gblFuncPara.resultform = False Then
                                        If gblFuncPara.DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = gblFuncPara.DrillDataSet.Tables(0)
                                        End If
                                        .ExportToExcel()
                                    Else
                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                Catch ex As Exception
                                    ' Binding, connection and display errors end the progress bar
                                    ' and show the exception text.
                                    gblFuncPara.EndProgressBar()
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try

                            Else
                                ' On a failed binding, Excel alerts and screen updating are
                                ' restored before the error text is shown.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & gblFuncPara.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End With
                    Else
                        ' Secondary Summary records the same settings as Secondary Details, except
                        ' that the mode is "Summary".
                        gblFuncPara.DetailsOrSummary = "Summary"
                        gblFuncPara.gReRngFrom = fld1
                        gblFuncPara.gReMinVal = fld2
                        gblFuncPara.gReintFld = "Secondary"
                        gblFuncPara.gRePeriodType = gblFuncPara.DetailsOrSummary
                        gblFuncPara.gReRngTo = "2"
                        gblFuncPara.EmptyAuditLogVariables()
                        gblFuncPara.ALgReFirstFld = gblFuncPara.gReFirstFld
                        gblFuncPara.ALgReSecFld = gblFuncPara.gReSecFld
                        gblFuncPara.ALgReMinVal = gblFuncPara.gReMinVal
                        gblFuncPara.ALgRePeriodType = gblFuncPara.gRePeriodType
                        gblFuncPara.ALgReIncrVal = gblFuncPara.gReIncrVal
                        gblFuncPara.ALgReActualCond = gblFuncPara.gReActualCond
                        gblFuncPara.ALgReCondtoDisp = gblFuncPara.gReCondtoDisp
                        gblFuncPara.ALgReRngFrom = gblFuncPara.gReRngFrom
                        gblFuncPara.ALgReRngTo = gblFuncPara.gReRngTo
                        gblFuncPara.ALgReTblNo = gblFuncPara.gReTblNo
                        If gblFuncPara.eCTemp = "Yes" Then
                            gblFuncPara.gReReRunStatus = False
                            gblFuncPara.temp_GFunName = "ValidateExistence"
                            gblFuncPara.AddTo_TemplateLog(1)
                            Exit Sub
                        End If
                        If gblFuncPara.gReGroupBy = Nothing Then
                            ' This counts each primary value absent from the secondary column. A
                            ' value missing from Master and present twice on Sales shows
                            ' Count_CustID 2.
                            gblFuncPara.gREQryStr = "SELECT " & "Distinct [" & fld1 & "], " & "Count" & "([" & fld1 & "]) as " & "[Count_" & fld1 & "]" & " FROM " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE [" & fld1 & "]" & " Not In (SELECT " & "[" & fld2 & "]" & " FROM " & "[" & gblFuncPara.gReSecFld & "]" & " ) Group By " & "[" & fld1 & "]"
                        Else
                            ' With grouping, one count row is made per combination of group fields
                            ' and unmatched fld1 value.
                            gblFuncPara.gREQryStr = "SELECT " & "Distinct " & gblFuncPara.gReGroupBy & ", [" & fld1 & "]," & "Count" & "([" & fld1 & "]) as " & "[Count_" & fld1 & "]" & " FROM " & "[" & gblFuncPara.gReFirstFld & "]" & " WHERE [" & fld1 & "]" & " Not In (SELECT " & "[" & fld2 & "]" & " FROM " & "[" & gblFuncPara.gReSecFld & "]" & " ) Group By " & gblFuncPara.gReGroupBy & ",[" & fld1 & "]"

                        End If

                        gblFuncPara.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                        Dim TheForm As FrmNavigate = New FrmNavigate()
                        With TheForm

                            If gblFuncPara.FrmResultsEarlyBinding Then

                                ' An empty summary of unmatched values ends the run with a
                                ' message.
                                If gblFuncPara.cDs.Tables(0).Rows.Count = 0 Then
                                    gblFuncPara.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' resultform decides between exporting and showing the summary;
                                ' there is no drill-down step in Summary mode.
                                If gblFuncPara.resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If

                            Else
                                ' The binding failure path restores Excel's alerts and screen
                                ' updating and then shows WINCER_Err_Msg.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbCrLf & gblFuncPara.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End With
                    End If
                Catch ex As Exception
                    ' This ends the progress bar for errors in the secondary branch; no message is
                    ' shown.
                    gblFuncPara.EndProgressBar()
                End Try
            End If
        Catch ex As Exception

        End Try

    End Sub


End Class
