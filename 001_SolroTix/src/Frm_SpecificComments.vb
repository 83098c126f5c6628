' Searches a copy of a worksheet for a list of words the user builds, and highlights the matches.
' Words are collected in lst_AddWords, and the radio buttons choose between the whole used area
' and a row/column range typed as numbers. btn_Ok_Click checks the range, copies the sheet named
' by GlobalVariable1.tabname next to itself, then renames and saves the copy. It then makes two
' passes over the copy: cells whose value contains a word get ColorIndex 28, then cells whose
' comment text contains a word get ColorIndex 7. The workbook is saved again and the form closes.
Option Compare Text
Imports System.Security.Permissions
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Public Class Frm_SpecificComments
    Private Sub btn_AddWord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AddWord.Click
        ErrorProvider1.Clear()
        ' Under VB string comparison rules Nothing equals the empty string, so an empty box takes
        ' this branch. Whitespace-only text is still accepted.
        If tb_AddWord.Text = Nothing Then
            ErrorProvider1.SetError(tb_AddWord, "Provide a word to search")
            Exit Sub
        End If
        ' Duplicates are not filtered, so the same word can appear twice and is just tested twice
        ' per cell.
        lst_AddWords.Items.Add(tb_AddWord.Text.ToString)
        tb_AddWord.Text = Nothing
    End Sub

    Private Sub Frm_SpecificComments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All three branches store the same QuickTip value, so the mode flags do not change what
        ' this form sets.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "Comments"
        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            GlobalVariable1.QuickTip = "Comments"
        Else
            GlobalVariable1.QuickTip = "Comments"
        End If


        ' Setting Checked in code raises CheckedChanged, not Click, so rbtn_Range_Click does not
        ' run here and the range boxes keep their existing Enabled state.
        rbtn_EntireSheet.Checked = True
    End Sub

    ''' <summary>
    ''' This one handler serves both radio buttons. The four range boxes can be typed into only
    ''' while the range option is chosen.
    ''' </summary>
    Private Sub rbtn_Range_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn_EntireSheet.Click, rbtn_Range.Click
        If rbtn_EntireSheet.Checked = True Then
            tb_SRow.Enabled = False
            tb_ERow.Enabled = False
            tb_SColumn.Enabled = False
            tb_EColumn.Enabled = False

        ElseIf rbtn_Range.Checked = True Then
            tb_SRow.Enabled = True
            tb_ERow.Enabled = True
            tb_SColumn.Enabled = True
            tb_EColumn.Enabled = True
        End If

    End Sub

    Private Sub tb_AddWord_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb_AddWord.KeyPress
        ' Letters, digits, whitespace and control keys such as Backspace get through, and
        ' punctuation is dropped. A word like "a-b" therefore cannot be typed.
        If Not (Char.IsLetter(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) Or Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tb_SRow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb_SRow.KeyPress, tb_ERow.KeyPress, tb_SColumn.KeyPress, tb_EColumn.KeyPress
        ' Only digits and control keys get through, so the range boxes reach btn_Ok_Click as
        ' unsigned whole numbers.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub btn_RemoveSelWord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RemoveSelWord.Click
        Try
            ' With nothing selected, SelectedIndex is -1. It passes through the String as "-1" and
            ' is converted back for RemoveAt, which throws, and the empty Catch makes the click do
            ' nothing.
            Dim item As String = lst_AddWords.SelectedIndex
            lst_AddWords.Items.RemoveAt(item)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_RemoveAllWord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RemoveAllWord.Click
        lst_AddWords.Items.Clear()
    End Sub

    Private Sub btn_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Ok.Click
        ErrorProvider1.Clear()
        ' This is called before tabname is read below.
        GlobalVariable1.EmptyGlobalVariables()

        If rbtn_Range.Checked = True Then
            ' The four checks run in a fixed order, and the first failure puts the message on its
            ' control and stops. Equal start and end values pass, so a single row or column is
            ' allowed.
            If tb_SRow.Text = "" Or tb_ERow.Text = "" Or tb_SColumn.Text = "" Or tb_EColumn.Text = "" Then
                ErrorProvider1.SetError(rbtn_Range, "Provide start and end rows and columns")
                Exit Sub
            End If
            If CInt(tb_SRow.Text) > CInt(tb_ERow.Text) Then
                ErrorProvider1.SetError(tb_SRow, "Start row should be less than end row")
                Exit Sub
            End If
            If CInt(tb_SColumn.Text) > CInt(tb_EColumn.Text) Then
                ErrorProvider1.SetError(tb_SColumn, "Start column should be less than end column")
                Exit Sub
            End If
            ' 16384 columns and 1048576 rows are the Excel worksheet limits. For example, an end
            ' column of 20000 is rejected here before any sheet is touched.
            If CInt(tb_SColumn.Text) > 16384 Then
                ErrorProvider1.SetError(tb_SColumn, "Maximum columns cannot exceed 16384")
                Exit Sub
            End If
            If CInt(tb_EColumn.Text) > 16384 Then
                ErrorProvider1.SetError(tb_EColumn, "Maximum columns cannot exceed 16384")
                Exit Sub
            End If
            If CInt(tb_SRow.Text) > 1048576 Then
                ErrorProvider1.SetError(tb_SRow, "Maximum rows cannot exceed 1048576")
                Exit Sub
            End If
            If CInt(tb_ERow.Text) > 1048576 Then
                ErrorProvider1.SetError(tb_ERow, "Maximum rows cannot exceed 1048576")
                Exit Sub
            End If
        End If
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim sheetname As String = GlobalVariable1.tabname
            ' TrimEnd drops every trailing "$", so "Sales$" becomes "Sales", and that name is used
            ' to find the sheet.
            sheetname = sheetname.TrimEnd("$")
            ' Copying with after: places the copy right after the source and makes it the active
            ' sheet. The rename and both search passes below rely on that, since they work only
            ' through ActiveSheet.
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname).Copy(after:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname))
            Dim worksheetname As String = "SpecificComments_" & sheetname
            ' Sheet names are limited to 31 characters. "SpecificComments_" takes 17, so a source
            ' name longer than 14 characters is cut. For example, a 20-character name gives 37
            ' characters, and Remove(31) keeps the first 31.
            If Len(worksheetname) >= 32 Then
                worksheetname = worksheetname.Remove(31)
            End If
            Globals.ThisAddIn.Application.ActiveSheet.name = worksheetname
            ' Saving here stores the renamed copy before any highlighting starts.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.ScreenUpdating = True

        Catch ex As Exception
            ' ScreenUpdating is restored before the message, so Excel is not left frozen after a
            ' failure. A failure in the rename still leaves the copy in the workbook.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show("Could not complete the operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        ' Runs once the copy has succeeded, so the sheet repaints while cells are coloured.
        Globals.ThisAddIn.Application.ScreenUpdating = True

        ''To search the entire work sheet
        If rbtn_EntireSheet.Checked = True Then
            ' Column + Count - 1 is the last used column. For a UsedRange of C2:F10 this gives 3 +
            ' 4 - 1 = 6 columns and 2 + 9 - 1 = 10 rows. Because the loops start at 1, empty
            ' leading rows and columns are visited too.
            Dim colNum As Long
            ' The last used column and row come from UsedRange, and the loops index the sheet from cell (1, 1).
            colNum = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
            Dim rowNum As Integer
            rowNum = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

            Try
                For i As Integer = 1 To rowNum
                    For j As Long = 1 To colNum
                        Try
                            ''To search a entire word in any cell,a for loop is used to run for every word added to the list box
                            For k As Integer = 0 To (lst_AddWords.Items.Count - 1)
                                Dim word As String = Nothing
                                word = lst_AddWords.Items(k).ToString()
                                Try
                                    Dim Content As String = Nothing
                                    ' An empty cell has no value, so ToString throws and the Catch
                                    ' below ends the word loop for that cell. Empty cells are
                                    ' skipped this way.
                                    Content = Globals.ThisAddIn.Application.ActiveSheet.cells(i, j).value.ToString()
                                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j) Is DBNull.Value Then
                                        Exit For
                                    End If
                                Catch ex As Exception
                                    Exit For
                                End Try
                                ' Contains is case-sensitive and not covered by Option Compare
                                ' Text, so both sides are lower-cased. Matching is by substring:
                                ' "art" marks a cell holding "Start", and "150" marks a cell
                                ' holding 1500.
                                If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).value.ToString()).Contains(LCase(word)) Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).Interior.ColorIndex = 28 'to highlight the cells that contain the word
                                End If
                            Next
                        Catch ex As Exception
                            MessageBox.Show("Could not complete character operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try

                    Next
                Next

                ''To search for comments
                For i As Integer = 1 To rowNum
                    For j As Long = 1 To colNum
                        Try
                            ''To search a entire word in any comment,a for loop is used to run for every word added to the list box
                            For k As Integer = 0 To (lst_AddWords.Items.Count - 1)
                                Dim word As String = Nothing
                                word = lst_AddWords.Items(k).ToString()
                                Try
                                    Dim Content As String = Nothing
                                    ' A cell with no comment makes this read fail, and the Catch
                                    ' ends the word loop, so only commented cells reach the test
                                    ' below.
                                    Content = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).comment.text
                                Catch ex As Exception
                                    Exit For
                                End Try
                                If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).comment.text).contains(LCase(word)) Then
                                    ' This pass runs after the value pass, so a cell whose value
                                    ' and comment both match ends up with colour 7.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).Interior.ColorIndex = 7 'to highlight the cells whose comment contains the word
                                End If
                            Next
                        Catch ex As Exception
                            ' One failing cell ends the whole click here: the sheet is not saved
                            ' again and the form stays open.
                            MessageBox.Show("Could not complete character operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try

                    Next
                Next
                ' The message appears only if both passes finish. Any error that reaches the outer
                ' Catch is dropped silently, and the save and close after the If still run.
                MessageBox.Show("Results have been highlighted.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception

            End Try

            ''To search a range of cells, entered by the user
        ElseIf rbtn_Range.Checked = True Then
            Try
                Dim RowNum As Integer
                Dim i As Integer
                Dim j As Integer
                Dim startCell As String = Nothing
                Dim endCell As String = Nothing
                Dim strtRow As Integer = 0
                Dim endRow As Integer = 0
                Dim strtCol As Integer = 0
                Dim endCol As Integer = 0
                strtRow = CInt(tb_SRow.Text)
                strtCol = CInt(tb_SColumn.Text)
                endRow = CInt(tb_ERow.Text)
                endCol = CInt(tb_EColumn.Text)
                ' Address returns absolute references, so for rows 3 to 10 and columns 2 to 5 the
                ' Range string is "$B$3:$E$10".
                startCell = Globals.ThisAddIn.Application.ActiveSheet.cells(strtRow, strtCol).address
                endCell = Globals.ThisAddIn.Application.ActiveSheet.cells(endRow, endCol).address
                Dim Range As String = startCell & ":" & endCell
                ' Selecting the range lets the loops below address it through Selection. This
                ' works because the copy is the active sheet.
                Globals.ThisAddIn.Application.ActiveSheet.range(Range).Select()

                'to get the row count
                RowNum = Globals.ThisAddIn.Application.Selection.Rows.Count

                'to get the column count
                Dim ColNum As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count

                ''To search a entire word in any cell,a for loop is used to run for every word added to the list box
                For i = 1 To RowNum
                    For j = 1 To ColNum
                        ' Selection.Cells(i, j) counts from the selection's top-left cell, so (1,
                        ' 1) is the start cell the user entered, not A1.
                        Dim cell = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        Try
                            For k As Integer = 0 To (lst_AddWords.Items.Count - 1)
                                Dim word As String = Nothing
                                word = lst_AddWords.Items(k).ToString()
                                Try
                                    Dim Content As String = Nothing
                                    ' As in the entire-sheet pass, an empty cell makes ToString
                                    ' throw and is skipped for all words.
                                    Content = Globals.ThisAddIn.Application.Selection.cells(i, j).value.ToString()
                                    If Globals.ThisAddIn.Application.Selection.Cells(i, j) Is DBNull.Value Then
                                        Exit For
                                    End If
                                Catch ex As Exception
                                    Exit For
                                End Try
                                ' The words are lower-cased for the same substring test as the
                                ' entire-sheet pass, and matching values get colour 28.
                                If LCase(Globals.ThisAddIn.Application.Selection.Cells(i, j).value.ToString()).Contains(LCase(word)) Then
                                    Globals.ThisAddIn.Application.Selection.Cells(i, j).Interior.ColorIndex = 28 'to highlight the cells that contain the word
                                End If
                            Next
                        Catch ex As Exception
                            MessageBox.Show("Could not complete the operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        cell = Nothing
                    Next
                Next
                For i = 1 To RowNum
                    For j = 1 To ColNum
                        Dim cell = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        Try
                            For k As Integer = 0 To (lst_AddWords.Items.Count - 1)
                                Dim word As String = Nothing
                                word = lst_AddWords.Items(k).ToString()
                                Try
                                    Dim Content As String = Nothing
                                    ' Cells without a comment fail this read and are skipped.
                                    Content = Globals.ThisAddIn.Application.Selection.Cells(i, j).comment.text
                                Catch ex As Exception
                                    Exit For
                                End Try
                                If LCase(Globals.ThisAddIn.Application.Selection.Cells(i, j).comment.text).contains(LCase(word)) Then
                                    ' Colour 7 overrides colour 28 from the earlier pass when a
                                    ' cell's comment also matches.
                                    Globals.ThisAddIn.Application.Selection.Cells(i, j).Interior.ColorIndex = 7 'to highlight the cells whose comment contains the word
                                End If
                            Next
                        Catch ex As Exception
                            MessageBox.Show("Could not complete the operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                        cell = Nothing
                    Next
                Next
                ''To select cell A1 of the worksheet
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                MessageBox.Show("Results have been highlighted.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' Unlike the entire-sheet branch, an error here shows a message and leaves before
                ' the final save, so the form stays open.
                MessageBox.Show("Could not complete the operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        End If
        ' Reached after either branch finishes, including when the entire-sheet outer Catch has
        ' swallowed an error.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ' Closing here happens only after the final save, on either search branch.
        Me.Close()
    End Sub
    '===============================================For Cancel Button =====================================================
    Private Sub btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        ' Cancel closes without touching the workbook.
        Me.Close()
    End Sub

    '===============================================For Help Button click =====================================================
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        ' The BI flag is checked first, so it wins if both flags are set. The TS help file uses a
        ' different topic name from the other two.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "SpecificComments.html")
        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "Comments.html")
        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "SpecificComments.html")
        End If

    End Sub

    '===============================================For QuickTip Button click =====================================================
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip form as soon as its modal dialog closes.
        Using objQuickTip As New Frm_TipOftheDay
            objQuickTip.ShowDialog()
        End Using
    End Sub
End Class
