' Within an Excel add-in, this dialog scans every workbook matched by "*.xls" in one chosen folder
' for cells whose whole text equals a search string, and lists each hit in DataGridView1. Find
' leaves the workbooks unchanged, while Replace overwrites each hit and saves the workbook. Browse
' must run first, because it sets FolderFilePath, which both handlers check, while the files
' themselves are listed from TextBrowseFile.Text. After a run, the form grows from 222 to 460
' pixels high to show the grid. Option Compare Text makes the string "=" case-insensitive, so
' "abc" matches a cell holding "ABC".
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.IO

Public Class Frm_Global_Find_Replace

    ''' <summary>
    ''' Only Btn_Browse_Click assigns this, so the Directory.Exists checks in both handlers see only
    ''' a browsed path.
    ''' </summary>
    Public FolderFilePath As String

    ''' <summary>
    ''' Shrinks layout row 3, which holds the results, to 1 pixel so the dialog opens compact; the
    ''' Find and Replace handlers set it back to 120.
    ''' </summary>
    Private Sub Frm_Global_Find_Replace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView1.DataSource = Nothing
        TLP_Main.RowStyles(3).Height = 1
        Lbl_FoundResult.Visible = False
        Me.Width = 703
        Me.Height = 222
    End Sub

    Private Sub Btn_Browse_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Browse.Click
        ' The dialog result is not checked, so a cancel still copies whatever SelectedPath already
        ' holds.
        FolderBrowserDialog1.ShowDialog()
        TextBrowseFile.Text = FolderBrowserDialog1.SelectedPath
        FolderFilePath = TextBrowseFile.Text
    End Sub

    Private Sub Btn_FindAll_Click(sender As System.Object, e As System.EventArgs) Handles Btn_FindAll.Click
        ErrorProvider1.Clear()
        DataGridView1.Rows.Clear()

        Dim colcount As Integer = DataGridView1.ColumnCount
        Dim fileNames As New ArrayList
        Dim FileFullPath As New ArrayList
        Dim FoundCell As String

        ' Directory.Exists returns False for Nothing or an empty string, so an unset path also
        ' stops here.
        If System.IO.Directory.Exists(FolderFilePath) Then
        Else
            ErrorProvider1.SetError(TextBrowseFile, "Directory Was Not Found")
            Exit Sub
        End If

        If FolderFilePath = Nothing Or Len(Trim(FolderFilePath)) = 0 Then
            ErrorProvider1.SetError(TextBrowseFile, "Check the file path")
        ElseIf TextFind.Text = Nothing Or Len(Trim(TextFind.Text)) = 0 Then
            ErrorProvider1.SetError(TextFind, "Check the value to find")
        Else
            FoundCell = TextFind.Text
            ' Screen updating is switched off while workbooks open and close, and is turned back
            ' on in both the normal and the Catch paths.
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Dim FileInfos As New DirectoryInfo(TextBrowseFile.Text)
            ' In .NET, a three-character extension pattern also matches longer extensions that
            ' begin with it, such as ".xlsx".
            Dim Files As FileInfo() = FileInfos.GetFiles("*.xls")

            For Each File As FileInfo In Files
                fileNames.Add(File.Name)
                FileFullPath.Add(File.FullName)
            Next

            STartProgressBar()

            Dim WB As Workbook = Nothing
            Try

                ' fileNames and FileFullPath were filled in the same order, so index w picks the
                ' matching name and path.
                For w = 0 To fileNames.Count - 1
                    WB = Globals.ThisAddIn.Application.Workbooks.Open(FileFullPath(w).ToString)
                    For Each WS In WB.Worksheets
                        ' UsedRange may start past A1, so the bounds come from its first row and
                        ' column. For example, a used range of B3:D5 gives rows 3 to 5 and columns
                        ' 2 to 4.
                        For i As Integer = WS.usedrange.Row To WS.usedrange.Row + WS.usedrange.Rows.Count - 1
                            For j As Integer = WS.usedrange.Column To WS.usedrange.Column + WS.usedrange.columns.count - 1
                                ' This is a whole-cell match, so "abc def" does not match "abc".
                                ' Numbers and dates are compared by their CStr text.
                                If CStr(WS.Cells(i, j).value) = FoundCell Then
                                    DataGridView1.Rows.Add()
                                    ' After the Add, Rows.Count serves as a 1-based running number
                                    ' for the hit.
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = DataGridView1.Rows.Count
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = fileNames(w).ToString
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = WS.name
                                    ' Records the cell location as text, for example "R3 C2".
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = "R" & i & " C" & j
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = FoundCell
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = ""
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = FileFullPath(w).ToString
                                End If
                            Next
                        Next
                    Next
                    ' Closing with False discards any changes without a prompt.
                    WB.Close(False)
                    WB = Nothing
                Next
                Globals.ThisAddIn.Application.ScreenUpdating = True

                EndProgressBar()
            Catch ex As Exception
                If WB IsNot Nothing Then WB.Close(False)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
            End Try
            EndProgressBar()
            Label_Status.Text = DataGridView1.Rows.Count & " Records Found"
            TLP_Main.RowStyles(3).Height = 120
            Lbl_FoundResult.Visible = True
            ' Find leaves column 5 empty, so the ReplaceValue column is hidden.
            DataGridView1.Columns("ReplaceValue").Visible = False
            Me.Width = 703
            Me.Height = 460
        End If
    End Sub

    ''' <summary>
    ''' Runs the same scan as Btn_FindAll_Click, but writes the replacement into each matching cell
    ''' and saves every opened workbook.
    ''' </summary>
    Private Sub Btn_ReplaceAll_Click(sender As System.Object, e As System.EventArgs) Handles Btn_ReplaceAll.Click
        ErrorProvider1.Clear()
        DataGridView1.Rows.Clear()

        Dim colcount As Integer = DataGridView1.ColumnCount
        Dim fileNames As New ArrayList
        Dim FileFullPath As New ArrayList
        Dim FoundCell, ReplaceValue_ As String

        If System.IO.Directory.Exists(FolderFilePath) Then
        Else
            ErrorProvider1.SetError(TextBrowseFile, "Directory Was Not Found")
            Exit Sub
        End If

        If FolderFilePath = Nothing Or Len(Trim(FolderFilePath)) = 0 Then
            ErrorProvider1.SetError(TextBrowseFile, "Check the file path")
        ElseIf TextFind.Text = Nothing Or Len(Trim(TextFind.Text)) = 0 Then
            ErrorProvider1.SetError(TextFind, "Check the value to find")
        ElseIf TextReplace.Text = Nothing Or Len(Trim(TextReplace.Text)) = 0 Then
            ErrorProvider1.SetError(TextReplace, "Check the value to Replace")
        Else

            Globals.ThisAddIn.Application.ScreenUpdating = False
            FoundCell = TextFind.Text
            ReplaceValue_ = TextReplace.Text

            Dim FileInfos As New DirectoryInfo(TextBrowseFile.Text)
            Dim Files As FileInfo() = FileInfos.GetFiles("*.xls")

            For Each File As FileInfo In Files
                fileNames.Add(File.Name)
                FileFullPath.Add(File.FullName)
            Next

            STartProgressBar()

            Dim WB As Workbook = Nothing
            Try

                For w = 0 To fileNames.Count - 1
                    WB = Globals.ThisAddIn.Application.Workbooks.Open(FileFullPath(w).ToString)
                    For Each WS In WB.Worksheets
                        For i As Integer = WS.usedrange.Row To WS.usedrange.Row + WS.usedrange.Rows.Count - 1
                            For j As Integer = WS.usedrange.Column To WS.usedrange.Column + WS.usedrange.columns.count - 1
                                If CStr(WS.Cells(i, j).value) = FoundCell Then
                                    ' Writes the text into the cell, replacing whatever value or
                                    ' type it held.
                                    WS.cells(i, j).value = ReplaceValue_
                                    DataGridView1.Rows.Add()
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = DataGridView1.Rows.Count
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = fileNames(w).ToString
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = WS.name
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = "R" & i & " C" & j
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = FoundCell
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = ReplaceValue_
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = FileFullPath(w).ToString
                                End If
                            Next
                        Next
                    Next
                    ' Every workbook is saved, including those with no matches.
                    WB.Save()
                    WB.Close()
                    WB = Nothing
                Next
                Globals.ThisAddIn.Application.ScreenUpdating = True

                EndProgressBar()
            Catch ex As Exception
                ' An error ends the run; workbooks already saved stay changed, and the later files
                ' are left untouched.
                If WB IsNot Nothing Then WB.Close(False)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show("Some files were not processed: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                EndProgressBar()
            End Try
            EndProgressBar()
            Label_Status.Text = DataGridView1.Rows.Count & " Records Found"
            DataGridView1.Columns("ReplaceValue").Visible = True
            TLP_Main.RowStyles(3).Height = 120
            ' After a replace, the found-result label stays hidden and only the status count is
            ' shown.
            Lbl_FoundResult.Visible = False
            Me.Width = 703
            Me.Height = 460
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' The BI flag is checked before the TS flag; the default help file uses a different topic
        ' file name.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "GlobalFindReplace.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "GlobalFindReplace.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Global_Find_Replace.html")
        End If

    End Sub

End Class
