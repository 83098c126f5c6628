' Lets the user pick a primary worksheet (or, in server mode, a database table) and sorts every
' other sheet or table into a matched or unmatched list by comparing their columns. Load fills the
' combo box, and each selection change runs the comparison: server mode queries
' INFORMATION_SCHEMA, while workbook mode reads column schemas through the ACE OLE DB provider and
' then calls Fetch_Matching_Sheets_And_Load_in_Listbox. That helper depends on PriLst and the
' module-level tabname having been set by the selection handler first. Option Compare Text makes
' the "=" comparisons on sheet names and column names case-insensitive. The navigate button opens
' the append form for the chosen primary sheet.
Option Compare Text
Option Explicit On
Imports System.Windows.Forms
Imports System.Data.OleDb

Public Class FrmMatchColumns

    ''' <summary>
    ''' Column names of the primary sheet as read from the OLE DB schema. The selection handler
    ''' fills this list and the helper sorts it and compares against it.
    ''' </summary>
    Dim PriLst As New ArrayList
    ''' <summary>
    ''' Column names of the secondary sheet being checked. It is cleared before each sheet, so it
    ''' only ever holds one sheet's columns.
    ''' </summary>
    Dim Seclst As New ArrayList
    ''' <summary>
    ''' Non-empty row-1 header values of the primary sheet, in left-to-right order.
    ''' </summary>
    Dim PriFileFldOrder As New ArrayList
    ''' <summary>
    ''' Row-1 headers of the current secondary sheet. This is reset at the start of each pass in the
    ''' helper.
    ''' </summary>
    Dim SecFileFldOrder As New ArrayList
    ''' <summary>
    ''' The count query's number is stored as a String, so the match test compares the two counts as
    ''' text.
    ''' </summary>
    Dim PriTableColCount As String = Nothing
    Dim SecTableColCount As String = Nothing
    Dim PriTableFlds As String = Nothing
    ''' <summary>
    ''' Concatenation of the current secondary table's column names with no separator. For example,
    ''' columns ID and Name give "IDName".
    ''' </summary>
    Dim SecTableFlds As String = Nothing
    Private Sub FrmMatchColumns_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Every branch assigns the same QuickTip text, so the selection states do not change it
        ' here.
        If eCAAT_BI_SelectState = True Then


            QuickTip = "Match Columns"
        Else
            If eCAAT_TS_SelectState = True Then
                QuickTip = "Match Columns"
            Else
                If SCAAT_SelectState = True Then
                    QuickTip = "Match Columns"
                Else
                    QuickTip = "Match Columns"
                End If
            End If
        End If
        ' In workbook mode, recalculates and refreshes the workbook before the sheet list is built
        ' from it.
        If (Not Svr_sCAAT_Active) Then
            Globals.ThisAddIn.Application.Calculate()
            Globals.ThisAddIn.Application.ActiveWorkbook.RefreshAll()
        End If

        ' Any exception is swallowed, and the form still opens with whatever items were already
        ' added.
        Try
            Call Stylize(Me)
            If Svr_sCAAT_Active = True Then
                Try


                    ' The placeholder sits at index 0. The selection handler compares against this
                    ' exact text to mean nothing is chosen.
                    cboAppendPrimaryFile.Items.Add("--Please select worksheet--")
                    ' If reading Svr_Tablelist fails, the inner Catch leaves the combo holding
                    ' only the placeholder.
                    For i As Integer = 0 To Svr_Tablelist.Count - 1
                        cboAppendPrimaryFile.Items.Add(Svr_Tablelist(i).ToString)
                    Next
                Catch ex As Exception
                End Try

                ' Setting the index raises SelectedIndexChanged with the placeholder first.
                ' Assigning Svr_gReTblNo then runs the comparison again for that table if it is in
                ' the list.
                cboAppendPrimaryFile.SelectedIndex = 0
                cboAppendPrimaryFile.SelectedItem = Svr_gReTblNo


            ElseIf Svr_sCAAT_Active = False Then
                ' AvailableSheets holds OLE DB-style names such as 'My Sheet$'. Stripping "$" and
                ' "'" leaves My Sheet, the plain name that Worksheets() and the combo use.
                For i As Integer = 0 To AvailableSheets.Count - 1
                    Dim Sheetx As String = AvailableSheets(i)
                    Sheetx = Sheetx.Replace("$", "")
                    Sheetx = Sheetx.Replace("'", "")
                    cboAppendPrimaryFile.Items.Add(Sheetx)
                Next

                cboAppendPrimaryFile.Focus()
                ' Preselecting AVSheet raises the selection event, so the lists are filled as soon
                ' as the form loads.
                cboAppendPrimaryFile.SelectedItem = AVSheet

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboAppendPrimaryFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAppendPrimaryFile.SelectedIndexChanged

        Try

            ' Clears the global field-type lists on every change, so they only ever describe the
            ' current primary sheet.
            PriFileFldOrder.Clear()
            EmptyGlobalVariables()
            gCFNum.Clear()
            gCFDate.Clear()
            gCFMoney.Clear()
            gCFStr.Clear()
            gCFAllFields.Clear()
            If Svr_sCAAT_Active = True Then
                lst_matchedsheet.Items.Clear()
                lst_unmatchedsheet.Items.Clear()
                Dim Svr_PriFldsArr As String = Nothing
                Try
                    ' The placeholder skips both primary queries, leaving Svr_PriFldsArr as
                    ' Nothing. The later check of the same text then skips the comparison loop
                    ' too.
                    If cboAppendPrimaryFile.SelectedItem.ToString = "--Please select worksheet--" Then

                    Else


                        Dim cmd As String = Nothing
                        Using Sql_Con As New SqlClient.SqlConnection(Svr_ConnectionString)
                            Sql_Con.Open()
                            Dim sReader As SqlClient.SqlDataReader


                            cmd = Nothing
                            cmd = "Select Count(Column_Name) FROM INFORMATION_SCHEMA.columns WHERE  TABLE_CATALOG= @Catalog and Table_Name = @TableName"
                            Using sqlCmd As New SqlClient.SqlCommand(cmd)
                                sqlCmd.Connection = Sql_Con
                                sqlCmd.Parameters.AddWithValue("@Catalog", Svr_Con_Initial_Catalog & "")
                                sqlCmd.Parameters.AddWithValue("@TableName", cboAppendPrimaryFile.SelectedItem.ToString())
                                sReader = sqlCmd.ExecuteReader
                                While sReader.Read
                                    ' Comparing a String with Nothing using "=" treats Nothing as
                                    ' "", so an empty result is stored as 0.
                                    If sReader.Item(0).ToString = Nothing Then
                                        PriTableColCount = 0
                                    Else
                                        PriTableColCount = sReader.Item(0)
                                    End If

                                End While
                            End Using

                            Sql_Con.Close()
                        End Using

                        Using Sql_Con As New SqlClient.SqlConnection(Svr_ConnectionString)
                            Sql_Con.Open()
                            Dim sReader As SqlClient.SqlDataReader


                            cmd = Nothing
                            ' Column names are appended with no separator. For example, ID, Name
                            ' and Amt give "IDNameAmt".
                            cmd = "Select Column_Name FROM INFORMATION_SCHEMA.columns WHERE  TABLE_CATALOG=@Catalog and Table_Name = @TableName"
                            Using sqlCmd As New SqlClient.SqlCommand(cmd)
                                sqlCmd.Connection = Sql_Con
                                sqlCmd.Parameters.AddWithValue("@Catalog", Svr_Con_Initial_Catalog & "")
                                sqlCmd.Parameters.AddWithValue("@TableName", cboAppendPrimaryFile.SelectedItem.ToString())
                                sReader = sqlCmd.ExecuteReader
                                While sReader.Read
                                    If sReader.Item(0).ToString = Nothing Then
                                        Svr_PriFldsArr = 0
                                    Else
                                        Svr_PriFldsArr &= sReader.Item(0)
                                    End If

                                End While
                            End Using

                            Sql_Con.Close()
                        End Using


                    End If


                Catch ex As Exception

                End Try

                If cboAppendPrimaryFile.SelectedItem.ToString = "--Please select worksheet--" Then

                Else
                    ' Each other table in Svr_Tablelist opens two connections of its own, one for
                    ' its column count and one for its column names.
                    For i As Integer = 0 To Svr_Tablelist.Count - 1
                        SecTableFlds = Nothing

                        ' The primary table itself is skipped, so it never appears in either list.
                        If cboAppendPrimaryFile.SelectedItem.ToString = Svr_Tablelist(i).ToString Then
                            Continue For
                        End If

                        Dim cmd As String = Nothing

                        Using Sql_Con As New SqlClient.SqlConnection(Svr_ConnectionString)
                            Sql_Con.Open()

                            Dim sReader As SqlClient.SqlDataReader


                            cmd = Nothing
                            cmd = "SELECT Count(Column_Name) FROM INFORMATION_SCHEMA.Columns WHERE TABLE_CATALOG = @Catalog and Table_Name = @TableName"
                            Using sqlCmd As New SqlClient.SqlCommand(cmd)
                                sqlCmd.Connection = Sql_Con
                                sqlCmd.Parameters.AddWithValue("@Catalog", Svr_Con_Initial_Catalog & "")
                                sqlCmd.Parameters.AddWithValue("@TableName", Svr_Tablelist(i).ToString)
                                sReader = sqlCmd.ExecuteReader
                                While sReader.Read
                                    If sReader.Item(0).ToString = Nothing Then
                                        SecTableColCount = 0
                                    Else
                                        SecTableColCount = sReader.Item(0)
                                    End If
                                End While
                            End Using
                            Sql_Con.Close()
                        End Using

                        Using Sql_Con As New SqlClient.SqlConnection(Svr_ConnectionString)
                            Sql_Con.Open()

                            Dim sReader As SqlClient.SqlDataReader


                            cmd = Nothing
                            cmd = "SELECT Column_Name FROM INFORMATION_SCHEMA.Columns WHERE  TABLE_CATALOG = @Catalog and Table_Name = @TableName"
                            Using sqlCmd As New SqlClient.SqlCommand(cmd)
                                sqlCmd.Connection = Sql_Con
                                sqlCmd.Parameters.AddWithValue("@Catalog", Svr_Con_Initial_Catalog & "")
                                sqlCmd.Parameters.AddWithValue("@TableName", Svr_Tablelist(i).ToString)
                                sReader = sqlCmd.ExecuteReader
                                While sReader.Read
                                    If sReader.Item(0).ToString = Nothing Then
                                        SecTableFlds = 0
                                    Else
                                        SecTableFlds = SecTableFlds & sReader.Item(0)
                                    End If
                                End While
                            End Using
                            Sql_Con.Close()
                        End Using
                        ' A table matches when the two count strings are equal and its
                        ' concatenated names occur inside the primary's string. For example,
                        ' primary "IDNameAmt" (3) against "IDNameAmt" (3) matches, while "IDName"
                        ' (2) goes to unmatched. String.Contains is ordinal, so this test is
                        ' case-sensitive. If Svr_PriFldsArr is still Nothing, the call throws and
                        ' the outer Catch ends the loop.
                        If PriTableColCount = SecTableColCount And Svr_PriFldsArr.Contains(SecTableFlds) Then
                            lst_matchedsheet.Items.Add(Svr_Tablelist(i).ToString)
                        Else
                            lst_unmatchedsheet.Items.Add(Svr_Tablelist(i).ToString)
                        End If

                    Next
                End If
            ElseIf Svr_sCAAT_Active = False Then
                Try

                    ' Reads row 1 over as many columns as the UsedRange spans, counting from
                    ' column A and skipping empty cells.
                    Dim PriColCount = Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).UsedRange.Columns.Count
                    For i As Object = 1 To PriColCount
                        If Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).Cells(1, i).value IsNot Nothing Then
                            PriFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).Cells(1, i).value)
                        End If
                    Next


                Catch ex As Exception

                End Try
                lst_matchedsheet.Items.Clear()
                lst_unmatchedsheet.Items.Clear()

                PriLst.Clear()
                Seclst.Clear()
                Dim con As New OleDbConnection()
                Dim dt As New DataTable()
                Dim dp As New DataTable()
                Dim dp1 As New DataTable()
                ' HDR=YES makes the provider take the first row of each sheet as the column names.
                ' The data source s is the workbook path.
                con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                con.Open()

                ' tabname is module-level. The helper reads it later to re-fetch the primary's
                ' column schema.
                tabname = cboAppendPrimaryFile.SelectedItem.ToString()

                ' Sheet names containing a space, starting with a digit, or containing the listed
                ' symbols are wrapped as 'Name$'; all others become Name$. For example, "Sales
                ' 2020" becomes "'Sales 2020$'" and "Data" becomes "Data$".
                If tabname.Contains(" ") Then
                    tabname = "'" + tabname + "$'"
                ElseIf (tabname.StartsWith("0") Or tabname.StartsWith("1") Or tabname.StartsWith("2") Or tabname.StartsWith("3") Or tabname.StartsWith("4") Or tabname.StartsWith("5") Or tabname.StartsWith("6") Or tabname.StartsWith("7") Or tabname.StartsWith("8") Or tabname.StartsWith("9")) Then
                    tabname = "'" + tabname + "$'"
                ElseIf (tabname.StartsWith("@") Or tabname.StartsWith("!") Or tabname.StartsWith("#") Or tabname.StartsWith("$") Or tabname.StartsWith("%") Or tabname.StartsWith("^") Or tabname.StartsWith("&") Or tabname.StartsWith("*") Or tabname.StartsWith("`")) Then
                    tabname = "'" + tabname + "$'"
                ElseIf (tabname.Contains("-") Or tabname.Contains(".") Or tabname.Contains(",") Or tabname.Contains("@") Or tabname.Contains("!") Or tabname.Contains("#") Or tabname.Contains("$") Or tabname.Contains("%") Or tabname.Contains("^") Or tabname.Contains("&") Or tabname.Contains("*") Or tabname.Contains("`")) Then
                    tabname = "'" + tabname + "$'"
                Else
                    tabname = tabname + "$"
                End If

                dt = con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                ' Restricting the column schema to tabname returns one row per column of the
                ' primary sheet.
                dp = con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})

                Dim Prirow As Integer = dp.Rows.Count



                For i As Integer = 0 To dp.Rows.Count - 1

                    ' This reads row 0 of the tables schema on every pass, so the test admits
                    ' either all columns or none.
                    If dt.Rows(0)("TABLE_TYPE").ToString = "TABLE" Then

                        ' Each DATA_TYPE code routes the column into one of the text, numeric,
                        ' date or currency global lists, and also into gCFAllFields. Codes not
                        ' listed are dropped from every list. Code 131 appears in two Case lines,
                        ' and Select Case takes the first match, so it is treated as numeric.
                        Select Case dp.Rows(i)("DATA_TYPE")
                            Case 130, 201, 129, 202
                                PriLst.Add(dp.Rows(i)("COLUMN_NAME").ToString)
                                gCFStr.Add(dp.Rows(i)("COLUMN_NAME").ToString)
                                gCFAllFields.Add(dp.Rows(i)("COLUMN_NAME").ToString)

                            Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                PriLst.Add(dp.Rows(i)("COLUMN_NAME").ToString)
                                gCFNum.Add(dp.Rows(i)("COLUMN_NAME").ToString)
                                gCFAllFields.Add(dp.Rows(i)("COLUMN_NAME").ToString)

                            Case 7, 133, 135, 131
                                PriLst.Add(dp.Rows(i)("COLUMN_NAME").ToString)
                                gCFDate.Add(dp.Rows(i)("COLUMN_NAME").ToString)
                                gCFAllFields.Add(dp.Rows(i)("COLUMN_NAME").ToString)

                            Case 6
                                PriLst.Add(dp.Rows(i)("COLUMN_NAME").ToString)
                                gCFMoney.Add(dp.Rows(i)("COLUMN_NAME").ToString)
                                gCFAllFields.Add(dp.Rows(i)("COLUMN_NAME").ToString)


                        End Select

                    End If

                Next
                con.Close()
                ' This must run after PriLst and tabname are set above, because the helper
                ' compares against both.
                Call Fetch_Matching_Sheets_And_Load_in_Listbox()

                ' The append button is shown only when at least one sheet matched.
                If lst_matchedsheet.Items.Count > 0 Then
                    Btn_Navigate_To_AppendFunction.Visible = True

                Else
                    Btn_Navigate_To_AppendFunction.Visible = False
                End If
            End If


        Catch ex As Exception

        End Try

    End Sub
    Private Sub Fetch_Matching_Sheets_And_Load_in_Listbox()

        ' sh keeps its default 0, so dt.Rows(sh) always reads the first tables-schema row, as the
        ' primary scan does.
        Dim sh As Integer
        Dim bln_flag As Boolean
        ' bln_flag is set False once, before the loop, and only ever set True afterwards, so its
        ' value carries across sheets.
        bln_flag = False
        Try
            For i As Integer = 0 To AvailableSheets.Count - 1
                SecFileFldOrder.Clear()
                Dim Sheet As String = AvailableSheets(i)
                Sheet = Sheet.Replace("$", "")
                Sheet = Sheet.Replace("'", "")
                ' Under Option Compare Text this is case-insensitive, so the primary sheet is
                ' skipped whatever its case.
                If cboAppendPrimaryFile.SelectedItem.ToString = Sheet Then
                    Continue For
                End If

                Try
                    Dim SecColCount = Globals.ThisAddIn.Application.Worksheets(Sheet).UsedRange.Columns.Count
                    For iFc As Object = 1 To SecColCount
                        If Globals.ThisAddIn.Application.Worksheets(Sheet).Cells(1, iFc).value IsNot Nothing Then
                            SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Sheet).Cells(1, iFc).value)
                        End If
                    Next

                    Seclst.Clear()
                    Dim con As New OleDbConnection()
                    Dim dt As New DataTable()
                    Dim dp As New DataTable()
                    Dim dp1 As New DataTable()
                    ' Each secondary sheet opens its own connection to the same workbook file s.
                    con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                    con.Open()
                    dt = con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    ' setabname is quoted with the same rules as tabname, so the schema
                    ' restriction names the sheet the way the provider expects.
                    setabname = Sheet
                    If setabname.Contains(" ") Then
                        setabname = "'" + setabname + "$'"
                    ElseIf (setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9")) Then
                        setabname = "'" + setabname + "$'"
                    ElseIf (setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`")) Then
                        setabname = "'" + setabname + "$'"
                    ElseIf (setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`")) Then
                        setabname = "'" + setabname + "$'"
                    Else
                        setabname = setabname + "$"
                    End If

                    dp = con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                    Dim SecRow As Integer = dp.Rows.Count

                    ' The primary's schema is re-read through tabname on every pass, only to get
                    ' its column count.
                    dp1 = con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
                    Dim PRow As Integer = dp1.Rows.Count

                    ' Only sheets with the same column count reach the name check. For example, a
                    ' primary with 4 columns against a sheet with 5 goes straight to not_match.
                    If PRow = SecRow Then
                        For j As Integer = 0 To dp.Rows.Count - 1

                            If dt.Rows(sh)("TABLE_TYPE").ToString = "TABLE" Then

                                Select Case dp.Rows(j)("DATA_TYPE")

                                    Case 130, 201, 129, 202
                                        Seclst.Add(dp.Rows(j)("COLUMN_NAME").ToString)

                                    Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                        Seclst.Add(dp.Rows(j)("COLUMN_NAME").ToString)

                                    Case 7, 133, 135, 131
                                        Seclst.Add(dp.Rows(j)("COLUMN_NAME").ToString)

                                    Case 6
                                        Seclst.Add(dp.Rows(j)("COLUMN_NAME").ToString)
                                        ' Currency columns of secondary sheets are also added to
                                        ' the global AppField list, which is not cleared here.
                                        AppField.Add(dp.Rows(j)("COLUMN_NAME").ToString)

                                End Select

                            End If


                        Next
                        ' Sorting both lists makes the check ignore column order. For example,
                        ' {Amt, ID} and {ID, Amt} both become {Amt, ID}.
                        PriLst.Sort()
                        Seclst.Sort()
                        For k As Integer = 0 To PriLst.Count - 1
                            ' This late-bound Object comparison follows Option Compare Text, so
                            ' "amt" equals "Amt". If Seclst is shorter than PriLst, Seclst(k)
                            ' throws and the inner Catch skips the sheet without listing it.
                            If PriLst(k) = Seclst(k) Then
                                bln_flag = True
                            Else
                                ' The first differing name sends the sheet to the unmatched list.
                                GoTo not_match
                            End If

                        Next
                        If bln_flag = True Then
                            lst_matchedsheet.Items.Add(Sheet)
                        End If
                        ' Jumps past not_match, so a sheet that reached this point is not also
                        ' added to the unmatched list.
                        GoTo m_skp
                    End If
' Reached on a column-count mismatch or a name mismatch. It closes the connection and moves on to
' the next sheet.
not_match:
                    lst_unmatchedsheet.Items.Add(Sheet)
                    con.Close()
                    Continue For
m_skp:
                    con.Close()

                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Btn_Navigate_To_AppendFunction_Click(sender As Object, e As EventArgs) Handles Btn_Navigate_To_AppendFunction.Click

        Try
            Dim Sheetname As String = Nothing
            Sheetname = cboAppendPrimaryFile.SelectedItem.ToString

            ' Selecting and activating the primary sheet before LoadGlobalVariables leaves it as
            ' the active sheet for the append form.
            Globals.ThisAddIn.Application.Sheets(Sheetname).select()


            Globals.ThisAddIn.Application.Sheets(Sheetname).activate()
            Call LoadGlobalVariables()
            Call DemoLic_ValidationMsg()
            ' When CheckVal is 1 the append form is not opened, though the usage update below
            ' still runs.
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Appending needs at least two sheets in the workbook.
                If AvailableSheets.Count <= 1 Then

                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' gCFAllFields is filled by the selection handler. It stays empty if the primary's
                ' types were not recognised or the tables check failed.
                If gCFAllFields.Count = 0 Then

                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' This form is hidden before the append form opens modally, so the append form
                ' runs on its own.
                Me.Hide()

                Dim FrmObjApnd As New Frm_AppendFiles
                FrmObjApnd.ShowDialog()
            End If
            ' Records the use of "Append Files". The Exit Sub paths above return before reaching
            ' it.
            Call eCAAT_UpdateMostUsedFunctions("Append Files")
        Catch ex As Exception

        End Try

    End Sub
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' The help file and topic depend on server mode first, then on the BI and TS selection
        ' states.
        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "TablesMatchedColumns.html")
        ElseIf Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "WorksheetFunctions.html#IDH_MatchColumns")
            Else
                If eCAAT_TS_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Organise.html#IDH_MatchColumns")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Organise.html#IDH_MatchColumns")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the tip dialog modally, using a new instance on each click.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click

        Dim MyTip As Frm_TipOftheDay
        MyTip = New Frm_TipOftheDay
        MyTip.ShowDialog()
    End Sub


End Class
