' Checks one worksheet of the active Excel workbook for values of one column that also occur in
' another column of the same sheet (Primary, SQL In) or that do not occur in it (Secondary, SQL
' Not In). Results come in a Details or a Summary layout and can be grouped by checked fields. The
' form's selections are copied into shared gRe* globals and mirrored into ALg* audit-log globals;
' in template mode the run is only logged through AddTo_TemplateLog. Otherwise a query string is
' stored in gREQryStr, FrmResultsEarlyBinding is called, and its result is read from
' cDs.Tables(0). Summary shows that result in FrmNavigate, while Details runs one more OleDb query
' per result row and shows the merged rows instead.
Option Compare Text
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_Validate_Duplicates
    Inherits Form


    ''' <summary>
    ''' Both branches follow the same order: read the selections, build the display and group field
    ''' lists, set the gRe* globals, copy them into the ALg* globals, then either log a template run
    ''' or query and show results. The ALg* copies must come after the gRe* assignments they read.
    ''' </summary>
    Private Sub ValidateSingleSheets()
        ' Any exception not handled further in is swallowed here with no message, so the run just
        ' ends.
        Try

            ' When neither Rb_Primary nor Rb_Secondary is checked, nothing runs.
            If Rb_Primary.Checked = True Then
                resultform = False
                DetailsOrSummary = ""
                Dim PrimaySheet As String = Nothing
                ' cboPrimarySheet must have a selection; with SelectedItem Nothing, ToString
                ' throws into the outer Catch.
                PrimaySheet = cboPrimarySheet.SelectedItem.ToString
                StartPrB()

                Dim strSelectedFieldsToDisplay As String = Nothing
                gRESelFld_ToDis.Clear()
                ' Each checked display field is wrapped in brackets so names with spaces work in
                ' the SQL; e.g. Name and Amount give "[Name],[Amount]," before the trailing comma
                ' is cut.
                For i As Integer = 0 To (lstSelFldsToDisplay.CheckedItems.Count - 1)
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(i))
                    strSelectedFieldsToDisplay = strSelectedFieldsToDisplay & "[" & lstSelFldsToDisplay.CheckedItems(i).ToString & "],"
                Next
                ' At least one display field must be checked: with none, the string stays Nothing
                ' and TrimEnd throws, ending the run through the outer Catch.
                strSelectedFieldsToDisplay = strSelectedFieldsToDisplay.TrimEnd(",")
                SinglsheetOrMultipleSheet = "Single"

                ' gReGroupBy is reset on each run so an earlier grouping does not carry over; it
                ' stays Nothing when no group field is checked, and the later tests against
                ' Nothing rely on that.
                gReGroupBy = Nothing
                Dim strWhereCondition As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then

                    Dim strGroupFields As String = Nothing
                    For i As Integer = 0 To (lstGrpSelFlds.CheckedItems.Count - 1) Step 1

                        strGroupFields = strGroupFields & "[" & lstGrpSelFlds.CheckedItems(i).ToString & "],"

                        strWhereCondition = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(i).ToString & "]))) = '" & CelValue1 & "' And"
                    Next
                    ' The group fields become one bracketed list, e.g. "[Region],[Year]", used
                    ' both in the SELECT list and in Group By.
                    gReGroupBy = strGroupFields.TrimEnd(",")
                End If
                ' The result branches below show FrmNavigate modally when resultform is True and
                ' call ExportToExcel when it is False.
                resultform = True
                Try

                    Dim Pri_Field As String = Nothing
                    ' Both column combos must have a selection. In the Primary branch Pri_Field is
                    ' the reported column and Sec_Field the column its values are looked up in.
                    Pri_Field = cb_PriShtCols.SelectedItem.ToString
                    Dim Sec_Field As String = Nothing
                    Sec_Field = cb_SecShtCols.SelectedItem.ToString
                    gReMinVal = Sec_Field
                    ' The "$" suffix turns a sheet name into the OleDb table name for the whole
                    ' worksheet, e.g. Data becomes [Data$].
                    gReFirstFld = PrimaySheet & "$"

                    GFName = "ValidateDuplicates"
                    ' cDs starts empty for this run; the code below reads cDs.Tables(0) once
                    ' FrmResultsEarlyBinding returns True.
                    cDs = New DataSet
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        gReSecFld = Pri_Field

                        gReMinVal = Sec_Field
                        ' gReintFld records the direction ("Primary" or "Secondary") and
                        ' gRePeriodType records Details or Summary; both are copied into the
                        ' audit-log globals below.
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"
                        ' EmptyAuditLogVariables runs before the ALg* assignments, so those
                        ' assignments are not undone by it.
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
                        ALgReTblNo = CStr(gReTblNo)
                        ' Under Option Compare Text, "yes" or "YES" also match. In template mode
                        ' the settings are only logged, and the method returns before any query
                        ' runs or any result is shown.
                        If (eCTemp = "Yes") Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                            Exit Sub
                        End If
                        ' In a VB string comparison Nothing equals "", so an empty group list also
                        ' takes this ungrouped path.
                        If gReGroupBy = Nothing Then
                            ' Example with Pri_Field InvNo, Sec_Field RefNo and sheet Data: SELECT
                            ' Distinct [InvNo] FROM [Data$] WHERE [InvNo] In (SELECT [RefNo] FROM
                            ' [Data$] ), which gives each invoice number that also appears as a
                            ' reference number, once.
                            gREQryStr = "SELECT Distinct " & "[" & Pri_Field & "]" & " FROM [" & gReFirstFld & "]" & " WHERE [" & Pri_Field & "]" & " In (SELECT [" & Sec_Field & "] FROM [" & gReFirstFld & "] ) "
                        Else
                            ' With grouping, the group fields come first, so column 0 of each
                            ' result row is the first group field. Group By yields one row per
                            ' combination of group values and Pri_Field value.
                            gREQryStr = "SELECT Distinct " & gReGroupBy & ", [" & Pri_Field & "] FROM [" & gReFirstFld & "]" & " WHERE [" & Pri_Field & "]" & " In (SELECT [" & Sec_Field & "] FROM [" & gReFirstFld & "] ) " & "Group By " & gReGroupBy & ",[" & Pri_Field & "]"
                        End If

                        ' s is the active workbook's full path, used below as the OleDb Data
                        ' Source, so the drill-down queries read the workbook file at that path.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim n As New FrmNavigate
                        With n
                            ' When FrmResultsEarlyBinding returns False, the Else branch restores
                            ' Excel alerts and screen updating and reports WINCER_Err_Msg.
                            If FrmResultsEarlyBinding() Then

                                ' An empty result ends the run after closing the progress bar,
                                ' before any connection is opened.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                Dim cn2 As OleDb.OleDbConnection = Nothing
                                Try
                                    ' The distinct values are bound to the grid first so the loop
                                    ' below can walk them row by row.
                                    .DataGridView1.DataSource = cDs.Tables(0)

                                    DrillDataSet = New DataSet
                                    Dim cmd As OleDb.OleDbCommand = Nothing
                                    Dim Adapter As OleDb.OleDbDataAdapter = Nothing
                                    Dim dstemp As DataSet = New DataSet
                                    ' ACE 12.0 with Excel 12.0 and HDR=YES treats the sheet's
                                    ' first row as column names, which lets the bracketed field
                                    ' names match header cells.
                                    cn2 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    cn2.Open()

                                    Dim CelValue2_in As String = Nothing
                                    ' One drill-down query runs per grid row; e.g. 3 distinct
                                    ' values that each occur on 2 rows give 3 queries and 6 detail
                                    ' rows.
                                    For J As Integer = 0 To .DataGridView1.Rows.Count - 1 Step 1
                                        Dim GQStr As String = Nothing
                                        ' In the ungrouped case Cells(0) holds the Pri_Field
                                        ' value.
                                        CelValue = .DataGridView1.Rows(J).Cells(0).Value
                                        ' Single quotes are doubled for use inside a SQL text
                                        ' literal, e.g. O'Neil becomes 'O''Neil'.
                                        Dim CelValueText As String = Replace(CelValue & "", "'", "''")
                                        If gReGroupBy <> Nothing Then
                                            Dim CelValue1_in As String = Nothing

                                            Try
                                                ' For each group field, the row's value in the grid
                                                ' column of that name becomes an equality test, so
                                                ' detail rows are limited to the same group as the
                                                ' result row.
                                                For k As Integer = 0 To (lstGrpSelFlds.CheckedItems.Count - 1) Step 1
                                                    Try
                                                        ' When the grid has no column of that name, the
                                                        ' lookup throws and the value falls back to "". The
                                                        ' IIf below then matches empty or null cells.
                                                        CelValue2_in = .DataGridView1.Rows(J).Cells(lstGrpSelFlds.CheckedItems(k).ToString).Value
                                                    Catch ex As Exception
                                                        CelValue2_in = ""
                                                    End Try

                                                    Dim Head = lstGrpSelFlds.CheckedItems(k).ToString

                                                    ' Fields listed in gCFStr are compared as text.
                                                    ' Fields in gCFNum are wrapped in Cstr so a number
                                                    ' is compared as its string form, e.g. Year 2020
                                                    ' against '2020'. A field in neither list adds no
                                                    ' condition.
                                                    If gCFStr.Contains(lstGrpSelFlds.CheckedItems(k).ToString) Then
                                                        Dim CelDef As String = "IIf(IsNull([" & Head & "]),'', [" & Head & "]) = '" & Replace(CelValue2_in, "'", "''") & "' And "

                                                        CelValue1_in = CelValue1_in & CelDef
                                                    ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(k).ToString) Then

                                                        Dim CelDef As String = "Cstr(IIf(IsNull([" & Head & "]),'',[" & Head & "])) = '" & Replace(CelValue2_in, "'", "''") & "' And "
                                                        CelValue1_in = CelValue1_in & CelDef
                                                    End If

                                                Next
                                            Catch ex As Exception
                                            End Try
                                            ' These five TrimEnd calls strip the trailing " And "
                                            ' left by the loop, because each call removes every
                                            ' trailing copy of one character. For example,
                                            ' "[Region]) = 'North' And " loses the space, then d,
                                            ' n, A and the space again, ending at the closing
                                            ' quote.
                                            CelValue1_in = CelValue1_in.TrimEnd(" ")

                                            CelValue1_in = CelValue1_in.TrimEnd("d")

                                            CelValue1_in = CelValue1_in.TrimEnd("n")

                                            CelValue1_in = CelValue1_in.TrimEnd("A")

                                            CelValue1_in = CelValue1_in.TrimEnd(" ")
                                            ' This loop runs inside the Details branch, so
                                            ' rb_Details is checked here and the Summary branch is
                                            ' not reached.
                                            If rb_Details.Checked = True Then
                                                If gCFStr.Contains(Pri_Field) Then
                                                    ' Text comparison: the rows whose Pri_Field holds the
                                                    ' value, as the Summary counts them.
                                                    GQStr = "Select " & strSelectedFieldsToDisplay & " From [" & gReFirstFld & "]" & " WHERE " & CelValue1_in & " and [" & Pri_Field & "]" & " = '" & CelValueText & "'"
                                                Else
                                                    ' Numeric values go in unquoted, e.g. = 42; the
                                                    ' grouped condition comes before the value test,
                                                    ' joined with and.
                                                    GQStr = "Select " & strSelectedFieldsToDisplay & " From [" & gReFirstFld & "]" & " WHERE " & CelValue1_in & " and [" & Pri_Field & "]" & " = " & CelValue & ""
                                                End If
                                            ElseIf rb_Summary.Checked = True Then
                                            End If
                                        Else

                                            ' Without grouping, the filter is only the value test,
                                            ' e.g. WHERE [InvNo] = 'A1' for a text field.
                                            If rb_Details.Checked = True Then
                                                If gCFStr.Contains(Pri_Field) Then
                                                    GQStr = "Select " & strSelectedFieldsToDisplay & " From [" & gReFirstFld & "]" & " WHERE " & "[" & Pri_Field & "]" & " = '" & CelValueText & "'"
                                                Else
                                                    GQStr = "Select " & strSelectedFieldsToDisplay & " From [" & gReFirstFld & "]" & " WHERE " & "[" & Pri_Field & "]" & " = " & CelValue & ""
                                                End If
                                            ElseIf rb_Summary.Checked = True Then

                                            End If
                                        End If
                                        ' A failing drill-down query is ignored, so that value
                                        ' adds no detail rows and the loop goes on.
                                        Try

                                            ' A fresh DataSet per row keeps each fill separate
                                            ' until it is merged.
                                            dstemp = New DataSet
                                            cmd = New OleDb.OleDbCommand(GQStr, cn2)
                                            cmd.CommandType = CommandType.Text
                                            ' Each drill-down query may run for up to 300 seconds.
                                            cmd.CommandTimeout = 300
                                            AssignParameters(cmd, Nothing)
                                            Adapter = New OleDb.OleDbDataAdapter(cmd)

                                            ' Fill creates a table named Table in dstemp, so every
                                            ' merge below targets the same table name and the rows
                                            ' build up in one table.
                                            Adapter.Fill(dstemp)

                                            cmd.Cancel()
                                            ' DrillDataSet is created just before the loop, so the
                                            ' Merge branch runs. The first merge brings in the
                                            ' table and its schema, and later merges append rows
                                            ' because Fill sets no primary key.
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = dstemp
                                            Else

                                                DrillDataSet.Merge(dstemp)

                                            End If
                                        Catch ex As Exception

                                        End Try
                                    Next

                                    ' The connection is closed after the last query, before the
                                    ' grid is rebound.
                                    cn2.Close()

                                    ' If no drill-down query succeeded, DrillDataSet has no table,
                                    ' and Tables(0) throws into the Catch below, which shows the
                                    ' exception message.
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet

                                    ' From here cDs holds the detail rows instead of the distinct
                                    ' values.
                                    cDs = DrillDataSet
                                    EndProgressBar()

                                    ' When resultform is False the grid is bound and exported
                                    ' through FrmNavigate; otherwise the form is shown modally and
                                    ' disposed after it closes.
                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        n.ExportToExcel()
                                    Else
                                        n.ShowDialog()
                                        n.Dispose()
                                    End If
                                Catch ex As Exception
                                    ' The connection is closed on failure too, and the progress
                                    ' bar is ended before the message.
                                    If cn2 IsNot Nothing Then cn2.Close()
                                    EndProgressBar()
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else
                                ' Alerts and screen updating are turned back on so Excel stays
                                ' usable after the failed binding.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Exit Sub
                            End If
                        End With
                        n = Nothing

                    Else

                        ' Summary mode records the same settings under "Summary" but shows the
                        ' counted result with no drill-down.
                        DetailsOrSummary = "Summary"
                        gReSecFld = Pri_Field
                        gReMinVal = Sec_Field
                        gReintFld = "Primary"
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
                        ALgReTblNo = CStr(gReTblNo)
                        If (eCTemp = "Yes") Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                            Exit Sub
                        End If
                        If gReGroupBy = Nothing Then
                            ' Example: values A1, A1 and B2 in InvNo, where only A1 appears in
                            ' RefNo, give one row: A1 with Count_InvNo 2. Count is taken per Group
                            ' By value after the In filter.
                            gREQryStr = "SELECT Distinct" & " " & "[" & Pri_Field & "]" & "," & " " & "Count([" & Pri_Field & "]) as [Count_" & Pri_Field & "]" & " FROM" & " " & "[" & gReFirstFld & "]" & " WHERE " & "[" & Pri_Field & "]" & " In" & " (SELECT " & "[" & Sec_Field & "]" & " FROM" & " " & "[" & gReFirstFld & "]" & " ) Group By " & "[" & Pri_Field & "]"

                        Else
                            ' With grouping, counts are split per group: A1 twice under North and
                            ' once under South gives two rows, with counts 2 and 1.
                            gREQryStr = "SELECT Distinct " & gReGroupBy & ", " & "[" & Pri_Field & "]" & "," & "Count([" & Pri_Field & "]) as [Count_" & Pri_Field & "]" & " FROM" & " " & "[" & gReFirstFld & "]" & " WHERE " & "[" & Pri_Field & "]" & " In" & " (SELECT " & "[" & Sec_Field & "]" & " FROM" & " " & "[" & gReFirstFld & "]" & " ) Group By " & gReGroupBy & ",[" & Pri_Field & "]"
                        End If

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim n As New FrmNavigate
                        With n
                            If FrmResultsEarlyBinding() Then

                                ' As in Details, an empty result ends the run with a message.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' No drill-down runs here; FrmNavigate is exported or shown
                                ' straight after the count query.
                                If resultform = False Then
                                    n.ExportToExcel()

                                Else

                                    n.ShowDialog()
                                    n.Dispose()
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Exit Sub
                            End If
                        End With
                        n = Nothing
                    End If

                Catch ex As Exception
                    ' A failure here only ends the progress bar; no message is shown.
                    EndProgressBar()
                End Try
            ElseIf Rb_Secondary.Checked = True Then
                ' The Secondary branch repeats the Primary setup; only the column roles and the
                ' Not In test differ.
                resultform = False
                DetailsOrSummary = ""
                Dim PrimaySheet As String = Nothing
                PrimaySheet = cboPrimarySheet.SelectedItem.ToString
                StartPrB()

                Dim strSelectedFieldsToDisplay As String = Nothing
                gRESelFld_ToDis.Clear()
                For i As Integer = 0 To (lstSelFldsToDisplay.CheckedItems.Count - 1)
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(i))
                    strSelectedFieldsToDisplay = strSelectedFieldsToDisplay & "[" & lstSelFldsToDisplay.CheckedItems(i).ToString & "],"
                Next
                strSelectedFieldsToDisplay = strSelectedFieldsToDisplay.TrimEnd(",")
                SinglsheetOrMultipleSheet = "Single"

                gReGroupBy = Nothing
                Dim strWhereCondition As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then

                    Dim strGroupFields As String = Nothing
                    For i As Integer = 0 To (lstGrpSelFlds.CheckedItems.Count - 1) Step 1

                        strGroupFields = strGroupFields & "[" & lstGrpSelFlds.CheckedItems(i).ToString & "],"

                        strWhereCondition = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(i).ToString & "]))) = '" & CelValue1 & "' And"
                    Next
                    gReGroupBy = strGroupFields.TrimEnd(",")
                End If
                resultform = True
                Try

                    Dim Sec_Field As String = Nothing
                    ' In this branch Sec_Field is the reported column and Pri_Field the column its
                    ' values are checked against.
                    Sec_Field = cb_SecShtCols.SelectedItem.ToString
                    Dim Pri_Field As String = Nothing
                    Pri_Field = cb_PriShtCols.SelectedItem.ToString
                    gReFirstFld = PrimaySheet & "$"

                    GFName = "ValidateDuplicates"
                    cDs = New DataSet
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        ' gReSecFld holds the reported column and gReMinVal the lookup column in
                        ' both directions, so they are swapped relative to the Primary branch.
                        gReSecFld = Sec_Field

                        gReMinVal = Pri_Field
                        gReintFld = "Secondary"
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
                        ALgReTblNo = CStr(gReTblNo)
                        ' Template mode logs the Secondary settings and returns before any query
                        ' runs.
                        If (eCTemp = "Yes") Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                            Exit Sub
                        End If
                        If gReGroupBy = Nothing Then
                            ' Example: with RefNo values R1 and R2 and InvNo value R1, this
                            ' returns R2 once, a secondary value absent from the primary column.
                            gREQryStr = "SELECT Distinct " & "[" & Sec_Field & "]" & " FROM [" & gReFirstFld & "]" & " WHERE [" & Sec_Field & "]" & " Not In (SELECT [" & Pri_Field & "] FROM [" & gReFirstFld & "] ) "
                        Else
                            ' With grouping, column 0 of each row is again the first group field.
                            gREQryStr = "SELECT Distinct " & gReGroupBy & ",[" & Sec_Field & "] FROM [" & gReFirstFld & "]" & " WHERE [" & Sec_Field & "]" & " Not In (SELECT [" & Pri_Field & "] FROM [" & gReFirstFld & "] ) " & "Group By " & gReGroupBy & ",[" & Sec_Field & "]"
                        End If

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim n As New FrmNavigate
                        With n
                            If FrmResultsEarlyBinding() Then

                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                Dim cn2 As OleDb.OleDbConnection = Nothing
                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)

                                    DrillDataSet = New DataSet
                                    Dim cmd As OleDb.OleDbCommand = Nothing
                                    Dim Adapter As OleDb.OleDbDataAdapter = Nothing
                                    Dim dstemp As DataSet = New DataSet
                                    cn2 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    cn2.Open()

                                    Dim CelValue2_in As String = Nothing
                                    For J As Integer = 0 To .DataGridView1.Rows.Count - 1 Step 1
                                        Dim GQStr As String = Nothing
                                        ' In the ungrouped case Cells(0) holds the Sec_Field value
                                        ' that was not found in Pri_Field.
                                        CelValue = .DataGridView1.Rows(J).Cells(0).Value
                                        Dim CelValueText As String = Replace(CelValue & "", "'", "''")
                                        If gReGroupBy <> Nothing Then
                                            Dim CelValue1_in As String = Nothing
                                            Try
                                                For k As Integer = 0 To (lstGrpSelFlds.CheckedItems.Count - 1) Step 1

                                                    ' There is no per-cell fallback here: a missing grid
                                                    ' column throws to the Try around the loop, and the
                                                    ' group fields after it add no condition.
                                                    CelValue2_in = .DataGridView1.Rows(J).Cells(lstGrpSelFlds.CheckedItems(k).ToString).Value
                                                    Dim Head = lstGrpSelFlds.CheckedItems(k).ToString

                                                    If gCFStr.Contains(lstGrpSelFlds.CheckedItems(k).ToString) Then
                                                        Dim CelDef As String = "IIf(IsNull([" & Head & "]),'', [" & Head & "]) = '" & Replace(CelValue2_in, "'", "''") & "' And "

                                                        CelValue1_in = CelValue1_in & CelDef
                                                    ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(k).ToString) Then

                                                        Dim CelDef As String = "Cstr(IIf(IsNull([" & Head & "]),'',[" & Head & "])) = '" & Replace(CelValue2_in, "'", "''") & "' And "
                                                        CelValue1_in = CelValue1_in & CelDef
                                                    End If

                                                Next
                                            Catch ex As Exception

                                            End Try
                                            ' The same trailing " And " trim as in the Primary
                                            ' branch.
                                            CelValue1_in = CelValue1_in.TrimEnd(" ")

                                            CelValue1_in = CelValue1_in.TrimEnd("d")

                                            CelValue1_in = CelValue1_in.TrimEnd("n")

                                            CelValue1_in = CelValue1_in.TrimEnd("A")

                                            CelValue1_in = CelValue1_in.TrimEnd(" ")

                                            If rb_Details.Checked = True Then
                                                If gCFStr.Contains(Sec_Field) Then
                                                    ' The drill-down query filters on Sec_Field and
                                                    ' returns every row that holds the unmatched value,
                                                    ' within the same group.
                                                    GQStr = "Select " & strSelectedFieldsToDisplay & " From [" & gReFirstFld & "]" & " WHERE " & CelValue1_in & " and [" & Sec_Field & "]" & " = '" & CelValueText & "'"

                                                Else
                                                    GQStr = "Select " & strSelectedFieldsToDisplay & " From [" & gReFirstFld & "]" & " WHERE " & CelValue1_in & " and [" & Sec_Field & "]" & " = " & CelValue & ""
                                                End If
                                            ElseIf rb_Summary.Checked = True Then
                                            End If


                                        Else

                                            If rb_Details.Checked = True Then
                                                If gCFStr.Contains(Sec_Field) Then
                                                    GQStr = "Select " & strSelectedFieldsToDisplay & " From [" & gReFirstFld & "]" & " WHERE [" & Sec_Field & "]" & " = '" & CelValueText & "'"

                                                Else
                                                    ' Non-text values are placed unquoted, e.g. WHERE
                                                    ' [RefNo] = 42.
                                                    GQStr = "Select " & strSelectedFieldsToDisplay & " From [" & gReFirstFld & "]" & " WHERE [" & Sec_Field & "]" & " = " & CelValue & ""
                                                End If


                                            ElseIf rb_Summary.Checked = True Then
                                            End If
                                        End If

                                        Try

                                            ' Each row's result is filled separately and merged
                                            ' into DrillDataSet; a failing query adds nothing.
                                            dstemp = New DataSet
                                            cmd = New OleDb.OleDbCommand(GQStr, cn2)
                                            cmd.CommandType = CommandType.Text
                                            cmd.CommandTimeout = 300
                                            AssignParameters(cmd, Nothing)
                                            Adapter = New OleDb.OleDbDataAdapter(cmd)

                                            Adapter.Fill(dstemp)

                                            cmd.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = dstemp
                                            Else

                                                DrillDataSet.Merge(dstemp)

                                            End If
                                        Catch ex As Exception

                                        End Try
                                    Next

                                    cn2.Close()

                                    ' As in the Primary path, the merged detail rows replace the
                                    ' grid source and cDs before FrmNavigate is shown or exported.
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet

                                    cDs = DrillDataSet
                                    EndProgressBar()

                                    If resultform = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        n.ExportToExcel()
                                    Else
                                        n.ShowDialog()
                                        n.Dispose()
                                    End If
                                Catch ex As Exception
                                    If cn2 IsNot Nothing Then cn2.Close()
                                    EndProgressBar()
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            Else
                                ' Alerts and screen updating are restored before the binding error
                                ' is reported.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Exit Sub
                            End If
                        End With
                        n = Nothing

                    Else

                        ' The Secondary Summary counts unmatched secondary values directly, with
                        ' no drill-down.
                        DetailsOrSummary = "Summary"
                        gReSecFld = Sec_Field
                        gReMinVal = Pri_Field
                        gReintFld = "Secondary"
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
                        ALgReTblNo = CStr(gReTblNo)
                        If (eCTemp = "Yes") Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                            Exit Sub
                        End If
                        If gReGroupBy = Nothing Then
                            ' As in Details, Not In counts the Sec_Field values that do not
                            ' occur in Pri_Field. A value in 2 secondary rows gives Count 2.
                            gREQryStr = "SELECT Distinct" & " " & "[" & Sec_Field & "]" & "," & " " & "Count([" & Sec_Field & "]) as [Count_" & Sec_Field & "]" & " FROM" & " " & "[" & gReFirstFld & "]" & " WHERE " & "[" & Sec_Field & "]" & " Not In" & " (SELECT " & "[" & Pri_Field & "]" & " FROM" & " " & "[" & gReFirstFld & "]" & " ) Group By " & "[" & Sec_Field & "]"

                        Else
                            ' The grouped version counts each unmatched Sec_Field value per group;
                            ' e.g. R2 once under North and twice under South gives two rows.
                            gREQryStr = "SELECT Distinct " & gReGroupBy & "," & "[" & Sec_Field & "]" & "," & "Count([" & Sec_Field & "]) as [Count_" & Sec_Field & "]" & " FROM" & " " & "[" & gReFirstFld & "]" & " WHERE " & "[" & Sec_Field & "]" & " Not In" & " (SELECT " & "[" & Pri_Field & "]" & " FROM" & " " & "[" & gReFirstFld & "]" & " ) Group By " & gReGroupBy & ",[" & Sec_Field & "]"
                        End If

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim n As New FrmNavigate
                        With n
                            If FrmResultsEarlyBinding() Then

                                ' An empty count result ends the run with a message.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                If resultform = False Then
                                    n.ExportToExcel()

                                Else

                                    n.ShowDialog()
                                    n.Dispose()
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Exit Sub
                            End If
                        End With
                        n = Nothing
                    End If

                Catch ex As Exception
                    ' A failure here only ends the progress bar; no message is shown.
                    EndProgressBar()
                End Try

            End If
        Catch ex As Exception
        End Try


    End Sub
End Class
