' Searches the .xls workbooks in a chosen folder for cells whose whole value equals the find text,
' using the host Excel application, and lists each hit in the grid with file, sheet, cell position
' and path. Replace All also overwrites those cells and saves each workbook. Browse sets
' FolderFilePath, which both handlers check before scanning, and the two handlers share the grid,
' progress bar and status label. Each handler opens one workbook at a time, scans every cell of
' each sheet's used range, then closes it before opening the next, with screen updating off during
' the scan.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Public Class Frm_Global_Find_Replace_1
    ''' <summary>
    ''' Only Browse assigns this, and the handlers validate it, but the file listing reads
    ''' TextBrowseFile.Text directly.
    ''' </summary>
    Public FolderFilePath As String
    Private Sub Frm_Global_Find_Replace_1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Global Find and Replace"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Global Find and Replace"
        Else
            QuickTip = "Global Find and Replace"
        End If

        DataGridView1.DataSource = Nothing
    End Sub

    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click
        ' If the dialog is cancelled, SelectedPath keeps its previous value, which starts out
        ' empty; the Directory.Exists checks in the handlers then reject it.
        FolderBrowserDialog1.ShowDialog()
        TextBrowseFile.Text = FolderBrowserDialog1.SelectedPath
        FolderFilePath = TextBrowseFile.Text
    End Sub

    Private Sub Btn_FindAll_Click(sender As Object, e As EventArgs) Handles Btn_FindAll.Click
        ErrorProvider1.Clear()
        Dim ColumnCount As Integer
        ColumnCount = DataGridView1.ColumnCount
        Dim Name As New ArrayList
        Dim FullName As New ArrayList
        ' Directory.Exists returns False for Nothing or an empty string, so a missing path is
        ' already caught here before the blank check below.
        If Directory.Exists(FolderFilePath) Then

        Else
            ErrorProvider1.SetError(TextBrowseFile, "Directory Was Not Found")
            Exit Sub
        End If

        If FolderFilePath = Nothing Or Len(Trim(FolderFilePath)) = 0 Then
            ErrorProvider1.SetError(TextBrowseFile, "Check the file path")
            Exit Sub
        End If

        If TextFind.Text = Nothing Or Len(Trim(TextFind.Text)) = 0 Then
            ErrorProvider1.SetError(TextFind, "Check the value to find")
            Exit Sub
        End If

        Dim FindText As String

        FindText = TextFind.Text

        ' Screen updating is restored both after the loop and in the Catch.
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim ff As New IO.DirectoryInfo(TextBrowseFile.Text)
        ' On Windows a three-character extension pattern also matches longer extensions that begin
        ' with it, so .xlsx and .xlsm files are included too.
        Dim xlsFiles() As IO.FileInfo = ff.GetFiles("*.xls")
        Dim file As IO.FileInfo
        For Each file In xlsFiles
            Name.Add(file.Name)
            FullName.Add(file.FullName)
        Next file
        STartProgressBar()
        Dim _WorkBook As Excel.Workbook = Nothing
        Try


            Dim Increment As Integer

            For Increment = 0 To Name.Count - 1
                _WorkBook = Globals.ThisAddIn.Application.Workbooks.Open(FullName(Increment).ToString)
                For Each ws As Object In _WorkBook.Worksheets
                    ' The used range need not start at A1. For a used range of B3:D7, Row is 3 and
                    ' Rows.Count is 5, so ri runs from 3 to 7 and ci from 2 to 4, which are
                    ' absolute sheet coordinates.
                    For ri As Integer = ws.usedrange.Row To ws.usedrange.Row + ws.usedrange.Rows.Count - 1
                        For ci As Integer = ws.usedrange.Column To ws.usedrange.Column + ws.usedrange.columns.count - 1
                            ' Option Compare Text makes this match case-insensitive, and it
                            ' compares the whole cell, not a substring. An empty cell gives "",
                            ' which never equals the non-blank find text. A number 42 matches "42"
                            ' through CStr.
                            If CStr(ws.Cells(ri, ci).value) = FindText Then
                                DataGridView1.Rows.Add()
                                ' The row just added is at Count - 1, and column 0 gets its
                                ' 1-based number: the third hit is numbered 3. This handler does
                                ' not clear the grid first, so numbering continues after any rows
                                ' already there.
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = DataGridView1.Rows.Count
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = Name(Increment).ToString
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = ws.name
                                ' Gives the position as, for example, "R5 C3" from the absolute
                                ' loop indexes.
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = "R" & ri & " C" & ci
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = FindText
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = ""
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = FullName(Increment).ToString
                            End If
                        Next
                    Next
                Next
                ' Find All changes no cells, so each workbook is closed unsaved before the next
                ' one opens.
                _WorkBook.Close(False)
                ' Clearing the reference stops the Catch from closing a workbook that is already
                ' closed.
                _WorkBook = Nothing
            Next

            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndProgressBar()
        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndProgressBar()
            If _WorkBook IsNot Nothing Then _WorkBook.Close(False)
        End Try
        EndProgressBar()

        Label_Status.Text = DataGridView1.Rows.Count & " Records Found"
        ' Find All leaves column 5 blank, so the ReplaceValue column is hidden; Replace All shows
        ' it again.
        DataGridView1.Columns.Item("ReplaceValue").Visible = False
    End Sub

    Private Sub Btn_ReplaceAll_Click(sender As Object, e As EventArgs) Handles Btn_ReplaceAll.Click
        ErrorProvider1.Clear()
        ' Unlike Find All, Replace All starts from an empty grid, so its count covers only this
        ' run.
        DataGridView1.Rows.Clear()
        Dim ColumnCount As Integer
        ColumnCount = DataGridView1.ColumnCount
        Dim Name As New ArrayList
        Dim FullName As New ArrayList
        If Directory.Exists(FolderFilePath) Then

        Else
            ErrorProvider1.SetError(TextBrowseFile, "Directory Was Not Found")
            Exit Sub
        End If

        If FolderFilePath = Nothing Or Len(Trim(FolderFilePath)) = 0 Then
            ErrorProvider1.SetError(TextBrowseFile, "Check the file path")
            Exit Sub
        End If

        If TextFind.Text = Nothing Or Len(Trim(TextFind.Text)) = 0 Then
            ErrorProvider1.SetError(TextFind, "Check the value to find")
            Exit Sub
        End If
        ' A blank replacement is rejected, so this cannot be used to empty matching cells.
        If TextReplace.Text = Nothing Or Len(Trim(TextReplace.Text)) = 0 Then
            ErrorProvider1.SetError(TextReplace, "Check the value to Replace")
            Exit Sub
        End If

        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim FindText As String
        Dim ReplaceText As String
        FindText = TextFind.Text
        ReplaceText = TextReplace.Text

        Dim ff As New IO.DirectoryInfo(TextBrowseFile.Text)
        Dim xlsFiles() As IO.FileInfo = ff.GetFiles("*.xls")
        Dim file As IO.FileInfo
        For Each file In xlsFiles
            Name.Add(file.Name)
            FullName.Add(file.FullName)
        Next file
        STartProgressBar()
        Dim _WorkBook As Excel.Workbook = Nothing
        Try
            Dim Increment As Integer

            For Increment = 0 To Name.Count - 1
                _WorkBook = Globals.ThisAddIn.Application.Workbooks.Open(FullName(Increment).ToString)
                For Each ws As Object In _WorkBook.Worksheets
                    For ri As Integer = ws.usedrange.Row To ws.usedrange.Row + ws.usedrange.Rows.Count - 1
                        For ci As Integer = ws.usedrange.Column To ws.usedrange.Column + ws.usedrange.columns.count - 1
                            If CStr(ws.Cells(ri, ci).value) = FindText Then
                                ' The cell is overwritten before the hit is recorded, so each
                                ' listed row is a change already made in the open workbook.
                                ws.cells(ri, ci).value = ReplaceText
                                DataGridView1.Rows.Add()
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = DataGridView1.Rows.Count
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = Name(Increment).ToString
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = ws.name
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = "R" & ri & " C" & ci
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = FindText
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = ReplaceText
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = FullName(Increment).ToString
                            End If
                        Next
                    Next
                Next
                ' Every workbook is saved, whether or not any cell in it matched.
                _WorkBook.Save()
                _WorkBook.Close()
                _WorkBook = Nothing
            Next

            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndProgressBar()
        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndProgressBar()
            ' Workbooks finished before the failure are already saved, and the current one is
            ' closed below without saving, so its partial replacements are discarded.
            MessageBox.Show("Replace All did not finish; some files were not replaced or saved." & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If _WorkBook IsNot Nothing Then _WorkBook.Close(False)
        End Try
        EndProgressBar()

        Label_Status.Text = DataGridView1.Rows.Count & " Records Found"
        DataGridView1.Columns.Item("ReplaceValue").Visible = True

    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The same flags pick both the help file and the topic name inside it.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Global_Find_Replace.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "GlobalFindReplace.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "GlobalFindAndReplace.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using TipForm As New Frm_TipOftheDay
            TipForm.ShowDialog()
        End Using
    End Sub
End Class
