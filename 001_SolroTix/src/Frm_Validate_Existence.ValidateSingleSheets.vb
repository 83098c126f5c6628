' Runs an existence check between two columns of one worksheet in the active workbook, querying
' the sheet through the ACE OLE DB Excel provider. The Primary option lists values of the primary
' column that also appear in the secondary column (In). The Secondary option lists values of the
' secondary column that are absent from the primary column (Not In). Form choices are written into
' shared gRe* fields and copied into the ALgRe* audit fields. They are then either logged as a
' template step or turned into gREQryStr for FrmResultsEarlyBinding to run into cDs. In Details
' mode each key found is re-queried to pull the chosen display fields, and the merged rows replace
' cDs before FrmNavigate shows them; Summary mode returns grouped counts with no drill-down.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Public Class Frm_Validate_Existence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the selected sheet, the key and compare columns, the display fields and the optional
    ''' group fields from the form. It then runs one of four paths: Primary or Secondary, each
    ''' crossed with Details or Summary. Any exception that escapes the inner handlers is swallowed
    ''' by the outermost Catch, so the form returns with no message.
    ''' </summary>
    Private Sub ValidateSingleSheets()
        'Here we can do only for one primary column or second columns

        Try
            ' Primary and Secondary are handled by two near-identical blocks. They differ in which
            ' combo supplies the reported column, in In versus Not In, in the gReintFld label and
            ' in the Remarks text, so a change to one block usually needs the same change in the
            ' other.
            If Rb_Primary.Checked = True Then
                'Setting true Show parameter for primary column

                resultform = False
                DetailsOrSummary = ""
                ' This runs before the progress bar starts; if no sheet is selected, SelectedItem
                ' is Nothing, ToString throws and the outermost Catch ends the method silently.
                Dim vPrimaryCol As String = Nothing : vPrimaryCol = cboPrimarySheet.SelectedItem.ToString()
                StartPrB()
                Dim vDisplayFields As String = Nothing
                ' Cleared first so display fields from an earlier run do not accumulate.
                gRESelFld_ToDis.Clear()
                ' Each checked display field is kept in gRESelFld_ToDis and also appended in
                ' brackets with a trailing comma, e.g. checked Name and Amount give
                ' "[Name],[Amount],".
                For i1 As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(i1))
                    vDisplayFields = vDisplayFields & "[" & lstSelFldsToDisplay.CheckedItems(i1).ToString & "],"
                Next
                ' Drops the last comma, giving "[Name],[Amount]" as the SELECT list of the detail
                ' queries.
                vDisplayFields = vDisplayFields.TrimEnd(",")
                SinglsheetOrMultipleSheet = "Single"

                ' Reset on every run so a group-by list from a previous run cannot leak into these
                ' queries; it stays Nothing when no group field is checked, and that Nothing is
                ' what selects the ungrouped query and drill path below.
                gReGroupBy = Nothing
                Dim vgrpfld As String = Nothing

                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim gReGrouByFldCom As String = Nothing
                    For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        gReGrouByFldCom = gReGrouByFldCom & "[" & lstGrpSelFlds.CheckedItems(i).ToString & "],"
                        vgrpfld = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(i).ToString & "]))) = '" & CelValue1 & "' And"
                    Next
                    ' The checked group fields become "[G1],[G2]" once the trailing comma is
                    ' removed, so the same list can go into both the SELECT and the Group By
                    ' clause.
                    gReGroupBy = gReGrouByFldCom.TrimEnd(",")

                End If
                ' The later resultform checks pick between showing FrmNavigate as a dialog (True)
                ' and exporting to Excel (False).
                resultform = True
                Try
                    ' cb_PriShtCols gives the column whose values are reported and cb_SecShtCols
                    ' the column they are looked up in; an empty selection throws here, and the
                    ' Catch of this Try only ends the progress bar.
                    Dim vPrimaryColfilter As String = Nothing : vPrimaryColfilter = cb_PriShtCols.SelectedItem.ToString()
                    Dim vSelectedColfilterSec As String = Nothing : vSelectedColfilterSec = cb_SecShtCols.SelectedItem.ToString()

                    gReMinVal = vSelectedColfilterSec
                    'Setting Temp variables(temp and GFName) for showPara 
                    gReFirstFld = vPrimaryCol & "$"

                    GFName = "ValidateExistence"

                    ' cDs is reset before the query so rows from an earlier run are not left in
                    ' it.
                    cDs = New DataSet
                    ' Details lists the distinct matching keys and then drills into each one;
                    ' Summary counts rows per matching key.
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        gReSecFld = vPrimaryColfilter
                        gReMinVal = vSelectedColfilterSec
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"
                        ' The ALgRe* audit copies are taken after EmptyAuditLogVariables, so that
                        ' call cannot wipe them. gReIncrVal, gReActualcond, gReCondtoDisp,
                        ' gReRngFrom and gReTblNo are not set in this method and are copied with
                        ' whatever values they already hold.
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

                        ' When eCTemp is "Yes" no query is built or run: the step is recorded
                        ' through AddTo_TemplateLog(1) and the method returns.
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateExistence"
                            AddTo_TemplateLog(1)
                            Exit Sub
                        Else
                            If gReGroupBy = Nothing Then
                                ' Without grouping, returns each distinct key value that also
                                ' appears anywhere in the compare column of the same sheet;
                                ' [Sheet$] is the ACE Excel provider's name for a whole worksheet.
                                ' Example: key column A holding 1,2,2,5 and compare column B
                                ' holding 2,5,7 give rows 2 and 5.
                                gREQryStr = "SELECT Distinct [" & vPrimaryColfilter & "] FROM [" & gReFirstFld & "] " &
                            "WHERE [" & vPrimaryColfilter & "] In (SELECT [" & vSelectedColfilterSec & "] FROM [" & gReFirstFld & "] ) "
                            Else
                                ' With grouping, the group fields come first in the SELECT, so
                                ' each row carries its group values ahead of the key, and Group By
                                ' makes each group-and-key pair one row.
                                gREQryStr = "SELECT Distinct " & gReGroupBy & ", [" & vPrimaryColfilter & "] FROM [" & gReFirstFld & "] " &
                            "WHERE [" & vPrimaryColfilter & "] In (SELECT [" & vSelectedColfilterSec & "] FROM [" & gReFirstFld & "] ) " &
                            "Group By " & gReGroupBy & ",[" & vPrimaryColfilter & "]"
                            End If
                            ' S holds the workbook's full path; the drill-down connection string
                            ' below refers to it as s, which is the same variable because Visual
                            ' Basic names are case-insensitive.
                            S = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim FN As New FrmNavigate
                            With FN
                                ' After a True return the code reads cDs.Tables(0), so it expects
                                ' FrmResultsEarlyBinding to have filled cDs from gREQryStr; a
                                ' False return leads to the error message in the Else branch.
                                If FrmResultsEarlyBinding() = True Then
                                    ' An empty result ends the run with a message and no
                                    ' drill-down.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If

                                    Try
                                        ' The distinct keys are bound to the grid first because
                                        ' the loop below reads its rows back from DataGridView1,
                                        ' not from cDs.
                                        .DataGridView1.DataSource = cDs.Tables(0)

                                        ' DrillDataSet collects the detail rows of every key. Fill
                                        ' names each result table Table, so Merge appends every
                                        ' key's rows into one table.
                                        DrillDataSet = New DataSet
                                        Dim cmd As OleDbCommand = Nothing
                                        Dim da As OleDbDataAdapter = Nothing
                                        Dim ds As New DataSet
                                        ' HDR=YES makes the provider treat the sheet's first row
                                        ' as column names, which is why the bracketed header names
                                        ' in the queries resolve. The one connection is opened
                                        ' once and reused for every key's query.
                                        Dim con As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                                        con.Open()
                                        Try
                                            Dim vgrpfldval As String = Nothing
                                            ' One detail query per grid row: for N distinct keys
                                            ' the sheet is queried N more times, so long key lists
                                            ' make this loop the slow part.
                                            For i = 0 To .DataGridView1.Rows.Count - 1

                                                Dim vgrpstraddfld1 As String = Nothing
                                                ' CelValue takes the first cell of the row; in the
                                                ' ungrouped query that cell is the key column, the
                                                ' only column selected.
                                                CelValue = .DataGridView1.Rows(i).Cells(0).Value
                                                If gReGroupBy <> Nothing Then
                                                    Dim vgrpstraddfld As String = Nothing
                                                    Try
                                                        For j = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                        ' Reads this row's value of the group field by
                                                        ' column name; appending "" turns a DBNull cell into
                                                        ' an empty string, which matches the
                                                        ' IIf(IsNull(...),'',...) on the SQL side.
                                                        vgrpfldval = CStr(.DataGridView1.Rows(i).Cells(lstGrpSelFlds.CheckedItems(j).ToString).Value & "")
                                                            Dim fldVal As String = lstGrpSelFlds.CheckedItems(j).ToString
                                                            ' Text columns listed in gCFStr compare with Null
                                                            ' mapped to ''. Numeric columns in gCFNum are
                                                            ' wrapped in Cstr so they compare as text against
                                                            ' the quoted grid value. A field in neither list
                                                            ' adds no condition, and quotes in the value are
                                                            ' doubled, so O'Neil becomes 'O''Neil'.
                                                            If gCFStr.Contains(lstGrpSelFlds.CheckedItems(j).ToString()) Then
                                                                vgrpstraddfld = vgrpstraddfld & "IIf(IsNull([" & fldVal & "]),'', [" & fldVal & "]) = '" & Replace(vgrpfldval, "'", "''") & "' And "
                                                            ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(j).ToString()) Then
                                                                vgrpstraddfld = vgrpstraddfld & "Cstr(IIf(IsNull([" & fldVal & "]),'',[" & fldVal & "])) = '" & Replace(vgrpfldval, "'", "''") & "' And "
                                                            End If
                                                        Next
                                                    Catch ex As Exception
                                                    End Try

                                                    ' Strips the final " And " by trimming spaces, d, n,
                                                    ' A and spaces in that order, so "... = 'East' And "
                                                    ' becomes "... = 'East'". TrimEnd removes every
                                                    ' trailing repeat of a character, but each condition
                                                    ' ends with a closing quote, so the trimming never
                                                    ' reaches into the value.
                                                    vgrpstraddfld = vgrpstraddfld.TrimEnd(" ")
                                                    vgrpstraddfld = vgrpstraddfld.TrimEnd("d")
                                                    vgrpstraddfld = vgrpstraddfld.TrimEnd("n")
                                                    vgrpstraddfld = vgrpstraddfld.TrimEnd("A")
                                                    vgrpstraddfld = vgrpstraddfld.TrimEnd(" ")

                                                    If rb_Details.Checked = True Then
                                                        ' Text keys are compared as quoted literals with
                                                        ' quotes doubled. Any other key is inserted
                                                        ' unquoted, so its grid text must already be a valid
                                                        ' SQL literal, e.g. 42. The constant 'Exist' column
                                                        ' labels every detail row in the report.
                                                        If gCFStr.Contains(vPrimaryColfilter) Then
                                                        vgrpstraddfld1 = "Select " & vDisplayFields & ",'Exist' As Remarks From [" & gReFirstFld & "] WHERE " & vgrpstraddfld & " and [" & vPrimaryColfilter & "] = '" & Replace(CelValue & "", "'", "''") & "'"
                                                        Else
                                                        vgrpstraddfld1 = "Select " & vDisplayFields & ",'Exist' As Remarks From [" & gReFirstFld & "] WHERE " & vgrpstraddfld & " and [" & vPrimaryColfilter & "] = " & CelValue & ""
                                                        End If
                                                    ElseIf rb_Summary.Checked = True Then
                                                    End If
                                                Else
                                                    ' Same detail query as the grouped case, but without
                                                    ' the group conditions.
                                                    If rb_Details.Checked = True Then
                                                        If gCFStr.Contains(vPrimaryColfilter) Then
                                                        vgrpstraddfld1 = "Select " & vDisplayFields & ",'Exist' As Remarks From [" & gReFirstFld & "] WHERE [" & vPrimaryColfilter & "] = '" & Replace(CelValue & "", "'", "''") & "'"
                                                        Else
                                                        vgrpstraddfld1 = "Select " & vDisplayFields & ",'Exist' As Remarks From [" & gReFirstFld & "] WHERE [" & vPrimaryColfilter & "] = " & CelValue & ""
                                                        End If
                                                    ElseIf rb_Summary.Checked = True Then
                                                    End If
                                                End If

                                                ' A key whose query fails is skipped: the empty
                                                ' Catch lets the loop go on, so that key simply
                                                ' contributes no rows.
                                                Try
                                                    ds = New DataSet
                                                    ' Each key gets a fresh DataSet so Merge receives
                                                    ' only that key's rows.
                                                    cmd = New OleDbCommand(vgrpstraddfld1, con)
                                                    cmd.CommandType = CommandType.Text
                                                    ' CommandTimeout is in seconds, so each key query
                                                    ' may run up to five minutes.
                                                    cmd.CommandTimeout = 300
                                                    AssignParameters(cmd, Nothing)

                                                    da = New OleDbDataAdapter(cmd)
                                                    da.Fill(ds)
                                                    cmd.Cancel()

                                                    If IsNothing(DrillDataSet) = True Then
                                                        DrillDataSet = ds
                                                    Else
                                                        DrillDataSet.Merge(ds)
                                                    End If
                                                Catch abx As Exception
                                                End Try
                                            Next
                                        Finally
                                            ' Finally closes the connection even when the loop
                                            ' throws.
                                            con.Close()
                                        End Try

                                        ' If every key's query failed, DrillDataSet holds no
                                        ' table, so Tables(0) throws here and the Catch below
                                        ' shows that exception's message.
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        ' cDs now points at the detail rows instead of the key
                                        ' list, so later readers of cDs see the drill-down result;
                                        ' the New DataSet on the line before is replaced at once.
                                        cDs = DrillDataSet
                                        EndProgressBar()

                                        If resultform = False Then
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If
                                            .ExportToExcel()
                                        Else
                                            ' ShowDialog blocks until the user closes the results
                                            ' window; the form is disposed right after.
                                            .ShowDialog()
                                            .Dispose()
                                        End If
                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                Else
                                    ' On a failed binding, Excel alerts and screen updating are
                                    ' switched back on before the message, which also shows
                                    ' WINCER_Err_Msg.
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    Else
                        ' Summary stores the same parameters as Details, only with "Summary" as
                        ' the period type.
                        DetailsOrSummary = "Summary"
                        gReSecFld = vPrimaryColfilter
                        gReMinVal = vSelectedColfilterSec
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
                        ALgReTblNo = gReTblNo

                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateExistence"
                            AddTo_TemplateLog(1)
                            Exit Sub
                        Else
                            If gReGroupBy = Nothing Then
                                ' Counts how many rows carry each key that also occurs in the
                                ' compare column. Example: key column 1,2,2,5 against compare
                                ' column 2,5,7 gives (2, 2) and (5, 1), with the count column
                                ' named Count_ plus the key column name.
                                gREQryStr = "SELECT Distinct [" & vPrimaryColfilter & "], Count([" & vPrimaryColfilter & "]) as [Count_" & vPrimaryColfilter & "] FROM [" & gReFirstFld & "] " &
                            "WHERE [" & vPrimaryColfilter & "] In (SELECT [" & vSelectedColfilterSec & "] FROM [" & gReFirstFld & "] ) " &
                            "Group By [" & vPrimaryColfilter & "]"
                            Else
                                ' With grouping, the count is taken per group-and-key pair rather
                                ' than per key.
                                gREQryStr = "SELECT Distinct " & gReGroupBy & ", [" & vPrimaryColfilter & "],Count([" & vPrimaryColfilter & "]) as [Count_" & vPrimaryColfilter & "] FROM [" & gReFirstFld & "] " &
                               "WHERE [" & vPrimaryColfilter & "] In (SELECT [" & vSelectedColfilterSec & "] FROM [" & gReFirstFld & "] ) " &
                                  "Group By " & gReGroupBy & ",[" & vPrimaryColfilter & "]"
                            End If
                            S = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim FN As New FrmNavigate
                            With FN
                                ' Summary does no per-key drill-down; nothing after this call
                                ' replaces cDs before FrmNavigate is shown or exported.
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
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
                    ' Errors in the Primary path after the progress bar started end it here, with
                    ' no message.
                    EndProgressBar()
                End Try
            ElseIf Rb_Secondary.Checked = True Then

                'Setting true Show parameter for primary column

                resultform = False
                DetailsOrSummary = ""
                ' Same setup as the Primary block; only the column roles and the existence test
                ' differ further down.
                Dim vPrimaryCol As String = Nothing : vPrimaryCol = cboPrimarySheet.SelectedItem.ToString()
                StartPrB()
                Dim vDisplayFields As String = Nothing
                gRESelFld_ToDis.Clear()
                For i1 As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(i1))
                    vDisplayFields = vDisplayFields & "[" & lstSelFldsToDisplay.CheckedItems(i1).ToString & "],"
                Next
                vDisplayFields = vDisplayFields.TrimEnd(",")
                SinglsheetOrMultipleSheet = "Single"

                gReGroupBy = Nothing
                Dim vgrpfld As String = Nothing

                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim gReGrouByFldCom As String = Nothing
                    For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        gReGrouByFldCom = gReGrouByFldCom & "[" & lstGrpSelFlds.CheckedItems(i).ToString & "],"
                        vgrpfld = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(i).ToString & "]))) = '" & CelValue1 & "' And"
                    Next
                    gReGroupBy = gReGrouByFldCom.TrimEnd(",")

                End If
                resultform = True
                Try
                    ' Roles swap here: cb_SecShtCols now supplies the column whose values are
                    ' reported, and cb_PriShtCols the column they are looked up in.
                    Dim vPrimaryColfilterSec As String = Nothing : vPrimaryColfilterSec = cb_SecShtCols.SelectedItem.ToString()
                    Dim vSelectedColfilterPrim As String = Nothing : vSelectedColfilterPrim = cb_PriShtCols.SelectedItem.ToString()

                    'Setting Temp variables(temp and GFName) for showPara 
                    gReFirstFld = vPrimaryCol & "$"

                    GFName = "ValidateExistence"

                    cDs = New DataSet
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        gReSecFld = vPrimaryColfilterSec
                        gReMinVal = vSelectedColfilterPrim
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
                        ALgReTblNo = gReTblNo

                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateExistence"
                            AddTo_TemplateLog(1)
                            Exit Sub
                        Else
                            If gReGroupBy = Nothing Then
                                ' Returns each distinct value of the secondary column that does
                                ' not occur in the primary column. Example: B holding 2,5,7
                                ' checked against A holding 1,2,5 gives 7.
                                gREQryStr = "SELECT Distinct [" & vPrimaryColfilterSec & "] FROM [" & gReFirstFld & "] " &
                                "WHERE [" & vPrimaryColfilterSec & "] Not In (SELECT [" & vSelectedColfilterPrim & "] FROM [" & gReFirstFld & "] ) "
                            Else
                                gREQryStr = "SELECT Distinct " & gReGroupBy & ", [" & vPrimaryColfilterSec & "] FROM [" & gReFirstFld & "] " &
                                "WHERE [" & vPrimaryColfilterSec & "] Not In (SELECT [" & vSelectedColfilterPrim & "] FROM [" & gReFirstFld & "] ) " &
                                "Group By " & gReGroupBy & ",[" & vPrimaryColfilterSec & "]"
                            End If
                            S = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim FN As New FrmNavigate
                            With FN

                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If

                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)

                                        DrillDataSet = New DataSet
                                        Dim cmd As OleDbCommand = Nothing
                                        Dim da As OleDbDataAdapter = Nothing
                                        Dim ds As New DataSet
                                        Dim con As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                                        con.Open()
                                        Try
                                            Dim vgrpfldval As String = Nothing
                                            ' Mirrors the Primary drill-down: one detail query per
                                            ' listed value, merged into DrillDataSet, with
                                            ' failures skipped.
                                            For i = 0 To .DataGridView1.Rows.Count - 1

                                                Dim vgrpstraddfld1 As String = Nothing
                                                CelValue = .DataGridView1.Rows(i).Cells(0).Value
                                                If gReGroupBy <> Nothing Then
                                                    Dim vgrpstraddfld As String = Nothing
                                                    Try
                                                        For j = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                        vgrpfldval = CStr(.DataGridView1.Rows(i).Cells(lstGrpSelFlds.CheckedItems(j).ToString).Value & "")
                                                            Dim fldVal As String = lstGrpSelFlds.CheckedItems(j).ToString
                                                            If gCFStr.Contains(lstGrpSelFlds.CheckedItems(j).ToString()) Then
                                                                vgrpstraddfld = vgrpstraddfld & "IIf(IsNull([" & fldVal & "]),'', [" & fldVal & "]) = '" & Replace(vgrpfldval, "'", "''") & "' And "
                                                            ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(j).ToString()) Then
                                                                vgrpstraddfld = vgrpstraddfld & "Cstr(IIf(IsNull([" & fldVal & "]),'',[" & fldVal & "])) = '" & Replace(vgrpfldval, "'", "''") & "' And "
                                                            End If
                                                        Next
                                                    Catch ex As Exception
                                                    End Try

                                                    vgrpstraddfld = vgrpstraddfld.TrimEnd(" ")
                                                    vgrpstraddfld = vgrpstraddfld.TrimEnd("d")
                                                    vgrpstraddfld = vgrpstraddfld.TrimEnd("n")
                                                    vgrpstraddfld = vgrpstraddfld.TrimEnd("A")
                                                    vgrpstraddfld = vgrpstraddfld.TrimEnd(" ")

                                                    If rb_Details.Checked = True Then
                                                        If gCFStr.Contains(vPrimaryColfilterSec) Then
                                                            ' Same drill query as the Primary block, labelled
                                                            ' 'Not Exist' instead of 'Exist'.
                                                            vgrpstraddfld1 = "Select " & vDisplayFields & ",'Not Exist' As Remarks From [" & gReFirstFld & "] WHERE " & vgrpstraddfld & " and [" & vPrimaryColfilterSec & "] = '" & Replace(CelValue & "", "'", "''") & "'"
                                                        Else
                                                            vgrpstraddfld1 = "Select " & vDisplayFields & ",'Not Exist' As Remarks From [" & gReFirstFld & "] WHERE " & vgrpstraddfld & " and [" & vPrimaryColfilterSec & "] = " & CelValue & ""
                                                        End If
                                                    ElseIf rb_Summary.Checked = True Then
                                                    End If
                                                Else
                                                    If rb_Details.Checked = True Then
                                                        If gCFStr.Contains(vPrimaryColfilterSec) Then
                                                            vgrpstraddfld1 = "Select " & vDisplayFields & ",'Not Exist' As Remarks From [" & gReFirstFld & "] WHERE [" & vPrimaryColfilterSec & "] = '" & Replace(CelValue & "", "'", "''") & "'"
                                                        Else
                                                            vgrpstraddfld1 = "Select " & vDisplayFields & ",'Not Exist' As Remarks From [" & gReFirstFld & "] WHERE [" & vPrimaryColfilterSec & "] = " & CelValue & ""
                                                        End If
                                                    ElseIf rb_Summary.Checked = True Then
                                                    End If
                                                End If

                                                Try
                                                    ds = New DataSet
                                                    cmd = New OleDbCommand(vgrpstraddfld1, con)
                                                    cmd.CommandType = CommandType.Text
                                                    cmd.CommandTimeout = 300
                                                    AssignParameters(cmd, Nothing)

                                                    da = New OleDbDataAdapter(cmd)
                                                    da.Fill(ds)
                                                    cmd.Cancel()

                                                    If IsNothing(DrillDataSet) = True Then
                                                        DrillDataSet = ds
                                                    Else
                                                        DrillDataSet.Merge(ds)
                                                    End If
                                                Catch abx As Exception
                                                End Try
                                            Next
                                        Finally
                                            con.Close()
                                        End Try

                                        ' Same hand-over as in the Primary block: the detail rows
                                        ' replace the value list both in the grid and in cDs.
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet
                                        EndProgressBar()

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
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
                        gReSecFld = vPrimaryColfilterSec
                        gReMinVal = vSelectedColfilterPrim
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
                        ALgReTblNo = gReTblNo

                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateExistence"
                            AddTo_TemplateLog(1)
                            Exit Sub
                        Else
                            If gReGroupBy = Nothing Then
                                ' Counts rows per secondary value that is absent from the primary
                                ' column; e.g. B holding 7,7,5 against A holding 5 gives (7, 2).
                                gREQryStr = "SELECT Distinct [" & vPrimaryColfilterSec & "], Count([" & vPrimaryColfilterSec & "]) as [Count_" & vPrimaryColfilterSec & "] FROM [" & gReFirstFld & "] " &
                            "WHERE [" & vPrimaryColfilterSec & "] Not In (SELECT [" & vSelectedColfilterPrim & "] FROM [" & gReFirstFld & "] ) " &
                            "Group By [" & vPrimaryColfilterSec & "]"
                            Else
                                gREQryStr = "SELECT Distinct " & gReGroupBy & ", [" & vPrimaryColfilterSec & "],Count([" & vPrimaryColfilterSec & "]) as [Count_" & vPrimaryColfilterSec & "] FROM [" & gReFirstFld & "] " &
                               "WHERE [" & vPrimaryColfilterSec & "] Not In (SELECT [" & vSelectedColfilterPrim & "] FROM [" & gReFirstFld & "] ) " &
                                  "Group By " & gReGroupBy & ",[" & vPrimaryColfilterSec & "]"
                            End If
                            S = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim FN As New FrmNavigate
                            With FN
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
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
                    ' Ends the progress bar on any error in the Secondary path; no message is
                    ' shown.
                    EndProgressBar()
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
