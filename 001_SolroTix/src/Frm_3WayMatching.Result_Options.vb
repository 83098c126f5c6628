' Sets up the result grid and handles the result-options panel of the form.
' ResultDataGridViewSettings applies global grid options to DataGridView2. It tags each column by
' value type, then aligns and formats the column by that tag. The output check boxes share the
' Checklistcount field: each handler adjusts it and shows the save-location group once more than
' one option is checked, and the select-all box drives them through those same handlers. Two
' radio-button handlers fill workbook lists from a chosen folder, and two statistics routines
' count distinct values of the selected second and third field into Validation and Validation1.
' Option Compare Text makes every string comparison here case-insensitive, including Select Case,
' the tag and option tests, and the Cp file-name checks.
Option Compare Text

Imports System.Drawing.Text
Imports System.Runtime.InteropServices

Partial Public Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Run this only after the grid has its columns, because widths, tags, alignment and formats
    ''' are set per column and columns added later get none of them. Widths are computed once, at
    ''' the start, before the font option is applied.
    ''' </summary>
    Sub ResultDataGridViewSettings()
        Try
            DataGridView2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            DataGridView2.AllowUserToOrderColumns = True
            DataGridView2.SelectionMode = DataGridViewSelectionMode.CellSelect
            DataGridView2.AllowUserToAddRows = False
            DataGridView2.AllowUserToResizeRows = True
            DataGridView2.AllowUserToResizeColumns = True
            DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
            DataGridView2.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            ' The row-header selection back color is assigned twice; this later value from the
            ' results-grid back color option is the one that stays.
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.ForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.Font = gOptionsResultsGrid_Font
            Dim i As Single
            i = gOptionsMainGrid_GridLines
            ' The option is read into a Single and compared with numeric strings. The values 0
            ' and 2 give Raised, 1 Single, and any value outside 0 to 10 gives Single.
            If i = "0" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf i = "1" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
            ElseIf i = "2" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf i = "3" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            ElseIf i = "4" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.None
            ElseIf i = "5" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            ElseIf i = "6" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            ElseIf i = "7" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            ElseIf i = "8" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            ElseIf i = "9" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            ElseIf i = "10" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Else
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End If
            ' Every column type, check box columns included, has a ValueType. A column whose
            ' ValueType is Nothing throws on FullName, and the empty Catch skips all remaining setup,
            ' including the alignment loop below. Booleans, bytes and chars are tagged as text. Types not
            ' listed keep their tag and get no alignment or format below.
            For Each col As Object In DataGridView2.Columns
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                End Select
            Next
            ' Second pass: every column is made non-sortable, and the tag from the first pass
            ' picks which option drives alignment and format. Tags "N" and "c" are handled alike,
            ' and under Option Compare Text "c" also matches "C".
            For Each col As DataGridViewColumn In DataGridView2.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                If col.Tag = "N" Or col.Tag = "c" Then
                    ' "16" and "64" are the numeric values of
                    ' DataGridViewContentAlignment.MiddleLeft and MiddleRight, so the option may
                    ' hold either the number or the word. Any other value leaves NotSet, which is
                    ' turned into MiddleRight just below, so numbers default to right-aligned.
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' The numeric format option is applied as given to each numeric column; an
                    ' unrecognised pattern is not checked here.
                    DataGridView2.Columns(col.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                    If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf col.Tag = "S" Then
                    ' String columns read their own alignment option with the same 16/64 codes.
                    ' Unmatched values end up MiddleLeft after the NotSet check below.
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' Text cells wrap within the column width instead of being cut off on one
                    ' line.
                    col.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim k As Integer = col.Index

                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    End If
                    If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf col.Tag = "D" Then
                    ' Date columns also accept "32" or "Center", the value and name of
                    ' MiddleCenter. Anything else is right-aligned directly. ToString lets the
                    ' option be compared whatever type it is stored as.
                    If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    ' With no date format option, dates show as two-digit day, two-digit month and
                    ' four-digit year joined by hyphens. The quotes make the hyphens literal
                    ' rather than culture date separators.
                    If gOptionsMainGrid_Date = Nothing Then
                        DataGridView2.Columns(col.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        DataGridView2.Columns(col.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If
                    If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Marshal.ReleaseComObject decrements the reference count of the runtime wrapper. An argument
    ''' that is not a COM object throws, and the Catch absorbs it. Setting obj to Nothing clears
    ''' only this ByVal parameter, so the caller's variable still refers to the wrapper. GC.Collect
    ''' in Finally runs on both paths.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Each assignment raises that box's CheckedChanged only when its value actually changes, so
    ''' only boxes that flip adjust Checklistcount. The column-count check can refuse the unmatched
    ''' and all-in-both options, so after a select-all those two may still be unchecked.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            Chk_MatchBothTable.Checked = True
            Chk_UnmatchBothTable.Checked = True
            Chk_OnlyInPrimary.Checked = True
            Chk_OnlyInSecondary.Checked = True
            Chk_OnlyInThird.Checked = True
            Chk_AllInPrimary.Checked = True
            Chk_AllInBoth.Checked = True
        Else
            Chk_MatchBothTable.Checked = False
            Chk_UnmatchBothTable.Checked = False
            Chk_OnlyInPrimary.Checked = False
            Chk_OnlyInSecondary.Checked = False
            Chk_OnlyInThird.Checked = False
            Chk_AllInPrimary.Checked = False
            Chk_AllInBoth.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Checklistcount counts the checked output options: +1 on check, −1 on uncheck. It stays right
    ''' only while every change passes through these handlers. Worked case: one checked keeps the
    ''' save-location group hidden, and a second check (count 2) shows it.
    ''' </summary>
    Private Sub Chk_MatchBothTable_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_MatchBothTable.CheckedChanged
        If Chk_MatchBothTable.Checked Then
            Checklistcount += 1
        ElseIf Not Chk_MatchBothTable.Checked = True Then
            Checklistcount -= 1
        End If
        If Checklistcount > 1 Then
            Grp_SaveLocation.Visible = True
        Else
            Grp_SaveLocation.Visible = False
        End If
    End Sub

    Private Sub Chk_UnmatchBothTable_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_UnmatchBothTable.CheckedChanged
        If Chk_UnmatchBothTable.Checked Then
            Checklistcount += 1
            ' The empty Then branch means the option is accepted only when all three field lists
            ' hold the same number of items. Only the counts are compared, not the names.
            If Lst_PriFld.Items.Count = Lst_SecFld.Items.Count And Lst_PriFld.Items.Count = Lst_3WayFld.Items.Count Then
            Else
                MessageBox.Show("Column name mismatched.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Unchecking here re-enters this handler through its unchecked branch, which
                ' subtracts the 1 just added and updates the group. Exit Sub then stops the outer
                ' call from repeating that step. Trace: count 0 and list sizes 3/3/2 give +1 = 1,
                ' the message, then a nested −1 = 0 with the group hidden.
                Chk_UnmatchBothTable.Checked = False
                Exit Sub
            End If
        ElseIf Not Chk_UnmatchBothTable.Checked = True Then
            Checklistcount -= 1
        End If
        If Checklistcount > 1 Then
            Grp_SaveLocation.Visible = True
        Else
            Grp_SaveLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same counting as the matched option, with no column-count check.
    ''' </summary>
    Private Sub Chk_OnlyInPrimary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_OnlyInPrimary.CheckedChanged
        If Chk_OnlyInPrimary.Checked Then
            Checklistcount += 1
        ElseIf Not Chk_OnlyInPrimary.Checked = True Then
            Checklistcount -= 1
        End If
        If Checklistcount > 1 Then
            Grp_SaveLocation.Visible = True
        Else
            Grp_SaveLocation.Visible = False
        End If
    End Sub

    Private Sub Chk_OnlyInSecondary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_OnlyInSecondary.CheckedChanged
        If Chk_OnlyInSecondary.Checked Then
            Checklistcount += 1
        ElseIf Not Chk_OnlyInSecondary.Checked = True Then
            Checklistcount -= 1
        End If
        If Checklistcount > 1 Then
            Grp_SaveLocation.Visible = True
        Else
            Grp_SaveLocation.Visible = False
        End If
    End Sub

    Private Sub Chk_AllInPrimary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_AllInPrimary.CheckedChanged
        If Chk_AllInPrimary.Checked Then
            Checklistcount += 1
        ElseIf Not Chk_AllInPrimary.Checked = True Then
            Checklistcount -= 1
        End If
        If Checklistcount > 1 Then
            Grp_SaveLocation.Visible = True
        Else
            Grp_SaveLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the same column-count precondition and self-unchecking rollback as the unmatched
    ''' option.
    ''' </summary>
    Private Sub Chk_AllInBoth_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_AllInBoth.CheckedChanged
        If Chk_AllInBoth.Checked Then
            Checklistcount += 1
            If Lst_PriFld.Items.Count = Lst_SecFld.Items.Count And Lst_PriFld.Items.Count = Lst_3WayFld.Items.Count Then
            Else
                MessageBox.Show("Column name mismatched.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_AllInBoth.Checked = False
                Exit Sub
            End If
        ElseIf Not Chk_AllInBoth.Checked = True Then
            Checklistcount -= 1
        End If
        If Checklistcount > 1 Then
            Grp_SaveLocation.Visible = True
        Else
            Grp_SaveLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The default-workbook choice hides the label, path, name and browse controls. Rb_NewWrkbk's
    ''' handler shows them when it is checked, so the two handlers keep the same four controls in
    ''' opposite states.
    ''' </summary>
    Private Sub Rb_DefaultWrkbk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_DefaultWrkbk.CheckedChanged
        Try
            If Rb_DefaultWrkbk.Checked Then
                Label4.Visible = False : Txt_SelectPath.Visible = False : Txt_WorkBookName.Visible = False : Btn_SelectPath.Visible = False
            Else
                Label4.Visible = True : Txt_SelectPath.Visible = True : Txt_WorkBookName.Visible = True : Btn_SelectPath.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rb_NewWrkbk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_NewWrkbk.CheckedChanged
        Try
            If Rb_NewWrkbk.Checked Then
                Label4.Visible = True : Txt_SelectPath.Visible = True : Txt_WorkBookName.Visible = True : Btn_SelectPath.Visible = True
            Else
                Label4.Visible = False : Txt_SelectPath.Visible = False : Txt_WorkBookName.Visible = False : Btn_SelectPath.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only an OK result copies the chosen folder into Txt_SelectPath; cancelling keeps the earlier
    ''' text.
    ''' </summary>
    Private Sub Btn_SelectPath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_SelectPath.Click
        Try
            If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Txt_SelectPath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The demo flag selects the Access database file; otherwise the workbook at path s is opened
    ''' with HDR=YES, so its first row gives the column names used in brackets. The "$" suffix
    ''' addresses a worksheet by name. The Open comes before the Try, so an open failure goes
    ''' straight to the caller.
    ''' </summary>
    Private Sub FillStatistics()
        Dim MyConnection As System.Data.OleDb.OleDbConnection
        If gREeCAATDemo Then
            MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
        Else
            MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        MyConnection.Open()
        Try
        Dim Sql As String = Nothing
        Dim MyCommand As New System.Data.OleDb.OleDbCommand
        ' The inner DISTINCT drops duplicate values of the selected column and the outer Count
        ' counts what is left. For example, values A, B, A, C give 3. Column and sheet names are
        ' inserted between brackets as they stand.
        Sql = "SELECT Count(*) As N From (SELECT DISTINCT([" & Lst_SecFld.SelectedItem & "]) From [" & SecFld & "$])"
        MyCommand = New System.Data.OleDb.OleDbCommand(Sql, MyConnection)
        Dim Reader As System.Data.OleDb.OleDbDataReader = MyCommand.ExecuteReader
        ' The aggregate returns a single row, so the loop runs once and stores the count as text.
        ' If no row came back, Validation would keep its earlier value.
        While Reader.Read
            Validation = Reader(0).ToString
        End While
        Reader.Close()
        MyCommand.Cancel()
        Finally
            ' Disposing in Finally closes the connection whether the query succeeds or throws.
            MyConnection.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same as FillStatistics but for the third table: Lst_3WayFld's selected column on sheet
    ''' ThdFld, with the count stored in Validation1.
    ''' </summary>
    Private Sub FillStatistics1()
        Dim MyConnection As System.Data.OleDb.OleDbConnection
        If gREeCAATDemo Then
            MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
        Else
            MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        MyConnection.Open()
        Try
        Dim Sql As String = Nothing
        Dim MyCommand As New System.Data.OleDb.OleDbCommand
        Sql = "SELECT Count(*) As N From (SELECT DISTINCT([" & Lst_3WayFld.SelectedItem & "]) From [" & ThdFld & "$])"
        MyCommand = New System.Data.OleDb.OleDbCommand(Sql, MyConnection)
        Dim Reader As System.Data.OleDb.OleDbDataReader = MyCommand.ExecuteReader
        While Reader.Read
            Validation1 = Reader(0).ToString
        End While
        Reader.Close()
        MyCommand.Cancel()
        Finally
            MyConnection.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each select-all box passes its own list to SelectAll or UnSelectAll according to the box's
    ''' new state.
    ''' </summary>
    Private Sub Lst_SF_3_PriFld_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Lst_SF_3_PriFld_SelectAll.CheckedChanged
        If Lst_SF_3_PriFld_SelectAll.Checked Then
            SelectAll(Lst_SF_3_PriFld)
        Else
            UnSelectAll(Lst_SF_3_PriFld)
        End If
    End Sub

    Private Sub Lst_SF_3_SecFld_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Lst_SF_3_SecFld_SelectAll.CheckedChanged
        If Lst_SF_3_SecFld_SelectAll.Checked Then
            SelectAll(Lst_SF_3_SecFld)
        Else
            UnSelectAll(Lst_SF_3_SecFld)
        End If
    End Sub

    Private Sub Lst_SF_3_ThdFld_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Lst_SF_3_ThdFld_SelectAll.CheckedChanged
        If Lst_SF_3_ThdFld_SelectAll.Checked Then
            SelectAll(Lst_SF_3_ThdFld)
        Else
            UnSelectAll(Lst_SF_3_ThdFld)
        End If
    End Sub
    ''' <summary>
    ''' Bound to Click rather than CheckedChanged, so the list is rebuilt and the folder dialog
    ''' shown on every click, including clicks on a button that is already selected.
    ''' </summary>
    Private Sub Rb_FromMultipleWorkBook_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_FromMultipleWorkBook.Click
        If Rb_FromMultipleWorkBook.Checked Then
            Try
                Chk_MultipleWb.Visible = True
                ' Index 0 holds a placeholder, and Cp is added next, ahead of the folder's files.
                Chk_MultipleWb.Items.Clear() : Chk_MultipleWb.Items.Add("--Please select workbook--") : Chk_MultipleWb.Items.Add(Cp)
                Dim fd As FolderBrowserDialog = New FolderBrowserDialog
                Dim d As Boolean = Not fd.ShowNewFolderButton
                If fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' Count here is the path string's character count, so an empty path lists
                    ' nothing.
                    If fd.SelectedPath.Count <> 0 Then
                        ' The trailing backslash makes Dir list the files inside the folder. The
                        ' first call sets the search, and later argument-less Dir() calls continue
                        ' it until they return "". No extension filter is applied, so every file
                        ' Dir returns is listed.
                        xDirect = fd.SelectedPath & "\"
                        xFname = Dir(xDirect, FileAttribute.Normal)

                        ' A file named like Cp removes the Cp entry added at the start and is not
                        ' added again. Worked case: a folder holding Cp and B gives placeholder,
                        ' B; a folder holding only B gives placeholder, Cp, B.
                        If Cp = xFname Then
                            Chk_MultipleWb.Items.Remove(xFname)
                        ElseIf xFname <> "" Then
                            Chk_MultipleWb.Items.Add(xFname)
                        End If
                        Do While xFname <> ""
                            xFname = Dir()
                            If Cp = xFname Then
                                Chk_MultipleWb.Items.Remove(xFname)
                            ElseIf xFname <> "" Then
                                Chk_MultipleWb.Items.Add(xFname)
                            End If
                        Loop
                    End If
                Else
                    ' Cancelling ends the progress bar and leaves before the selection reset, so
                    ' the list keeps the placeholder and Cp but no index is set here.
                    EndProgressBar()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' The placeholder added first makes index 0 exist, and this line runs even after the
            ' Catch has absorbed an error.
            Chk_MultipleWb.SelectedIndex = 0
        ElseIf Rb_FromActiveWorkbook.Checked Then
            Chk_MultipleWb.Visible = False
            Chk_MultipleWb1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the previous handler for Chk_MultipleWb1. Both handlers write the shared fields
    ''' xDirect and xFname, so whichever ran last leaves its folder there, and xFname is "" after a
    ''' full listing.
    ''' </summary>
    Private Sub Rb_FromAnotherWorkBook_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_FromAnotherWorkBook.Click
        If Rb_FromAnotherWorkBook.Checked Then
            Try
                Chk_MultipleWb1.Visible = True
                Chk_MultipleWb1.Items.Clear() : Chk_MultipleWb1.Items.Add("--Please select workbook--") : Chk_MultipleWb1.Items.Add(Cp)

                Dim fd As FolderBrowserDialog = New FolderBrowserDialog
                Dim d As Boolean = Not fd.ShowNewFolderButton
                If fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    If fd.SelectedPath.Count <> 0 Then
                        xDirect = fd.SelectedPath & "\"
                        xFname = Dir(xDirect, FileAttribute.Normal)

                        If Cp = xFname Then
                            Chk_MultipleWb1.Items.Remove(xFname)
                        ElseIf xFname <> "" Then
                            Chk_MultipleWb1.Items.Add(xFname)
                        End If
                        Do While xFname <> ""
                            xFname = Dir()
                            If Cp = xFname Then
                                Chk_MultipleWb1.Items.Remove(xFname)
                            ElseIf xFname <> "" Then
                                Chk_MultipleWb1.Items.Add(xFname)
                            End If
                        Loop
                    End If
                Else
                    EndProgressBar()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            Chk_MultipleWb1.SelectedIndex = 0
        ElseIf Rb_FromActiveWorkbook.Checked Then
            Chk_MultipleWb.Visible = False
            Chk_MultipleWb1.Visible = False
        End If
    End Sub

End Class
