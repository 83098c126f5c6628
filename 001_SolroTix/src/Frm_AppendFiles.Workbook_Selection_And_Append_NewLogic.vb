' Builds one appended sheet from a primary worksheet and sheets in other workbooks, and handles
' the form controls around that. Selecting a checked workbook in Chlb_MultipleWorkbook reads the
' primary sheet's header row into Mul_PriFileFldOrder, opens the workbook from xDirect, lists its
' sheets in Cbo_SecondaryFile and closes it again. The two AppendFiles functions take tabname,
' gReSecFld, gReActualcond and a secondary table list, build one UNION ALL query over OLE DB and
' fill cDs. They then load the result into Excel and highlight the first cell in column A that
' matches each sheet name. Option Compare Text makes every string "=" in this file
' case-insensitive, including the sheet-name and item comparisons.
Option Compare Text

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports PRISAREX_PF

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    'Path of the folder from which the files are appended

    Private Sub Chlb_MultipleWorkbook_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Chlb_MultipleWorkbook.SelectedIndexChanged
        ' Every exit path below calls EndProgressBar, so the bar started here is always stopped,
        ' including the early returns.
        STartProgressBar()
        Ary_CopiedSheets.Clear()

        ' The name is set only when the selected item is also among the checked items, so clicking
        ' an unchecked workbook leaves it Nothing and the handler returns at once.
        Dim Pri_WorkBookName As String = Nothing
        For i As Integer = 0 To Chlb_MultipleWorkbook.CheckedItems.Count - 1
            If Chlb_MultipleWorkbook.SelectedItem.ToString() = Chlb_MultipleWorkbook.CheckedItems(i).ToString() Then
                Pri_WorkBookName = Chlb_MultipleWorkbook.SelectedItem.ToString()
            End If
        Next
        ' Kept so the same list item can be unchecked later if the workbook has no matching
        ' sheets.
        Dim Pri_IndexValue As Integer = Chlb_MultipleWorkbook.SelectedIndex
        If Pri_WorkBookName Is Nothing Then
            EndProgressBar()
            Return
        End If

        'Sheet matching happens for primary and secondary, so update the message accordingly 
        processThread.Show("Fetch matching sheets from " & Pri_WorkBookName.Replace(".xlsx", "") & "...Please Wait")

        Dim ColumnCount 'Sheet Column Count
        Dim RowChk1 'Looping Variable
        Try

            'Variable Initialization
            Mul_PriFileFldOrder.Clear()
            EmptyGlobalVariables()

            Try
                ' Last used column index rather than a plain count; for a used range C1:F10 this
                ' is 4 + 3 - 1 = 6, so the loop below reaches column F.
                ColumnCount = Globals.ThisAddIn.Application.Worksheets(Cbo_PrimaryFile.SelectedItem.ToString()).UsedRange.Columns.Count + Globals.ThisAddIn.Application.Worksheets(Cbo_PrimaryFile.SelectedItem.ToString()).UsedRange.Column - 1

                ' Each non-empty header cell in row 1 of the primary sheet is stored in column
                ' order; empty headers are skipped.
                For RowChk1 = 1 To ColumnCount Step 1
                    If Globals.ThisAddIn.Application.Worksheets(Cbo_PrimaryFile.SelectedItem.ToString()).Cells(1, RowChk1).value IsNot Nothing Then

                        Mul_PriFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_PrimaryFile.SelectedItem.ToString()).Cells(1, RowChk1).value)

                    End If

                Next
            Catch ex As Exception
                ' A failure while reading headers only stops the progress bar; the method still
                ' goes on to open the workbook.
                EndProgressBar()
            End Try

            Try

                Globals.ThisAddIn.Application.ScreenUpdating = False
                'Temporarily disable alerts to improve performance
                Globals.ThisAddIn.Application.DisplayAlerts = False
                'Open the Temp Workbook
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & Pri_WorkBookName)
                ' Workbooks.Open makes the opened workbook active, which is why ActiveWorkbook
                ' gives its full path here.
                Sec_WorkBook_Path = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

            Catch ex As Exception
                EndProgressBar()
                Return
            End Try

            Cbo_SecondaryFile.Items.Clear()
            Dim temp As String
            Dim shtcnt As Integer
            shtcnt = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            For n As Integer = 1 To shtcnt Step 1

                temp = Nothing

                temp = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(n).Name

                Try
                    ' A sheet with the same name as the primary sheet is renamed with "_" and
                    ' IncValue, e.g. "Sales" with IncValue 3 becomes "Sales_3", and the new name
                    ' is what gets listed.
                    If (Cbo_PrimaryFile.SelectedItem.ToString() = temp) Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(n).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Name = temp & "_" & IncValue & ""
                        temp = Globals.ThisAddIn.Application.ActiveSheet.Name
                    End If
                Catch ex As Exception

                End Try
                ' Dollar signs and single quotes are stripped so the combo holds bare sheet names.
                temp = temp.Replace("$", "")
                temp = temp.Replace("'", "")
                Cbo_SecondaryFile.Items.Add(temp)

            Next

            Mul_lstSelFlds.Items.Clear()

            Fetch_Matching_Sheets_And_Load_in_CheckBox1()
            ' When AryValidation is still empty after the matching step, the workbook is closed,
            ' its list item is unchecked and the user is told nothing can be appended.
            If AryValidation.Count = 0 Then

                Globals.ThisAddIn.Application.Workbooks(Pri_WorkBookName).Close()
                ' The string "0" converts to CheckState.Unchecked in the call below.
                Pri_WorkBookName = 0
                Chlb_MultipleWorkbook.SetItemCheckState(Pri_IndexValue, Pri_WorkBookName)
                EndProgressBar()
                MessageBox.Show("No Matching files available to Append", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return

            End If

            Globals.ThisAddIn.Application.DisplayAlerts = False

            Globals.ThisAddIn.Application.Workbooks(Pri_WorkBookName).Close()
            EndProgressBar()

        Catch ex As Exception
            'STR-TK-921
            EndProgressBar()
        End Try
        ' Raising IncValue after each selection gives the next renamed sheet a different suffix.
        IncValue = IncValue + 1
        EndProgressBar()
        ' Setting False then True makes CheckedChanged fire even when the box was already checked,
        ' since assigning the same value raises no event.
        Chk_MulSelectAll.Checked = False
        Chk_MulSelectAll.Checked = True
    End Sub

    'Workbook selection in MS Excel
    Private Sub Rb_ActiveWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ActiveWorkbook.CheckedChanged
        ' Choosing the active workbook hides the folder and name inputs and clears Chk_SourceFile;
        ' the new-workbook handler below reverses exactly these controls.
        If Rb_ActiveWorkbook.Checked = True Then
            Chk_SourceFile.Visible = False
            Chk_SourceFile.Checked = False
            Txt_WorkBookName.Visible = False
            Btn_Selectpath.Visible = False
            Txt_FolderPath.Visible = False
            Label6.Visible = False
        End If

    End Sub

    Private Sub Rb_NewWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewWorkbook.CheckedChanged

        If Rb_NewWorkbook.Checked = True Then
            Chk_SourceFile.Visible = True
            Chk_SourceFile.Checked = True
            Txt_WorkBookName.Visible = True
            Btn_Selectpath.Visible = True
            Txt_FolderPath.Visible = True
            Label6.Visible = True
        End If

    End Sub

    Private Sub Btn_Selectpath_Click(sender As Object, e As EventArgs) Handles Btn_Selectpath.Click
        ' The text box takes whatever SelectedPath holds when the dialog closes, whichever button
        ' closed it.
        If Rb_NewWorkbook.Checked = True Then
            FolderBrowserDialog1.ShowDialog()
            Txt_FolderPath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    'Create New Table as Versioning - Append Files
    Private Function AppendFiles_NewLogic() As String

        'Includes the worksheet name in the generated AppendFiles command
        Dim function_str As String = Nothing
        ' Display name for the primary sheet; for tabname "'Sales$'" TrimEnd leaves it unchanged
        ' because it ends in a quote, and the Replace calls then give "Sales" while tabname
        ' becomes "Sales$".
        Dim tblshtname As String = Nothing
        tblshtname = tabname.TrimEnd("$")
        Try
            tabname = tabname.Replace("'", "")
            tblshtname = tblshtname.Replace("'", "")
            tblshtname = tblshtname.Replace("$", "")
        Catch ex As Exception

        End Try
        'CNO-521-Append Sheet as a new column CNO Logic

        function_str = "Select " & "'" & tblshtname & "'" & " As WorkSheetName," & gReSecFld & " FROM [" & tabname & "] " & gReActualcond & ""
        GFName = "AppendFiles"

        Dim con As New OleDbConnection
        ' The demo flag queries an Access file; otherwise the workbook at s is read with HDR=YES,
        ' so row 1 holds the column names used in gReSecFld.
        If gREeCAATDemo = True Then
            con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        con.Open()
        Dim ds As New DataSet
        Dim cmd As New OleDbCommand
        Dim dt As New DataTable
        dt.Rows.Clear()
        dt.Columns.Clear()

        'CNO-521- Append Sheet as a new column CNO Logic
        function_str = function_str & " " + "Union All" & " "

        ' Each secondary table adds a SELECT with the same gReSecFld list and condition, so every
        ' part of the union lines up column for column; its first column carries the sheet name
        ' with the trailing $ removed.
        For i As Integer = 0 To AppendSecTblList.Count - 1 Step 1
            tblshtname = Nothing
            tblshtname = AppendSecTblList(i).ToString.TrimEnd("$")
            function_str = function_str & "Select " & "'" & tblshtname & "'" & " As WorkSheetName," & gReSecFld & " FROM [" & AppendSecTblList(i).ToString & "] " & gReActualcond & " " + "Union All" & " "
        Next

        ' Strips the trailing " Union All " one character set at a time; "... FROM [S2$]  Union
        ' All " ends as "... FROM [S2$]". Each TrimEnd removes every trailing copy of its
        ' character, so the second "l" call finds none left.
        function_str = function_str.TrimEnd(" ")
        function_str = function_str.TrimEnd("l")
        function_str = function_str.TrimEnd("l")
        function_str = function_str.TrimEnd("A")
        function_str = function_str.TrimEnd(" ")
        function_str = function_str.TrimEnd("n")
        function_str = function_str.TrimEnd("o")
        function_str = function_str.TrimEnd("i")
        function_str = function_str.TrimEnd("n")
        function_str = function_str.TrimEnd("U")
        function_str = function_str.TrimEnd(" ")

        cmd = New OleDbCommand(function_str, con)
        Dim da As New OleDbDataAdapter(cmd)
        ' The connection is closed even when the query fails; the exception itself still reaches
        ' the caller.
        Try
            da.Fill(dt)
        Finally
            cmd.Cancel()
            con.Close()
        End Try

        ' The FrmNavigate instance is used here only to bind the result and read its grid row
        ' count.
        Dim n As New FrmNavigate
        With n
            cDs.Tables.Clear()
            cDs.Tables.Add(dt)

            ' The grid is bound only when the query returned rows, so an empty result leads to the
            ' early return below.
            If cDs.Tables(0).Rows.Count <> 0 Then

                n.DataGridView1.DataSource = cDs.Tables(0)

            End If

            If n.DataGridView1.RowCount = 0 Then
                EndProgressBar()
                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' An empty string tells the caller that nothing was loaded, as opposed to the SQL
                ' text returned on success.
                Return String.Empty
            End If

            Load_to_Excel_Sheet()

            'New Logic

            Try
                ' For each name in AryShtName, the first cell in column A after the active cell
                ' that contains it is selected and shaded.
                For i As Integer = 0 To AryShtName.Count - 1

                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Columns("A:A").Select()
                    Dim sh As String = AryShtName(i).ToString()

                    With Globals.ThisAddIn.Application.Selection
                        ' xlPart with MatchCase False matches inside longer text, so "Sales" also
                        ' finds "Sales_3". If nothing matches, Find returns Nothing, Select
                        ' throws, and the empty Catch ends the loop for the remaining names.
                        .Find(What:=sh,
                                     After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas,
                                     LookAt:=Excel.XlLookAt.xlPart,
                                     SearchOrder:=Excel.XlSearchOrder.xlByRows,
                                     SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False,
                                     SearchFormat:=False).Select()
                    End With

                    Dim sCell = Globals.ThisAddIn.Application.Selection.Address
                    ' Solid fill in theme Accent 1, lightened by a tint of about 0.4.
                    With Globals.ThisAddIn.Application.Selection.Interior
                        .Pattern = Excel.Constants.xlBoth
                        .PatternColorIndex = Excel.Constants.xlAutomatic
                        .ThemeColor = Excel.XlThemeColor.xlThemeColorAccent1
                        .TintAndShade = 0.399975585192419
                        .PatternTintAndShade = 0
                    End With
                Next

                ' Returns the selection to A1 after highlighting.
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Catch ex As Exception

            End Try
        End With
        Return function_str

    End Function

    'Create New Table as Versioning - Append Files
    Private Function AppendFilesMultiple_NewLogic() As String

        'Includes the worksheet name in the generated AppendFiles command
        Dim function_str As String = Nothing
        Dim tblshtname As String = Nothing
        ' Same trimming of tabname as in AppendFiles_NewLogic; for "'Sales$'" this gives "Sales".
        tblshtname = tabname.TrimEnd("$")
        Try
            tabname = tabname.Replace("'", "")
            tblshtname = tblshtname.Replace("'", "")
            tblshtname = tblshtname.Replace("$", "")
        Catch ex As Exception

        End Try
        'CNO-521-Append Sheet as a new column CNO Logic

        function_str = "Select " & "'" & tblshtname & "'" & " As WorkSheetName," & gReSecFld & " FROM [" & tabname & "] " & gReActualcond & ""
        GFName = "AppendFiles"

        Dim con As New OleDbConnection
        ' Same connection choice as the single version: the Access file in demo mode, otherwise
        ' the workbook at s with a header row.
        If gREeCAATDemo = True Then
            con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        con.Open()
        Dim ds As New DataSet
        Dim cmd As New OleDbCommand
        Dim dt As New DataTable
        dt.Rows.Clear()
        dt.Columns.Clear()

        'CNO-521- Append Sheet as a new column CNO Logic
        function_str = function_str & " " + "Union All" & " "

        ' Same union building as the single version, but driven by Mul_AppendSecTblList, the
        ' tables gathered across several workbooks.
        For i As Integer = 0 To Mul_AppendSecTblList.Count - 1 Step 1
            tblshtname = Nothing
            tblshtname = Mul_AppendSecTblList(i).ToString.TrimEnd("$")
            function_str = function_str & "Select " & "'" & tblshtname & "'" & " As WorkSheetName," & gReSecFld & " FROM [" & Mul_AppendSecTblList(i).ToString & "] " & gReActualcond & " " + "Union All" & " "
        Next

        ' Removes the final " Union All " exactly as in the single version.
        function_str = function_str.TrimEnd(" ")
        function_str = function_str.TrimEnd("l")
        function_str = function_str.TrimEnd("l")
        function_str = function_str.TrimEnd("A")
        function_str = function_str.TrimEnd(" ")
        function_str = function_str.TrimEnd("n")
        function_str = function_str.TrimEnd("o")
        function_str = function_str.TrimEnd("i")
        function_str = function_str.TrimEnd("n")
        function_str = function_str.TrimEnd("U")
        function_str = function_str.TrimEnd(" ")

        cmd = New OleDbCommand(function_str, con)
        Dim da As New OleDbDataAdapter(cmd)
        ' Closes the connection whether or not Fill succeeds.
        Try
            da.Fill(dt)
        Finally
            cmd.Cancel()
            con.Close()
        End Try

        Dim n As New FrmNavigate
        With n
            cDs.Tables.Clear()
            cDs.Tables.Add(dt)

            If cDs.Tables(0).Rows.Count <> 0 Then

                n.DataGridView1.DataSource = cDs.Tables(0)

            End If

            ' An empty result stops here before anything is written to Excel.
            If n.DataGridView1.RowCount = 0 Then
                EndProgressBar()
                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return String.Empty
            End If

            Load_to_Excel_Sheet()

            'New Logic

            Try
                ' The primary sheet name is appended on every call, so it is highlighted along
                ' with the names already in Ary_Mul_AppendFile.
                Ary_Mul_AppendFile.Add(Cbo_PrimaryFile.SelectedItem.ToString())
                For i As Integer = 0 To Ary_Mul_AppendFile.Count - 1
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Columns("A:A").Select()
                    Dim sh As String = Ary_Mul_AppendFile(i).ToString()

                    With Globals.ThisAddIn.Application.Selection
                        ' Same partial, case-insensitive search as above; a name that is not found
                        ' ends the loop through the empty Catch.
                        .Find(What:=sh,
                                     After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas,
                                     LookAt:=Excel.XlLookAt.xlPart,
                                     SearchOrder:=Excel.XlSearchOrder.xlByRows,
                                     SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False,
                                     SearchFormat:=False).Select()
                    End With

                    Dim sCell = Globals.ThisAddIn.Application.Selection.Address
                    With Globals.ThisAddIn.Application.Selection.Interior
                        .Pattern = Excel.Constants.xlBoth
                        .PatternColorIndex = Excel.Constants.xlAutomatic
                        .ThemeColor = Excel.XlThemeColor.xlThemeColorAccent1
                        .TintAndShade = 0.399975585192419
                        .PatternTintAndShade = 0
                    End With
                Next

                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Catch ex As Exception

            End Try
        End With
        ' On success the caller receives the full UNION ALL query text that was run.
        Return function_str

    End Function

End Class
