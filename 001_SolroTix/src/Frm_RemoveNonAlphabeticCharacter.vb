' Strips characters from worksheet cells in the active Excel workbook, working either on columns
' picked by their row-1 header or on the current cell selection. The load handler fills the field
' checklist and the range boxes, and the radio handlers switch which input group is shown. The OK
' handler checks the input, saves an undo copy of the workbook, then Selects each target block in
' Excel and calls RemoveNonAlphabeticCharacter. That method reads the live Excel selection rather
' than taking parameters, so each Select must come right before its call.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_RemoveNonAlphabeticCharacter
    Private Sub Frm_RemoveNonAlphabeticCharacter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Remove Non-Alphabetic Characters"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Remove Non-Alphabetic Characters"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Remove Non-Alphabetic Characters"
        Else
            QuickTip = "Remove Non-Alphabetic Characters"
        End If
        Try
            Stylize(Me)

            ' The guard counts gCFAllFields, but the checklist is filled from gCFOrderFields, in
            ' that list's order.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            Chk_SelectFlds.Items.Clear()
            For i = 0 To gCFOrderFields.Count - 1 Step 1
                Chk_SelectFlds.Items.Add(gCFOrderFields.Item(i))
            Next

        Catch ex As Exception

        End Try

        Try
            Dim SEL As String
            ' Address comes back absolute, so "$B$2:$D$9" becomes "B2:D9" and is split into B2 and
            ' D9. A single-cell selection has no colon, so index 1 throws and is swallowed,
            ' leaving only the starting box filled.
            SEL = Globals.ThisAddIn.Application.Selection.Address()
            SEL = SEL.Replace("$", "")
            Txt_StartingRange.Text = SEL.Split(":")(0)
            Txt_EndingRange.Text = SEL.Split(":")(1)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This handler and the next mirror each other, and Grp_DisplaysIn is enabled only in field
    ''' mode.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If (Rb_SelectedFields.Checked = True) Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        Else
            Grp_SelectFlds.Visible = False
            Grp_SelectedRange.Visible = True
            Grp_DisplaysIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If (Rb_SelectedRange.Checked = True) Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
            Grp_DisplaysIn.Enabled = False
        Else
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If (Chk_SelectAll.Checked = True) Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen redraw stay off during the bulk cell writes and are turned back on at
        ' the end of this handler.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            If (Rb_SelectedFields.Checked = True) Then
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' In range mode the boxes are only checked for being non-blank; the work itself runs
            ' on Excel's current selection.
            If (Rb_SelectedRange.Checked = True) Then
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' Both are reset before each run, so a failed save below leaves at most what was
            ' assigned before the exception.
            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                Dim UndoPath As String = Nothing
                UndoPath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application().ActiveWorkbook.Name
                ' The name is split at its last dot, so "Book.xlsx" becomes "Book_undo.xlsx".
                Dim FileN() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application().ActiveWorkbook.Name.ToString(), "\.(?=[^.]*$)")
                FileN(0) = FileN(0) & "_undo"
                ' Any earlier undo copy is removed first so that SaveCopyAs writes a fresh one. A
                ' workbook name without a dot gives a one-element array, so FileN(1) throws, the
                ' error is swallowed, and no undo copy is made.
                System.IO.File.Delete(UndoPath & "\" & FileN(0) & "." & FileN(1))
                UndoFileLocation = UndoPath & "\" & FileN(0) & "." & FileN(1) & ""
                ' SaveCopyAs writes a copy without changing the open workbook's own path or name.
                Globals.ThisAddIn.Application().ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            Catch ex As Exception

            End Try

            STartProgressBar()
            If (Rb_SelectedFields.Checked = True) Then
                Dim rowC, columnC As Integer
                ' rowC is the last row used in the column ranges built below, so 100 used rows
                ' gives data rows 2 to 100.
                rowC = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                columnC = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                For col = 0 To Chk_SelectFlds.CheckedItems.Count - 1 Step 1
                    ' This is read on each pass because inserting or pasting a duplicate column
                    ' widens the used range.
                    Dim eCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim SelectedFieldValue As String = Nothing
                    Dim FLDColLetter As String = Nothing
                    SelectedFieldValue = Chk_SelectFlds.CheckedItems.Item(col).ToString
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    ' The search is case-insensitive and whole-cell only, and the found header
                    ' cell becomes the selection. If no header matches, Find returns Nothing, the
                    ' Select throws, and the outer Catch reports it, so the remaining fields are
                    ' skipped.
                    Globals.ThisAddIn.Application.Selection.Find(What:=SelectedFieldValue & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt _
                        :=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection _
                        :=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                    FLDColLetter = Globals.ThisAddIn.Application.Selection.Address.ToString()  ' return col letter
                    ' The header address such as "$C$1" goes through REMOVEALPHA, and the result
                    ' is used as the column part of the range strings below.
                    FLDColLetter = REMOVEALPHA(FLDColLetter)

                    If Rb_ExistingColumn.Checked = True Then
                        ' In existing-column mode, data rows 2 to rowC of the matched column are
                        ' overwritten in place.
                        Globals.ThisAddIn.Application.Range(FLDColLetter & "2:" & FLDColLetter & "" & rowC & "" & "").Select()
                    ElseIf Rb_NewColumn.Checked = True Then
                        If Rb_NextToSelectedColumn.Checked = True Then
                            Dim Flder As Integer
                            ' Flder ends as one past the column of the header found above.
                            ' For example, a match in column 3 gives 4.
                            For j As Integer = 1 To eCol Step 1
                                If j = Globals.ThisAddIn.Application.Selection.Column Then
                                    Flder = j + 1
                                End If
                            Next
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & FLDColLetter & ":" & FLDColLetter & "" & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' Inserting the copied column pushes the column already there one
                            ' place right, so both hold the same data. For a header in C, column D
                            ' (Flder 4) gets the header suffix.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim NewCrrReplace As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Flder).value
                            ' The "_Dup" suffix gives the duplicate a header distinct from its
                            ' source, so the Find below lands on it.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Flder).value = NewCrrReplace & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=NewCrrReplace & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt _
                                             :=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection _
                                             :=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Dim RL = Globals.ThisAddIn.Application.Selection.Address
                            RL = REMOVEALPHA(RL)
                            Globals.ThisAddIn.Application.Range("" & RL & "2:" & RL & "" & rowC & "").Select()
                        ElseIf Rb_LastAsColumn.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & FLDColLetter & ":" & FLDColLetter & "" & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' The copy goes one past the used width, so with 8 used columns it
                            ' lands in column 9.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, eCol + 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim NewCrrReplace As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, eCol + 1).value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, eCol + 1).value = NewCrrReplace & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=NewCrrReplace & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt _
                                             :=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection _
                                             :=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Dim newc = Globals.ThisAddIn.Application.Selection.Address
                            newc = REMOVEALPHA(newc)
                            Globals.ThisAddIn.Application.Range("" & newc & "2:" & newc & "" & rowC & "").Select()
                        End If
                    End If
                    ' This call works on whichever data block was selected just above.
                    RemoveNonAlphabeticCharacter()
                Next
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf (Rb_SelectedRange.Checked = True) Then
                RemoveNonAlphabeticCharacter()
            End If

        Catch ex As Exception
            ' Any failure is shown to the user, and the cleanup below still runs.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The form closes before the progress bar ends and the Excel flags are restored.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Walks the selection by relative row and column and writes back each value passed through
    ''' REMOVEALPHA. The leading apostrophe makes Excel store the result as text.
    ''' </summary>
    Private Sub RemoveNonAlphabeticCharacter()
        Try
            Dim rowC, columnC, row As Integer
            rowC = Globals.ThisAddIn.Application.Selection.Rows.Count
            columnC = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim r, c As Integer
            Dim ColNum As Long = Globals.ThisAddIn.Application.ActiveCell.Column
            ' A selection of 1048576 rows is a whole-column selection on the current Excel grid,
            ' so it is cut down to the used range's last row, which is far smaller.
            If rowC = 1048576 Then
                ' For example, a used range starting at row 3 with 10 rows gives a last row of 12.
                rowC = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            row = Globals.ThisAddIn.Application.ActiveCell.Row
            For r = 1 To rowC Step 1
                For c = 1 To columnC Step 1
                    ' When the active cell is in row 1, that row is taken as a header and skipped
                    ' by bumping r. With A1:B3 selected and A1 active, the cells written are A2,
                    ' B2, A3 and B3. A one-row selection exits at once and writes nothing.
                    If r = 1 And row = 1 Then
                        r = r + 1
                        If r > rowC Then Exit For
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            ' A failing cell is skipped so that the rest of the selection is still
                            ' processed.
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = "'" & REMOVEALPHA(Globals.ThisAddIn.Application.Selection.Cells(r, c).value)
                            Catch ex As Exception

                            End Try
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = "'" & REMOVEALPHA(Globals.ThisAddIn.Application.Selection.Cells(r, c).value)
                            Catch ex As Exception

                            End Try
                        End With
                    End If
                Next
            Next
        Catch ex As Exception
            ' Any other failure ends the progress display through EndPrb.
            EndPrb()
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Cancel restores the Excel flags that the OK handler turns off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' Each product state flag picks its own help file, and all of them open the same topic
        ' anchor.
        If eCAAT_BI_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html" & "#IDH_RemoveSNAC")
        ElseIf eCAAT_Pro_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Remove.html" & "#IDH_RemoveSNAC")
        ElseIf eCAAT_TS_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html" & "#IDH_RemoveSNAC")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html" & "#IDH_RemoveSNAC")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip dialog is modal, and Using disposes it once it closes.
        Using ssss As New Frm_TipOftheDay
            ssss.ShowDialog()
        End Using
    End Sub

    Private Sub Rb_ExistingColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        ' Neither handler disables its group when unchecked. Each relies on the other radio
        ' button's event to set Grp_AddIn, which is enabled only for new-column output.
        If (Rb_ExistingColumn.Checked = True) Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_NewColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewColumn.CheckedChanged
        If (Rb_NewColumn.Checked = True) Then
            Grp_AddIn.Enabled = True
        End If
    End Sub
End Class
