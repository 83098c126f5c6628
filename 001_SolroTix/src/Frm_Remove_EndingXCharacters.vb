' Implements an Excel add-in dialog that cuts a user-entered number of characters off the end of
' cell text, either under chosen header fields or over a typed row range in the active cell's
' column. The Load handler fills the field list and copies the current selection's address into
' the range boxes. The OK handler saves an undo copy of the workbook, then either selects each
' chosen field's data rows (in place, in a copy inserted beside the field, or in a copy appended
' after the last column) and calls RemoveEndingXCharacters, or trims the typed row range directly.
' Option Compare Text makes the header comparison in the duplicate search case-insensitive.
Option Compare Text

Imports System.IO

Public Class Frm_Remove_EndingXCharacters
    Private Sub Frm_Remove_EndingXCharacters_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Remove Ending 'X' Characters"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Remove Ending 'X' Characters"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Remove Ending 'X' Characters"
        Else
            QuickTip = "Remove Ending 'X' Characters"
        End If


        Try

            Stylize(Me)
            ' The emptiness check reads gCFAllFields, but the list below is filled from
            ' gCFOrderFields; with no fields the form disposes itself, pumps pending messages and
            ' leaves before any control is touched.
            If (gCFAllFields.Count = 0) Then

                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()

                System.Windows.Forms.Application.DoEvents()

                Exit Sub

            End If
            Chk_SelectFlds.Items.Clear()
            For I As Integer = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(I))
            Next

        Catch ex As Exception
        End Try


        Try
            ' Example: a selection of $B$2:$B$10 becomes B2:B10 and splits into B2 and B10; a
            ' single-cell address has no colon, so index 1 throws and only the starting box is
            ' filled.
            Dim someString As String = Globals.ThisAddIn.Application.Selection.Address
            'GET ACTIVE CELL ROW & COLUMN
            someString = someString.Replace("$", "")
            Me.Txt_StartingRange.Text = someString.Split(":")(0)
            Me.Txt_EndingRange.Text = someString.Split(":")(1)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Field mode shows the field list and enables the output-placement group; range mode hides the
    ''' list and disables that group, because range mode always edits the cells in place.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If Me.Rb_SelectedFields.Checked = True Then
            Me.Grp_SelectFlds.Visible = True
            Me.Grp_SelectedRange.Visible = False
            Me.Grp_DisplaysIn.Enabled = True
        Else
            Me.Grp_SelectFlds.Visible = False
            Me.Grp_SelectedRange.Visible = True
            Me.Grp_DisplaysIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Me.Rb_SelectedRange.Checked = True Then
            Me.Grp_SelectedRange.Visible = True
            Me.Grp_SelectFlds.Visible = False
            Me.Grp_DisplaysIn.Enabled = False
        Else
            Me.Grp_SelectFlds.Visible = True
            Me.Grp_SelectedRange.Visible = False
            Me.Grp_DisplaysIn.Enabled = True
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_OK.Click

        ' Alerts and redraw are turned off for the bulk edits; the lines after the outer Try turn
        ' them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            ' VB compares Nothing as an empty string, so blank or whitespace-only input is
            ' rejected here.
            If Trim(Txt_CharToDelete.Text) = Nothing Then
                MessageBox.Show("Please enter value to delete 'X' characters", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Me.Rb_SelectedFields.Checked = True Then
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            If Me.Rb_SelectedRange.Checked = True Then
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' Cleared first so a path from an earlier run does not linger when the undo copy below
            ' cannot be made.
            UndoFileLocation = Nothing
            UndoFileName = Nothing

            'SAVE A COPY OF UNDO FILE
            Try
                Dim strDirectory As String = Nothing
                strDirectory = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' The regex splits only at the last dot, so Data.v2.xlsx gives Data.v2 and xlsx,
                ' and the copy is named Data.v2_undo.xlsx; a name with no dot makes sFiles(1)
                ' throw, and the inner Catch skips the undo copy.
                Dim sFiles() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                sFiles(0) = sFiles(0) & "_undo"
                ' Any earlier undo copy of the same name is deleted first, so SaveCopyAs writes a
                ' fresh snapshot while the open workbook keeps its own name and path.
                File.Delete(strDirectory & "\" & sFiles(0) & "." & sFiles(1))
                UndoFileLocation = strDirectory & "\" & sFiles(0) & "." & sFiles(1) & ""
                CType(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveCopyAs(UndoFileLocation)

            Catch ex As Exception

            End Try


            STartProgressBar()
            If Rb_SelectedFields.Checked = True Then

                Dim rowCount As Integer = 0
                Dim colCount As Integer = 0

                'Get used range row count	
                rowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                'Get used range column count	
                colCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                'code for loop
                For index As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1


                    'Get used range column count	
                    Dim LastColumns As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count


                    Dim str As String = Nothing
                    Dim SelectedRange As String = Nothing
                    str = Chk_SelectFlds.CheckedItems(index).ToString


                    ' Find searches row 1 for an exact, case-insensitive header match; if no
                    ' header matches, Find returns Nothing, the Select call throws, and the outer
                    ' Catch ends the run, so the remaining checked fields are skipped.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    'SEARCH
                    Globals.ThisAddIn.Application.Selection.Find(What:=str & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, _
                              LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext _
                              , MatchCase:=False, SearchFormat:=False).Select()

                    SelectedRange = Globals.ThisAddIn.Application.Selection.Address
                    ' REMOVEALPHA's result is used below as the column part of an address, joined
                    ' to row numbers such as 2 and rowCount.
                    SelectedRange = REMOVEALPHA(SelectedRange)

                    If (Rb_ExistingColumn.Checked = True) Then
                        ' The selection must be set before RemoveEndingXCharacters runs, since
                        ' that method reads the active cell's column and the selection's row
                        ' count; here it is rows 2 to rowCount of the field itself.
                        Globals.ThisAddIn.Application.Range(SelectedRange & "2:" & SelectedRange & rowCount & "").Select()

                    ElseIf (Rb_NewColumn.Checked = True) Then
                        If (Rb_NextToSelectedColumn.Checked = True) Then
                            'SEARCH NEW COLUMN FOR DUPLICATE	
                            Dim ColumnNumber As Integer = CInt(LastColumns)
                            Dim ColSearchRange As String = Nothing
                            Dim DupColumnNumber As Integer
                            Dim j As Integer
                            ' DupColumnNumber ends one right of the last header equal to str; if
                            ' none matches it stays 0, Cells(1, 0) throws, and the outer Catch
                            ' stops processing.
                            For j = 1 To ColumnNumber
                                ColSearchRange = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                                If ColSearchRange = str Then
                                    DupColumnNumber = j + 1
                                End If
                            Next


                            Globals.ThisAddIn.Application.ActiveSheet.Columns(SelectedRange & ":" & SelectedRange & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' Inserting the copied column at the field shifts the original one
                            ' place right, so both columns match and the header at DupColumnNumber
                            ' gets the _Dup suffix.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim NewColSearchRange As String = Nothing
                            NewColSearchRange = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, DupColumnNumber).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, DupColumnNumber).Value = NewColSearchRange & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            'SEARCH
                            Globals.ThisAddIn.Application.Selection.Find(What:=NewColSearchRange & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, _
                                      LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, _
                                      MatchCase:=False, SearchFormat:=False).Select()


                            Dim NewSelectedRange = Globals.ThisAddIn.Application.Selection.Address
                            NewSelectedRange = REMOVEALPHA(NewSelectedRange)
                            ' The address string built here covers rows 2 to rowCount of the _Dup
                            ' column, and that block is what the trimming loop then edits.
                            Globals.ThisAddIn.Application("" & NewSelectedRange & "2:" & NewSelectedRange & "" & rowCount & "").Select()
                        ElseIf (Rb_LastAsColumn.Checked = True) Then

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(SelectedRange & ":" & SelectedRange & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' The copy is pasted into the first column after the used range, so
                            ' the original field stays untouched and only the copy is trimmed.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColumns + 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim LastColSearchValue As String = CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (LastColumns + 1)).Value)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (LastColumns + 1)).Value = LastColSearchValue & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            'SEARCH
                            Globals.ThisAddIn.Application.Selection.Find(What:=LastColSearchValue & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, _
                                      LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, _
                                      MatchCase:=False, SearchFormat:=False).Select()

                            Dim ColNum = Globals.ThisAddIn.Application.Selection.Address
                            ColNum = REMOVEALPHA(ColNum)
                            Globals.ThisAddIn.Application("" & ColNum & "2:" & ColNum & "" & rowCount & "").Select()

                        End If
                    End If

                    ' Each field is trimmed right after its target block is selected, before the
                    ' next field changes the selection.
                    RemoveEndingXCharacters()

                Next
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()

            ElseIf Rb_SelectedRange.Checked = True Then

                Dim lRow As Long
                Dim lColumn As Long

                ' Only the active cell's column is processed in range mode; the row bounds come
                ' from the two range boxes.
                lColumn = Globals.ThisAddIn.Application.ActiveCell.Column
                lRow = Globals.ThisAddIn.Application.Selection.Rows.Count

                Dim strCharacters As Integer = 0
                strCharacters = CInt(Txt_CharToDelete.Text)

                Dim strStartingRange As String = Trim(Txt_StartingRange.Text)
                Dim strEndingRange As String = Trim(Txt_EndingRange.Text)

                strStartingRange = REMOVENUMERIC(strStartingRange)
                strEndingRange = REMOVENUMERIC(strEndingRange)

                ' CLng must be able to read REMOVENUMERIC's result as a number, otherwise the
                ' outer Catch ends the run with nothing trimmed.
                Dim intStartingrange As Long = CLng(strStartingRange)
                Dim intEndingRange As Long = CLng(strEndingRange)

                For lRow = intStartingrange To intEndingRange

                    ' The per-cell Try lets one failing cell be skipped while the loop continues
                    ' with the next row.
                    Try
                        Dim cellValue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(lRow, lColumn).Value
                        If Not cellValue Is Nothing Then


                            ' Example: ABCDE with 2 to delete gives 3 and is written back as ABC;
                            ' deleting 5 or more leaves 0 or less, so the cell is cleared;
                            ' deleting 0 rewrites the value unchanged.
                            Dim TotalLength As Integer = cellValue.Length - strCharacters
                            If (TotalLength >= 1) Then
                                Dim CountString As String = Strings.Left(cellValue, cellValue.Length - strCharacters)


                                Globals.ThisAddIn.Application.ActiveSheet.Cells(lRow, lColumn).value = CountString


                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(lRow, lColumn).value = Nothing


                            End If
                        End If

                    Catch ex As Exception

                    End Try
                Next
            End If



        Catch ex As Exception

        End Try
        ' Runs on both the normal path and after a caught error, so the sheet is always refitted
        ' and left with A1 selected.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Me.Close()

        EndProgressBar()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub


    ''' <summary>
    ''' Trims the block the caller selected, starting at row 2 of the active cell's column; a
    ''' selection of rowCount minus 1 rows makes the loop cover rows 2 to rowCount.
    ''' </summary>
    Private Sub RemoveEndingXCharacters()
        Dim lRow As Long
        Dim lColumn As Long

        lColumn = Globals.ThisAddIn.Application.ActiveCell.Column
        lRow = Globals.ThisAddIn.Application.Selection.Rows.Count

        Dim strCharacters As Integer = 0
        strCharacters = CInt(Txt_CharToDelete.Text)

        For lRow = 2 To lRow + 1

            Try
                ' Assigning Value to a String converts numbers to text, so numeric cells are
                ' trimmed by their digits and written back as text.
                Dim cellValue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(lRow, lColumn).Value
                If Not cellValue Is Nothing Then


                    Dim TotalLength As Integer = cellValue.Length - strCharacters
                    If (TotalLength >= 1) Then
                        Dim CountString As String = Strings.Left(cellValue, cellValue.Length - strCharacters)


                        Globals.ThisAddIn.Application.ActiveSheet.Cells(lRow, lColumn).value = CountString


                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(lRow, lColumn).value = Nothing


                    End If
                End If

            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Turns alerts and screen updating back on in case an earlier OK run left them off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The first true edition flag, checked in the order BI, Pro, TS, picks the help file;
        ' otherwise the default file opens at the same topic.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_RemoveEndX")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Remove.html#IDH_RemoveEndX")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveEndX")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveEndX")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once it is closed.
        Using FrmTipOftheDay As New Frm_TipOftheDay
            FrmTipOftheDay.ShowDialog()
        End Using
    End Sub

    Private Sub Txt_CharToDelete_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_CharToDelete.KeyPress
        ' Only backspace (8) and the digits 0 to 9 (48 to 57) reach the box; every other key is
        ' marked handled and dropped.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The placement options apply only to new-column output, so they are enabled only while the
    ''' new-column option is checked.
    ''' </summary>
    Private Sub Rb_ExistingColumn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        If (Rb_ExistingColumn.Checked = True) Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_NewColumn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_NewColumn.CheckedChanged
        If (Rb_NewColumn.Checked = True) Then
            Grp_AddIn.Enabled = True
        End If
    End Sub

End Class
