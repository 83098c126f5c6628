' Lets the user pick columns of the current table and one or several search values, then builds an
' SQL SELECT that compares the lower-cased columns with each value, either as a LIKE '%value%'
' match or as equality. Load fills the checked column list from gCFOrderFields, and the action
' button checks the input and sends it to a single-value search or a multi-value search whose
' value groups are joined by AND (same row) or OR (by column). Each search puts the query in
' gREQryStr, calls FrmResultsEarlyBinding and reads cDs.Tables(0). A FrmNavigate form then exports
' the rows when Sampling is set, or else shows them in a dialog after writing the audit log.
' FindAllValues instead reads the active worksheet cell by cell into dgv_Find. Option Compare Text
' makes every = and <> string comparison in this file case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Math
Imports SolroTix.ExtensionMethods

Public Class Frm_SearchByValuesAndColums
    ''' <summary>
    ''' Set by the caller before the form loads, because Load reads it once to label btn_Export
    ''' "Sample" or "View Details". Each search method reads it again to choose between exporting
    ''' the results and showing them in a dialog.
    ''' </summary>
    Public Sampling As Boolean = False
    ''' <summary>
    ''' In single-value mode the second scope option is labelled "Worksheet" and only the
    ''' single-value input group is shown. FindSingleValues never reads the scope options, so the
    ''' choice has no effect on that search.
    ''' </summary>
    Private Sub rb_SingleValue_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SingleValue.CheckedChanged
        If rb_SingleValue.Checked = True Then
            rb_WorksheetORSameRow.Text = "Worksheet"

            grp_EnterMultipleValues.Visible = False
            grp_SingleValueFind.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' In multi-value mode the same option reads "Same Row", which leads to
    ''' FindMultipleValuesByRows, where every entered value must match somewhere in one record.
    ''' </summary>
    Private Sub rb_MultipleValue_CheckedChanged(sender As Object, e As EventArgs) Handles rb_MultipleValue.CheckedChanged
        If rb_MultipleValue.Checked = True Then

            rb_WorksheetORSameRow.Text = "Same Row"

            grp_SingleValueFind.Visible = False
            grp_EnterMultipleValues.Visible = True

        End If
    End Sub
    ''' <summary>
    ''' QuickTip gets "Search" only outside both BI and TS modes, and only while Sampling_Status is
    ''' set. Every other case gets "By Column(s) / Value (s)".
    ''' </summary>
    Private Sub Frm_SearchByValuesAndColums_Load(sender As Object, e As EventArgs) Handles Me.Load
        '-------------------------------------QuickTip----------------------------------------------------------------------
        If eCAAT_BI_SelectState = True Then
            QuickTip = "By Column(s) / Value (s)"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "By Column(s) / Value (s)"
        Else
            If Sampling_Status = True Then
                QuickTip = "Search"
            Else
                QuickTip = "By Column(s) / Value (s)"
            End If
        End If
        Try
            ' The column list below is read from gCFOrderFields only after this call has had its
            ' chance to run.
            If Svr_sCAAT_Active = False Then

                LoadGlobalVariables()
            End If

            If Sampling = True Then
                btn_Export.Text = "Sample"
            Else
                btn_Export.Text = "View Details"
            End If

            ' Items are added in the order of gCFOrderFields and each one starts checked, so item
            ' i of clb_Column belongs to field i. Both multi-value searches depend on this by
            ' calling GetItemChecked(j) with a field index j. An exception here is swallowed and
            ' the form opens with whatever was added before it.
            For i = 0 To gCFOrderFields.Count - 1
                clb_Column.Items.Add(gCFOrderFields.Item(i).ToString)
                clb_Column.SetItemCheckState(i, CheckState.Checked)
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Checks or unchecks every column in clb_Column at once through the shared SelectAll and
    ''' UnSelectAll helpers.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged

        If Chk_SelectAll.Checked = True Then
            SelectAll(clb_Column)
        Else
            UnSelectAll(clb_Column)
        End If
    End Sub
    ''' <summary>
    ''' The help topic depends on the global Sampling_Status, not on this form's Sampling field, and
    ''' on which mode flag (BI, TS or neither) is set. Each mode has its own help file.
    ''' </summary>
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        If Sampling_Status = True Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Search_Sampling.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Search_Sampling.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SearchSampling.html")
            End If
        Else
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "MultipleValues.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ByColumn(s)-Value(s).html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ByColumnsValues.html")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the active worksheet directly instead of querying: rows 2 to the used-row count (row 1
    ''' is the header) and columns 1 to the used-column count. Each cell whose displayed text
    ''' matches goes into dgv_Find, but only when the header of its column is a checked item in
    ''' clb_Column. The grid is cleared first, so every call replaces the earlier results.
    ''' </summary>
    Public Sub FindAllValues()
        dgv_Find.Rows.Clear()
        Dim SearchValue
        SearchValue = tb_FindValue.Text
        Try
            Dim totalColumns As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim totalRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ' In demo mode the scan stops at row 5000, whatever the size of the sheet.
            If gREeCAATDemo = True Then
                If totalRows > 5000 Then
                    totalRows = 5000
                End If
            Else
            End If
            For rowCount As Integer = 2 To totalRows

                For columncount As Long = 1 To totalColumns
                    Dim cvalue
                    Dim address As String = Nothing
                    Try
                        cvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(rowCount, columncount)
                        ' A cell compared equal to DBNull ends the scan of the current row, and
                        ' the scan moves on to the next row.
                        If cvalue Is DBNull.Value Then
                            Exit For
                        Else

                            If Rb_EntireContents.Checked = True Then
                                cvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(rowCount, columncount)
                                ' Matching uses the cell's displayed text, so numbers and dates
                                ' are compared as they are formatted on screen, not as their
                                ' stored values.
                                Dim cellval = LCase(cvalue.text.ToString)
                                If cellval = LCase(SearchValue) Then
                                    cvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(rowCount, columncount)
                                    address = cvalue.address
                                    ' A cell address such as "$C$7" splits on "$" into {"", "C",
                                    ' "7"}, so x(1) is the column letter and x(2) is the row
                                    ' number, kept as a string.
                                    Dim x() = address.Split("$")
                                    Dim fValue = x(2)
                                    Dim FirstVal = Nothing

                                    ' Reads the header text in row 1 of the matched cell's column,
                                    ' passing the column letter as the column index.
                                    FirstVal = Globals.ThisAddIn.Application.Cells(1, x(1)).text
                                    For j = 0 To clb_Column.Items.Count - 1
                                        If clb_Column.GetItemChecked(j) = True Then
                                            ' Under Option Compare Text this header match ignores
                                            ' case, so "Amount" matches a checked item "AMOUNT".
                                            If clb_Column.Items(j).ToString = FirstVal Then
                                                ' fValue is the row-number string from the address,
                                                ' and comparing it with 1 picks out the header row.
                                                ' A header hit ends the column search without adding
                                                ' a row.
                                                If fValue = 1 Then
                                                    Exit For
                                                Else
                                                    ' Each grid row holds three values in this order:
                                                    ' the column header, the cell address and the
                                                    ' displayed text, so dgv_Find needs at least three
                                                    ' columns.
                                                    Dim myStr(2) As String
                                                    myStr(0) = FirstVal
                                                    myStr(1) = address

                                                    cvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(rowCount, columncount)
                                                    myStr(2) = cvalue.text
                                                    Dim str() As String = myStr
                                                    dgv_Find.Rows.Add(str)
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            ElseIf Rb_Contains.Checked = True Then
                                cvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(rowCount, columncount)
                                Dim cellval = LCase(cvalue.text.ToString)
                                ' Substring match on lower-cased text. An empty search value is
                                ' contained in every string, so it would match every cell.
                                If cellval.Contains(LCase(SearchValue)) Then
                                    cvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(rowCount, columncount)
                                    address = cvalue.address
                                    Dim x() = address.Split("$")
                                    Dim fValue = x(2)
                                    Dim FirstVal = Nothing

                                    FirstVal = Globals.ThisAddIn.Application.Cells(1, x(1)).text
                                    For j = 0 To clb_Column.Items.Count - 1
                                        If clb_Column.GetItemChecked(j) = True Then
                                            If clb_Column.Items(j).ToString = FirstVal Then
                                                If fValue = 1 Then
                                                    Exit For
                                                Else
                                                    Dim myStr(2) As String
                                                    myStr(0) = FirstVal
                                                    myStr(1) = address

                                                    cvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(rowCount, columncount)
                                                    myStr(2) = cvalue.text
                                                    Dim str() As String = myStr
                                                    dgv_Find.Rows.Add(str)
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            End If

                        End If
                    Catch ex As Exception
                        ' Any error while reading a cell abandons the rest of that row only, and
                        ' the scan continues with the next row.
                        Exit For
                    End Try
                Next
            Next
        Catch ex As Exception
            ' An error outside the per-cell handling stops the progress display and aborts the
            ' whole scan with a message.
            EndPrb()
            MessageBox.Show("Could not complete Find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Builds one WHERE clause that matches the single value against each checked column, joined
    ''' with OR. The SELECT list always holds every field in gCFOrderFields, checked or not, so
    ''' checking columns limits where the value is looked for, not which columns are returned.
    ''' </summary>
    Protected Sub FindSingleValues()
        StartPrB()
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        Dim wbResultDs As DataSet = New DataSet
        Dim wbCMD As OleDbCommand = New OleDbCommand
        Dim wbSQLString As String = Nothing
        Dim wbDat As OleDbDataAdapter = New OleDbDataAdapter
        Dim wbDs As DataSet = New DataSet
        Try
            Dim strFields As String = Nothing
            Dim strWhere As String = Nothing
            Dim lValue As String = Nothing
            ' Lower-casing matches the lcase() applied to each column in SQL, and doubling quotes
            ' keeps the value inside its string literal. For example O'Neil becomes o''neil.
            lValue = LCase(tb_FindValue.Text.ToString).Replace("'", "''")

            For j = 0 To gCFOrderFields.Count - 1
                ' strFields starts as Nothing, so the result begins with a comma that the next
                ' line removes. For fields A and B: ",[A],[B]" becomes "[A],[B]".
                strFields = strFields & "," & "[" & gCFOrderFields(j) & "]"
            Next
            strFields = strFields.TrimStart(",")
            ' SQL is built only when Svr_sCAAT_Active is off. Otherwise wbSQLString stays Nothing,
            ' and so does gREQryStr below.
            If Svr_sCAAT_Active = False Then
                If Rb_Contains.Checked = True Then
                    For i = 0 To clb_Column.Items.Count - 1

                        If clb_Column.GetItemChecked(i) = True Then
                            ' Each checked column adds a clause such as " lcase([Name]) like
                            ' '%abc%' or ", so the string always ends in an extra " or ".
                            strWhere = strWhere & " " + "lcase([" + clb_Column.Items.Item(i).ToString + "]) like '%" + lValue + "%'" + " or "
                        End If
                    Next
                ElseIf Rb_EntireContents.Checked = True Then
                    For i = 0 To clb_Column.Items.Count - 1
                        If clb_Column.GetItemChecked(i) = True Then
                            strWhere = strWhere & " " + "lcase([" + clb_Column.Items.Item(i).ToString + "]) = '" + lValue + "'" + " or "
                        End If
                    Next
                End If
                ' Strips the trailing " or " in three steps: first the spaces, then every trailing
                ' "r", then every trailing "o". Example: "... = 'x' or " becomes "... = 'x' o" and
                ' then "... = 'x' ". This works because each clause ends with a quote or bracket
                ' before " or ", which stops the character trims.
                strWhere = strWhere.TrimEnd(" ")
                strWhere = strWhere.TrimEnd("r")
                strWhere = strWhere.TrimEnd("o")

                ' The table name comes from the shared tabname, and column names are only wrapped
                ' in brackets, not escaped.
                wbSQLString = "SELECT " & strFields & " from [" & tabname & "] where " & strWhere & ""
            End If
            Try
                ' The query and the function name reach the later steps only through these shared
                ' globals, so they must be set before FrmResultsEarlyBinding is called below.
                GFName = "FindAllFromFields"
                gREQryStr = wbSQLString

                ' Clears the audit-log globals and then copies the current gRe* criteria into
                ' them. AddToAuditLog later records them together with the result row count.
                EmptyAuditLogVariables()
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld

                ' Sampling path: the Using block disposes the form on every exit, including the
                ' Exit Sub lines. Rows are exported with ExportToExcel and no audit entry is
                ' written.
                If Sampling = True Then
                    Using frmRsview As FrmNavigate = New FrmNavigate
                    STartProgressBar()
                    With frmRsview
                        If Svr_sCAAT_Active = False Then
                            If FrmResultsEarlyBinding() = True Then
                                ' cDs.Tables(0) is read only after FrmResultsEarlyBinding has
                                ' returned True. An empty result shows a message and leaves the
                                ' method.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                .ExportToExcel()
                            Else
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If

                        End If
                        EndProgressBar()
                    End With
                    End Using
                Else
                    ' Viewing path: the form is created without Using, so each exit path calls
                    ' Dispose itself.
                    Dim frmRsview As FrmNavigate = New FrmNavigate
                    STartProgressBar()
                    With frmRsview
                        If Svr_sCAAT_Active = False Then
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call .Dispose()
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Call .Dispose()
                                Exit Sub
                            End If

                        End If
                        EndProgressBar()
                        ' The audit entry records the number of returned rows and is written only
                        ' on this viewing path.
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        .DataGridView1.DoubleBuffered(True)

                        ' ShowDialog is modal, so this search method does not return until the
                        ' result window is closed.
                        .ShowDialog()
                        Call .Dispose()
                    End With
                End If
            Catch ex As Exception

            End Try
            ' Errors from the query and result steps are swallowed by the catch above, so the
            ' progress display is still ended here.
            EndPrb()

        Catch ex As Exception
            EndPrb()
            MsgBox(ex.ToString)
        End Try
        EndPrb()
    End Sub
    ''' <summary>
    ''' Each entered value becomes a parenthesised OR group over the checked columns, and the groups
    ''' are joined with AND. A record is returned only if every value matches in some checked column
    ''' of that same record. Values are lower-cased and single quotes are doubled, as in the
    ''' single-value search.
    ''' </summary>
    Protected Sub FindMultipleValuesByRows()

        Try
            Dim wbResultDs As DataSet = New DataSet
            Dim wbCMD As OleDbCommand = New OleDbCommand
            Dim wbSQLString As String = Nothing
            Dim wbDat As OleDbDataAdapter = New OleDbDataAdapter
            Dim wbDs As DataSet = New DataSet
            Try
                Dim strFields As String = Nothing
                Dim strWhere As String = Nothing

                Dim list As New List(Of String)
                For j = 0 To gCFOrderFields.Count - 1
                    strFields = strFields & "," & "[" & gCFOrderFields(j) & "]"
                Next
                strFields = strFields.TrimStart(",")
                For i = 0 To lb_Values.Items.Count - 1

                    list.Add(lb_Values.Items.Item(i).ToString)
                Next
                If Svr_sCAAT_Active = False Then

                    For i = 0 To list.Count - 1
                        Dim tvalue As String = Nothing
                        tvalue = LCase(list.Item(i).ToString).Replace("'", "''")
                        strWhere = strWhere + "("
                        If Rb_Contains.Checked = True Then

                            ' Pairs field j of gCFOrderFields with check state j of clb_Column,
                            ' which relies on Load having added the items in field order. In "Same
                            ' Row" mode every column is checked and the column group is disabled.
                            For j = 0 To gCFOrderFields.Count - 1
                                If clb_Column.GetItemChecked(j) = True Then
                                    strWhere = strWhere & "lcase([" & gCFOrderFields(j) & "]) like '%" & tvalue & "%' or "
                                End If
                            Next
                        ElseIf Rb_EntireContents.Checked = True Then
                            For j = 0 To gCFOrderFields.Count - 1
                                If clb_Column.GetItemChecked(j) = True Then
                                    strWhere = strWhere & "lcase([" & gCFOrderFields(j) & "]) = '" & tvalue & "' or "
                                End If
                            Next
                        End If
                        ' Removes the trailing " or " of this group before it is closed. Example:
                        ' "(lcase([A]) like '%a%' or " becomes "(lcase([A]) like '%a%'", and then
                        ' ") and " is appended.
                        strWhere = strWhere.TrimEnd(" ")
                        strWhere = strWhere.TrimEnd("r")
                        strWhere = strWhere.TrimEnd("o")
                        strWhere = strWhere & ")" & " and "
                    Next
                    ' Strips the last " and " one character class at a time: "...) and " becomes
                    ' "...) " after the space, "d", "n" and "a" trims. For values a and b over
                    ' column A: "(lcase([A]) like '%a%') and (lcase([A]) like '%b%') ".
                    strWhere = strWhere.TrimEnd(" ")
                    strWhere = strWhere.TrimEnd("d")
                    strWhere = strWhere.TrimEnd("n")
                    strWhere = strWhere.TrimEnd("a")
                    wbSQLString = "SELECT " & strFields & " from [" & tabname & "] where " & strWhere & ""
                End If
                ' The audit function name is set here before it is copied into ALgRechkFunc and
                ' ALgRetypofFunc.
                GFName = "SmartSearchByRows"
                gREQryStr = wbSQLString
                Try
                    EmptyAuditLogVariables()
                    ALgRechkFunc = GFName
                    ALgRetypofFunc = GFName
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ALgRePeriodType = gRePeriodType
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReintFld = gReintFld

                    ' Same exporting and viewing branches as FindSingleValues: Using-managed
                    ' disposal when sampling, explicit Dispose otherwise.
                    If Sampling = True Then
                        Using frmRsview As FrmNavigate = New FrmNavigate
                        STartProgressBar()
                        With frmRsview
                            If Svr_sCAAT_Active = False Then
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    .ExportToExcel()
                                Else
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If

                            End If
                            EndProgressBar()
                        End With
                        End Using
                    Else
                        Dim frmRsview As FrmNavigate = New FrmNavigate
                        STartProgressBar()
                        With frmRsview
                            If Svr_sCAAT_Active = False Then
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Call .Dispose()
                                        Exit Sub
                                    End If
                                Else
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Call .Dispose()
                                    Exit Sub
                                End If

                            End If
                            EndProgressBar()
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                            .DataGridView1.DoubleBuffered(True)

                            .ShowDialog()
                            Call .Dispose()
                        End With
                    End If
                Catch ex As Exception
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    Exit Sub
                End Try
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same query shape as FindMultipleValuesByRows, except that the value groups are joined with
    ''' OR. A record is returned when any entered value matches any checked column. btn_Export_Click
    ''' already blocks an empty value list, so the check below only matters for other callers.
    ''' </summary>
    Protected Sub FindMultipleValuesByColumns()
        If lb_Values.Items.Count = 0 Then
            MessageBox.Show("Please enter values to find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Dim wbResultDs As DataSet = New DataSet
            Dim wbCMD As OleDbCommand = New OleDbCommand
            Dim wbSQLString As String = Nothing
            Dim wbDat As OleDbDataAdapter = New OleDbDataAdapter
            Dim wbDs As DataSet = New DataSet
            Try
                Dim strFields As String = Nothing
                Dim strWhere As String = Nothing

                Dim list As New List(Of String)
                For j = 0 To gCFOrderFields.Count - 1
                    strFields = strFields & "," & "[" & gCFOrderFields(j) & "]"
                Next
                strFields = strFields.TrimStart(",")
                For i = 0 To lb_Values.Items.Count - 1

                    list.Add(lb_Values.Items.Item(i).ToString)
                Next
                If Svr_sCAAT_Active = False Then

                    For i = 0 To list.Count - 1
                        Dim tvalue As String = Nothing
                        tvalue = LCase(list.Item(i).ToString).Replace("'", "''")
                        ' Every value opens its own group, so with values a and b the clause
                        ' becomes "(... '%a%') or (... '%b%')".
                        strWhere = strWhere + "("
                        If Rb_Contains.Checked = True Then

                            For j = 0 To gCFOrderFields.Count - 1
                                If clb_Column.GetItemChecked(j) = True Then
                                    strWhere = strWhere & "lcase([" & gCFOrderFields(j) & "]) like '%" & tvalue & "%' or "
                                End If
                            Next

                        ElseIf Rb_EntireContents.Checked = True Then
                            For j = 0 To gCFOrderFields.Count - 1
                                If clb_Column.GetItemChecked(j) = True Then
                                    strWhere = strWhere & "lcase([" & gCFOrderFields(j) & "]) = '" & tvalue & "' or "
                                End If
                            Next
                        End If
                        strWhere = strWhere.TrimEnd(" ")
                        strWhere = strWhere.TrimEnd("r")
                        strWhere = strWhere.TrimEnd("o")
                        strWhere = strWhere & ")" & " or "
                    Next

                    ' The final " or " after the last group is stripped like the per-group one: ")
                    ' or " becomes ") " once the space, "r" and "o" trims have run.
                    strWhere = strWhere.TrimEnd(" ")
                    strWhere = strWhere.TrimEnd("r")
                    strWhere = strWhere.TrimEnd("o")
                    wbSQLString = "SELECT " & strFields & " from [" & tabname & "] where " & strWhere & ""
                End If
                ' Uses the same audit function name as FindMultipleValuesByRows, so the log entry
                ' does not show whether values were joined with AND or OR.
                GFName = "SmartSearchByRows"
                gREQryStr = wbSQLString
                Try
                    EmptyAuditLogVariables()
                    ALgRechkFunc = GFName
                    ALgRetypofFunc = GFName
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ALgRePeriodType = gRePeriodType
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReintFld = gReintFld

                    ' Result handling matches the other two searches: export under Sampling,
                    ' otherwise an audit entry and a modal result view.
                    If Sampling = True Then
                        Using frmRsview As FrmNavigate = New FrmNavigate
                        STartProgressBar()
                        With frmRsview
                            If Svr_sCAAT_Active = False Then
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    .ExportToExcel()
                                Else
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If

                            End If
                            EndProgressBar()
                        End With
                        End Using
                    Else

                        Dim frmRsview As FrmNavigate = New FrmNavigate
                        STartProgressBar()
                        With frmRsview
                            If Svr_sCAAT_Active = False Then
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Call .Dispose()
                                        Exit Sub
                                    End If
                                Else
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Call .Dispose()
                                    Exit Sub
                                End If

                            End If
                            EndProgressBar()
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                            .DataGridView1.DoubleBuffered(True)

                            .ShowDialog()
                            Call .Dispose()
                        End With
                    End If
                Catch ex As Exception
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    Exit Sub
                End Try
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Requires at least one checked column and then dispatches by mode. Single value goes to
    ''' FindSingleValues; multiple values go to FindMultipleValuesByColumns or
    ''' FindMultipleValuesByRows, depending on the scope option.
    ''' </summary>
    Private Sub btn_Export_Click(sender As Object, e As EventArgs) Handles btn_Export.Click

        Dim cnt As Integer = 0
        For i = 0 To clb_Column.Items.Count - 1
            If clb_Column.GetItemChecked(i) = True Then
                cnt = cnt + 1
            End If
        Next
        ' With no checked column every WHERE clause would be empty, so the search stops here
        ' before any SQL is built.
        If cnt = 0 Then
            MessageBox.Show("Please select columns to perform the task.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If rb_SingleValue.Checked = True Then
            If tb_FindValue.Text = "" Then
                MessageBox.Show("Please enter values to find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                FindSingleValues()
            End If
        ElseIf rb_MultipleValue.Checked = True Then
            If lb_Values.Items.Count = 0 Then
                MessageBox.Show("Please enter values to find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' If neither scope option is checked, no search runs, but the lines after this block
            ' still close the form.
            If rb_Column.Checked = True Then
                FindMultipleValuesByColumns()
            ElseIf rb_WorksheetORSameRow.Checked = True Then
                FindMultipleValuesByRows()
            End If
        End If
        ' Runs after the search returns, including after a "No Records Found" exit. It resets the
        ' Excel cursor, closes this form and turns Excel alerts and screen updating back on.
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Selecting the "by column" scope enables the column group again so the user can choose which
    ''' columns to search.
    ''' </summary>
    Private Sub rb_Column_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Column.CheckedChanged
        If rb_Column.Checked = True Then
            grp2.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' "Same Row" forces every column to be checked and disables the column group, so all fields
    ''' take part in each value's OR group.
    ''' </summary>
    Private Sub rb_WorksheetORSameRow_CheckedChanged(sender As Object, e As EventArgs) Handles rb_WorksheetORSameRow.CheckedChanged
        If rb_WorksheetORSameRow.Checked = True Then
            Chk_SelectAll.Checked = True
            SelectAll(clb_Column)
            grp2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Adds the typed value to lb_Values and clears the box. An empty entry raises an ErrorProvider
    ''' message instead. Duplicates are not filtered out, so the same value can appear twice in the
    ''' query.
    ''' </summary>
    Private Sub Btn_AddValue_Click(sender As Object, e As EventArgs) Handles Btn_AddValue.Click
        Try
            If txt_EnterValue.Text = "" Then
                ErrorProvider1.SetError(txt_EnterValue, "Please enter values to add.")
                Exit Sub
            End If
            If txt_EnterValue.Text <> "" Then
                lb_Values.Items.Add(txt_EnterValue.Text)
                txt_EnterValue.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any edit clears the ErrorProvider message set by Btn_AddValue_Click.
    ''' </summary>
    Private Sub txt_EnterValue_TextChanged(sender As Object, e As EventArgs) Handles txt_EnterValue.TextChanged
        ErrorProvider1.Clear()
    End Sub

    ''' <summary>
    ''' Empties the value list. The search methods read lb_Values again on each run, so nothing else
    ''' needs to be reset.
    ''' </summary>
    Private Sub btn_Clear_Click(sender As Object, e As EventArgs) Handles btn_Clear.Click
        Try
            lb_Values.Items.Clear()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The tip dialog is modal and is disposed by the Using block once it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using QuickTipVal As Frm_TipOftheDay = New Frm_TipOftheDay
            QuickTipVal.ShowDialog()
        End Using
    End Sub
End Class
