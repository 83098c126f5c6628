' Finds values in one column of a worksheet that also appear in another column of the same sheet,
' and shows or exports them. It queries the active workbook through the ACE OLE DB provider.
' Primary mode checks the column in cb_PriShtCols against cb_SecShtCols, and Secondary mode swaps
' the two. Details mode builds a distinct first-pass list in gREQryStr for FrmResultsEarlyBinding,
' then runs one drill-down query per result row and merges the rows into DrillDataSet. Summary
' mode adds per-value counts and stops after the first pass. Both modes share form-level state
' (gREQryStr, gReFirstFld, gReGroupBy, cDs, resultform), which must be set before
' FrmResultsEarlyBinding is called.
Option Compare Text

Imports Wincer_GRD
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions

Partial Public Class Frm_Validate_Duplicates
    Inherits System.Windows.Forms.Form

#Region "ValidateSingleSheets_old"
    ''' <summary>
    ''' Reads the form's radio buttons, combo boxes and checked lists, and fills the shared query
    ''' fields in that order before any binding call. The Primary and Secondary branches differ only
    ''' in which combo box supplies the tested column and which supplies the lookup column. Any
    ''' exception that escapes the inner handlers is caught by the outer Try and discarded, so the
    ''' method returns quietly.
    ''' </summary>
    Private Sub ValidateSingleSheets_Old()
        Try
            ' Primary mode tests the value column chosen in cb_PriShtCols against the column
            ' chosen in cb_SecShtCols. Both columns are read from the sheet selected in
            ' cboPrimarySheet.
            If Rb_Primary.Checked = True Then
                ' Both flags are reset at entry so that nothing from an earlier run leaks into
                ' this one; resultform is switched to True further down, before any result is
                ' shown.
                resultform = False
                DetailsOrSummary = ""
                Dim PField As String = Nothing
                ' This is the worksheet name. A "$" is appended to it later, to form the table
                ' name the Excel OLE DB provider expects.
                PField = cboPrimarySheet.SelectedItem.ToString

                StartPrB()
                Dim DispField As String = Nothing
                gRESelFld_ToDis.Clear()
                ' Each checked display field goes into gRESelFld_ToDis and into a bracketed,
                ' comma-separated select list. For example, Name and City become "[Name],[City]"
                ' once the trailing comma is trimmed.
                For i = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(i))
                    DispField = DispField & "[" & lstSelFldsToDisplay.CheckedItems(i).ToString & "],"
                Next
                DispField = DispField.TrimEnd(",")


                ' Marks the run as a single-sheet comparison in shared state.
                SinglsheetOrMultipleSheet = "Single"
                ' Cleared here, so gReGroupBy is non-empty only when at least one grouping field
                ' is checked. The later checks against Nothing rely on this.
                gReGroupBy = Nothing
                Dim WhereClaus1 As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim ReGrpStr As String = Nothing
                    For gFi As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        ' Builds the bracketed GROUP BY list the same way as the display list. For
                        ' example, Region and Year give "[Region],[Year]".
                        ReGrpStr = ReGrpStr & "[" & lstGrpSelFlds.CheckedItems(gFi).ToString & "],"
                        WhereClaus1 = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(gFi).ToString & "]))) = '" & CelValue1 & "'" & " And"
                    Next
                    gReGroupBy = ReGrpStr.TrimEnd(",")
                End If


                ' Set True before binding, so the result branches below open the FrmNavigate
                ' dialog instead of exporting, unless resultform is changed in between.
                resultform = True
                Try
                    Dim PriCol1 As String = Nothing
                    ' PriCol1 is the column whose values are reported. PriCol2 is only used inside
                    ' the IN subquery as the set to look them up in.
                    PriCol1 = cb_PriShtCols.SelectedItem.ToString

                    Dim PriCol2 As String = Nothing
                    PriCol2 = cb_SecShtCols.SelectedItem.ToString
                    ' With HDR=YES, the provider treats "SheetName$" as a table whose first row
                    ' holds the column names. That is why columns are addressed by header text in
                    ' brackets.
                    gReFirstFld = PField & "$"
                    GFName = "ValidateDuplicates"
                    ' A fresh DataSet is created, so the row-count check after binding sees only
                    ' this run's result.
                    cDs = New DataSet
                    ' Details mode lists matching values and then pulls the full rows for each
                    ' one. Summary mode (the Else branch) only counts.
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"


                        ' Comparing a String to Nothing in VB is also True for an empty string. So
                        ' both an unset and a cleared gReGroupBy take the ungrouped query.
                        If gReGroupBy = Nothing Then
                            ' Returns each PriCol1 value that also occurs anywhere in the PriCol2
                            ' column. For example, A = {1,2,2,3} and B = {2,3,9} give the distinct
                            ' rows 2 and 3.
                            gREQryStr = "SELECT Distinct [" & PriCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & PriCol1 & "] In (SELECT [" & PriCol2 & "] FROM [" & gReFirstFld & "] ) "
                        Else
                            ' The grouping columns are added to both the select list and the GROUP
                            ' BY, together with PriCol1. This yields one row per distinct
                            ' combination, and each of those rows drives one drill-down query
                            ' later.
                            gREQryStr = "SELECT Distinct [" & PriCol1 & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & PriCol1 & "] In (SELECT [" & PriCol2 & "] FROM [" & gReFirstFld & "] ) Group By " & gReGroupBy & ",[" & PriCol1 & "]"
                        End If


                        ' The full path of the active workbook becomes the OLE DB data source,
                        ' both for the binding call and for the drill-down connection below.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frmres1 As New FrmNavigate
                        With frmres1
                            ' A True result is treated as success. cDs.Tables(0) is then read as
                            ' the first-pass result set.
                            If FrmResultsEarlyBinding() = True Then 'if the script returns without any error..
                                ' An empty first pass ends the whole method after closing the
                                ' progress bar. No drill-down connection is opened.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                Try
                                    ' The first-pass rows are bound to the grid so that the loop
                                    ' below can read each row's key and grouping values back
                                    ' through its cells.
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    ' DrillDataSet is created empty here, so the later IsNothing
                                    ' test is False and each result goes through Merge. The first
                                    ' Merge copies in the table and its schema, and later ones
                                    ' append rows.
                                    DrillDataSet = New DataSet
                                    Dim dbCommand As OleDb.OleDbCommand = Nothing
                                    Dim dbDataAdapter As OleDb.OleDbDataAdapter = Nothing
                                    Dim ResultDS As New DataSet
                                    ' HDR=YES makes the first sheet row the column names, matching
                                    ' the bracketed header names used in every query.
                                    Dim connection As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                                    connection.Open()
                                    Dim selField As String = Nothing
                                    ' Runs one query per first-pass row over a single open
                                    ' connection. The combined output replaces the first-pass list
                                    ' in the grid.
                                    For i = 0 To .DataGridView1.Rows.Count - 1
                                        Dim DrillQueryStr As String = Nothing
                                        ' Cell 0 holds the PriCol1 value, because PriCol1 is the
                                        ' first column in both first-pass SELECTs.
                                        CelValue = .DataGridView1.Rows(i).Cells(0).Value
                                        If gReGroupBy <> Nothing Then
                                            Dim WhereClaus As String = Nothing
                                            Try
                                                For kj As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                    ' Grouping cells are looked up by column name. This
                                                    ' works because the grouped first-pass query
                                                    ' selected those columns under the same names.
                                                    selField = .DataGridView1.Rows(i).Cells(lstGrpSelFlds.CheckedItems(kj).ToString).Value
                                                    Dim Celval As String = lstGrpSelFlds.CheckedItems(kj).ToString
                                                    ' String-typed fields are compared as text with Null
                                                    ' mapped to ''. Numeric fields are wrapped in Cstr
                                                    ' so the quoted value compares as a string. A field
                                                    ' in neither gCFStr nor gCFNum adds nothing to the
                                                    ' clause.
                                                    If gCFStr.Contains(lstGrpSelFlds.CheckedItems(kj).ToString) = True Then
                                                        WhereClaus = WhereClaus & "IIf(IsNull([" & Celval & "]),'', [" & Celval & "]) = '" & selField & "' And "
                                                    ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(kj).ToString) = True Then
                                                        WhereClaus = WhereClaus & "Cstr(IIf(IsNull([" & Celval & "]),'',[" & Celval & "])) = '" & selField & "' And "
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                            ' These five trims strip the trailing " And ". For
                                            ' example, "[Region]... = 'North' And " loses the
                                            ' space, then "d", "n" and "A", then the space again,
                                            ' leaving it ending at "'North'". The closing quote
                                            ' stops the character trims from eating into the
                                            ' value.
                                            WhereClaus = WhereClaus.TrimEnd(" ")
                                            WhereClaus = WhereClaus.TrimEnd("d")
                                            WhereClaus = WhereClaus.TrimEnd("n")
                                            WhereClaus = WhereClaus.TrimEnd("A")
                                            WhereClaus = WhereClaus.TrimEnd(" ")

                                            If rb_Details.Checked = True Then
                                                ' The group conditions are joined with the key
                                                ' match. CelValue is inserted without quotes, so the
                                                ' key comparison is written as a bare literal. For
                                                ' example, "... = 'North' and [A] =2".
                                                DrillQueryStr = "Select " & DispField & " From [" & gReFirstFld & "] WHERE " & WhereClaus & " and [" & PriCol1 & "] =" & CelValue & ""
                                            ElseIf rb_Summary.Checked = True Then
                                            End If
                                        Else
                                            If rb_Details.Checked = True Then
                                                ' Without grouping, each distinct key value fetches
                                                ' every sheet row holding that value, limited to the
                                                ' checked display fields.
                                                DrillQueryStr = "Select " & DispField & " From [" & gReFirstFld & "] WHERE [" & PriCol1 & "] =" & CelValue & ""
                                            ElseIf rb_Summary.Checked = True Then
                                            End If
                                        End If

                                        ' A failing drill-down query for one row is caught and
                                        ' skipped, and the loop moves on to the next key.
                                        Try

                                            ResultDS = New DataSet
                                            dbCommand = New OleDb.OleDbCommand(DrillQueryStr, connection)
                                            dbCommand.CommandType = CommandType.Text
                                            ' Allows up to 300 seconds per drill-down query before
                                            ' the provider times out.
                                            dbCommand.CommandTimeout = 300
                                            AssignParameters(dbCommand, Nothing)
                                            dbDataAdapter = New OleDb.OleDbDataAdapter(dbCommand)
                                            ' Fill creates a table in the new ResultDS from the
                                            ' command's rows. Merge then appends those rows to
                                            ' DrillDataSet's matching table.
                                            dbDataAdapter.Fill(ResultDS)
                                            dbCommand.Cancel()
                                            If IsNothing(DrillDataSet) = True Then
                                                DrillDataSet = ResultDS
                                            Else
                                                DrillDataSet.Merge(ResultDS)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Next
                                    ' The connection is closed only after every row has been
                                    ' queried. The grid is then switched from the key list to the
                                    ' merged detail rows.
                                    connection.Close()
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet
                                    ' cDs now points at the detail rows, so later users of cDs see
                                    ' the drill-down output rather than the first-pass list.
                                    cDs = DrillDataSet
                                    EndProgressBar()

                                    ' When resultform is False, the rows are exported through the
                                    ' navigate form and no dialog is shown. Otherwise the form is
                                    ' shown modally and disposed once it closes.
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

                                End Try
                            Else
                                ' On a failed binding, Excel alerts and screen updating are
                                ' switched back on before the error text from WINCER_Err_Msg is
                                ' shown.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If
                        End With
                    Else
                        ' Summary mode stops after the counting query. It has no per-row
                        ' drill-down and no direct connection.
                        DetailsOrSummary = "Summary"

                        If gReGroupBy = Nothing Then
                            ' Counts the rows of each PriCol1 value that occurs in PriCol2. For
                            ' example, A = {5,5,7} and B = {5} give the single row (5, 2). The
                            ' alias "Count_" plus the column name names the count column.
                            gREQryStr = "SELECT Distinct [" & PriCol1 & "], Count([" & PriCol1 & "]) as [Count_" & PriCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & PriCol1 & "] In (SELECT [" & PriCol2 & "] FROM [" & gReFirstFld & "] ) Group By [" & PriCol1 & "]"
                        Else
                            ' The grouped form counts per combination of the group fields and the
                            ' key, so one key can appear on several rows.
                            gREQryStr = "SELECT Distinct [" & PriCol1 & "]," & gReGroupBy & ",Count([" & PriCol1 & "]) as [Count_" & PriCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & PriCol1 & "] In (SELECT [" & PriCol2 & "] FROM [" & gReFirstFld & "] ) Group By " & gReGroupBy & ",[" & PriCol1 & "]"
                        End If


                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frmRes As New FrmNavigate
                        With frmRes
                            ' Uses the same success test as Details mode. Only the first-pass
                            ' result is then checked and displayed.
                            If FrmResultsEarlyBinding() = True Then 'if the script returns without any error..
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' The summary rows are shown or exported as FrmResultsEarlyBinding
                                ' left them. Nothing is rebound to the grid here.
                                If resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If

                            Else
                                ' Same error handling as the Details path: Excel alerts and screen
                                ' updating are restored, then the binding error is reported.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If
                        End With
                    End If


                Catch ex As Exception
                    ' Any error in query building, binding or display only closes the progress
                    ' bar. No message is shown.
                    EndProgressBar()


                End Try

            ElseIf Rb_Secondary.Checked = True Then
                ' Secondary mode repeats the Primary flow with the two column choices swapped. The
                ' sheet still comes from cboPrimarySheet.
                resultform = False
                DetailsOrSummary = ""
                Dim PSField As String = Nothing
                ' The same sheet selection is used here, so both columns are again read from a
                ' single worksheet.
                PSField = cboPrimarySheet.SelectedItem.ToString
                StartPrB()

                Dim DispField As String = Nothing
                gRESelFld_ToDis.Clear()
                For i = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(i))
                    DispField = DispField & "[" & lstSelFldsToDisplay.CheckedItems(i).ToString & "],"
                Next
                DispField = DispField.TrimEnd(",")
                ' Shared state is prepared exactly as in the Primary branch.
                SinglsheetOrMultipleSheet = "Single"
                gReGroupBy = Nothing
                Dim WhereClaus1 As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim ReGrpStr As String = Nothing
                    For gFi As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        ReGrpStr = ReGrpStr & "[" & lstGrpSelFlds.CheckedItems(gFi).ToString & "],"
                        WhereClaus1 = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(gFi).ToString & "]))) = '" & CelValue1 & "'" & " And"
                    Next
                    ' Same bracketed GROUP BY list as in the Primary branch.
                    gReGroupBy = ReGrpStr.TrimEnd(",")
                End If

                resultform = True
                Try
                    Dim PriCol1 As String = Nothing
                    ' The swap: values come from cb_SecShtCols and are looked up in the
                    ' cb_PriShtCols column. The roles of PriCol1 and PriCol2 in every query below
                    ' are reversed from Primary mode.
                    PriCol1 = cb_SecShtCols.SelectedItem.ToString

                    Dim PriCol2 As String = Nothing
                    PriCol2 = cb_PriShtCols.SelectedItem.ToString
                    ' Same "$" table name, built from the same combo box as in Primary mode.
                    gReFirstFld = PSField & "$"
                    GFName = "ValidateDuplicates"
                    cDs = New DataSet
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"


                        If gReGroupBy = Nothing Then
                            ' Reports distinct values of the secondary-chosen column that also
                            ' appear in the primary-chosen column.
                            gREQryStr = "SELECT Distinct [" & PriCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & PriCol1 & "] In (SELECT [" & PriCol2 & "] FROM [" & gReFirstFld & "] ) "
                        Else
                            gREQryStr = "SELECT Distinct [" & PriCol1 & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & PriCol1 & "] In (SELECT [" & PriCol2 & "] FROM [" & gReFirstFld & "] ) Group By " & gReGroupBy & ",[" & PriCol1 & "]"
                        End If


                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frmres1 As New FrmNavigate
                        With frmres1
                            If FrmResultsEarlyBinding() = True Then 'if the script returns without any error..
                                ' An empty first pass exits before any drill-down connection is
                                ' opened.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If


                                Try
                                    .DataGridView1.DataSource = cDs.Tables(0)


                                    DrillDataSet = New DataSet
                                    Dim dbCommand As OleDb.OleDbCommand = Nothing
                                    Dim dbDataAdapter As OleDb.OleDbDataAdapter = Nothing
                                    Dim ResultDS As New DataSet
                                    Dim connection As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                                    connection.Open()
                                    Dim selField As String = Nothing
                                    ' The per-row drill-down works as in Primary mode, with
                                    ' PriCol1 now holding the secondary-chosen column.
                                    For i = 0 To .DataGridView1.Rows.Count - 1
                                        Dim DrillQueryStr As String = Nothing
                                        CelValue = .DataGridView1.Rows(i).Cells(0).Value
                                        If gReGroupBy <> Nothing Then
                                            Dim WhereClaus As String = Nothing
                                            Try
                                                For kj As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                    selField = .DataGridView1.Rows(i).Cells(lstGrpSelFlds.CheckedItems(kj).ToString).Value
                                                    Dim Celval As String = lstGrpSelFlds.CheckedItems(kj).ToString
                                                    If gCFStr.Contains(lstGrpSelFlds.CheckedItems(kj).ToString) = True Then
                                                        WhereClaus = WhereClaus & "IIf(IsNull([" & Celval & "]),'', [" & Celval & "]) = '" & selField & "' And "
                                                    ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(kj).ToString) = True Then
                                                        WhereClaus = WhereClaus & "Cstr(IIf(IsNull([" & Celval & "]),'',[" & Celval & "])) = '" & selField & "' And "
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try

                                            ' Same five-step trim of the trailing " And ", ending
                                            ' the clause at the last quoted value.
                                            WhereClaus = WhereClaus.TrimEnd(" ")
                                            WhereClaus = WhereClaus.TrimEnd("d")
                                            WhereClaus = WhereClaus.TrimEnd("n")
                                            WhereClaus = WhereClaus.TrimEnd("A")
                                            WhereClaus = WhereClaus.TrimEnd(" ")
                                            If rb_Details.Checked = True Then
                                                ' Key match on the swapped column, again with the
                                                ' value inserted unquoted.
                                                DrillQueryStr = "Select " & DispField & " From [" & gReFirstFld & "] WHERE " & WhereClaus & " and [" & PriCol1 & "] =" & CelValue & ""

                                            ElseIf rb_Summary.Checked = True Then
                                            End If
                                        Else
                                            If rb_Details.Checked = True Then
                                                DrillQueryStr = "Select " & DispField & " From [" & gReFirstFld & "] WHERE [" & PriCol1 & "] =" & CelValue & ""

                                            ElseIf rb_Summary.Checked = True Then
                                            End If
                                        End If

                                        ' A failure for one key is caught and skipped, so the
                                        ' merge still holds every key that succeeded.
                                        Try

                                            ResultDS = New DataSet
                                            dbCommand = New OleDb.OleDbCommand(DrillQueryStr, connection)
                                            dbCommand.CommandType = CommandType.Text
                                            dbCommand.CommandTimeout = 300
                                            AssignParameters(dbCommand, Nothing)
                                            dbDataAdapter = New OleDb.OleDbDataAdapter(dbCommand)
                                            dbDataAdapter.Fill(ResultDS)
                                            dbCommand.Cancel()
                                            If IsNothing(DrillDataSet) = True Then
                                                DrillDataSet = ResultDS
                                            Else
                                                DrillDataSet.Merge(ResultDS)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Next
                                    ' The connection is closed after the loop, and the grid shows
                                    ' the merged detail rows.
                                    connection.Close()
                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    cDs = New DataSet
                                    cDs = DrillDataSet
                                    EndProgressBar()

                                    ' resultform chooses export versus modal display, as in the
                                    ' Primary branch.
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

                                End Try
                            Else
                                ' Binding failure is handled as in the Primary branch.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If
                        End With
                    Else
                        ' Count-only mode for the swapped columns, with no drill-down.
                        DetailsOrSummary = "Summary"
                        If gReGroupBy = Nothing Then
                            ' Counts rows per secondary-column value found in the primary-chosen
                            ' column.
                            gREQryStr = "SELECT Distinct [" & PriCol1 & "], Count([" & PriCol1 & "]) as [Count_" & PriCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & PriCol1 & "] In (SELECT [" & PriCol2 & "] FROM [" & gReFirstFld & "] ) Group By [" & PriCol1 & "]"
                        Else
                            gREQryStr = "SELECT Distinct [" & PriCol1 & "]," & gReGroupBy & ",Count([" & PriCol1 & "]) as [Count_" & PriCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & PriCol1 & "] In (SELECT [" & PriCol2 & "] FROM [" & gReFirstFld & "] ) Group By " & gReGroupBy & ",[" & PriCol1 & "]"
                        End If

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frmRes As New FrmNavigate
                        With frmRes
                            If FrmResultsEarlyBinding() = True Then 'if the script returns without any error..
                                ' With no matching values, the method ends after closing the
                                ' progress bar and telling the user.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' Shows or exports the counts exactly as the Primary summary path
                                ' does.
                                If resultform = False Then
                                    .ExportToExcel()
                                Else
                                    .ShowDialog()
                                    .Dispose()
                                End If
                            Else
                                ' Restores Excel's display settings before reporting the binding
                                ' error.
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If
                        End With
                    End If

                Catch ex As Exception
                    ' Errors in the Secondary branch likewise close the progress bar and are
                    ' otherwise ignored.
                    EndProgressBar()


                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
