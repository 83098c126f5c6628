' Collapses each run of consecutive spaces in Excel cells into a single space, working either on
' columns picked by header name or on the current cell selection. Load fills the field checklist
' and seeds the range boxes from the selection, and the radio handlers switch which option groups
' are shown or enabled. Btn_OK_Click checks the input, saves an undo copy of the workbook, and
' then for each checked field selects the target cells: the original column, a copy inserted
' beside it, or a copy after the last used column. RemoveMultipleSpaces always works on whatever
' is selected at that moment, so the Excel selection is the state the two methods share. Alerts
' and screen updating are turned off for the run and turned back on at its end.
Option Compare Text
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel

Public Class Frm_RemoveMultipleSpaces
    Private Sub Frm_RemoveMultipleSpaces_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' QuickTip gets the same text in every branch, so which product flag is set has no effect
        ' on it.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Remove Multiple Spaces"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Remove Multiple Spaces"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Remove Multiple Spaces"
        Else
            QuickTip = "Remove Multiple Spaces"
        End If
        Try
            Call Stylize(Me)
            ' The check is on gCFAllFields, but the list is filled from gCFOrderFields. When
            ' gCFAllFields is empty, the form is disposed and Load returns before the checklist or
            ' the range boxes are filled.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Call Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
            Chk_SelectFlds.Items.Clear()
            Dim i As Integer
            ' The items are added in gCFOrderFields index order. Btn_OK_Click later matches these
            ' strings against the headers in row 1.
            For i = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(i))
            Next
        Catch ex As Exception
        End Try
        Try
            ' A selection address such as "$B$2:$D$10" becomes "B2:D10" and splits into "B2" and
            ' "D10". A single-cell selection "$B$2" has no second part, so index 1 throws: the
            ' start box keeps "B2" and the end box stays unset.
            Dim str As String = Globals.ThisAddIn.Application.Selection.Address
            str = str.Replace("$", "")
            Txt_StartingRange.Text = str.Split(":")(0)
            Txt_EndingRange.Text = str.Split(":")(1)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This handler mirrors Rb_SelectedRange_CheckedChanged. Grp_DisplaysIn is enabled only in
    ''' field mode, because the output-column choice applies only there.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If Rb_SelectedFields.Checked = True Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        Else
            Grp_SelectFlds.Visible = False
            Grp_SelectedRange.Visible = True
            Grp_DisplaysIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedRange.Checked = True Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
            Grp_DisplaysIn.Enabled = False
        Else
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Both Excel flags stay off for the whole operation and are restored after the outer Try,
        ' and also in Btn_Cancel_Click.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            If Rb_SelectedFields.Checked = True Then
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            If Rb_SelectedRange.Checked = True Then
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' Both values are cleared first, so they stay Nothing if building or saving the undo
            ' copy fails.
            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                Dim UndoFloderName As String = Nothing
                UndoFloderName = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' The pattern splits only at the last dot. "Book.v2.xlsx" gives "Book.v2" and
                ' "xlsx", and the copy becomes "Book.v2_undo.xlsx". A name with no dot gives one
                ' element, so index 1 throws and UndoFileLocation stays Nothing.
                Dim FileWithoutExtend As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                FileWithoutExtend(0) = FileWithoutExtend(0) & "_undo"
                ' An older undo copy with the same name is removed before SaveCopyAs writes the
                ' new one. Any failure here, such as a missing folder, is swallowed by the Catch
                ' below.
                System.IO.File.Delete(UndoFloderName & "\" & FileWithoutExtend(0) & "." & FileWithoutExtend(1))
                UndoFileLocation = UndoFloderName & "\" & FileWithoutExtend(0) & "." & FileWithoutExtend(1)
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            Catch ex As Exception
            End Try

            Call STartProgressBar()
            If Rb_SelectedFields.Checked = True Then
                ' Rows is the used-range row count. It serves as the last row in the "X2:X<Rows>"
                ' addresses built below.
                Dim Rows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim Column As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim FLD As Integer
                Dim FLDNUM As Integer
                Dim FieldName As String = Nothing
                Dim X As String = Nothing
                Dim nextcolumn As Integer
                For FLD = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    ' The column count is read again on each pass, because a copy made for an
                    ' earlier field widens the used range. The last-column option therefore always
                    ' lands past the current data.
                    FLDNUM = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    FieldName = Nothing
                    X = Nothing
                    FieldName = Chk_SelectFlds.CheckedItems.Item(FLD).ToString
                    ' Selecting row 1 limits Find to the header row, searching from the active
                    ' cell onward.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    ' Row 1 is searched for a whole-cell, case-insensitive match on the header.
                    ' The found cell is selected, and its address yields X, which is used as a
                    ' column reference below. A header that is absent is reported and skipped.
                    Dim FoundCell As Object = Globals.ThisAddIn.Application.Selection.Find(What:=FieldName & "", After:=Globals.ThisAddIn.Application.ActiveCell, _
                        LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:= _
                        XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase _
                        :=False, SearchFormat:=False)
                    If FoundCell Is Nothing Then
                        MessageBox.Show("Field " & FieldName & " was not found in the header row", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Continue For
                    End If
                    ' Selecting the match makes it the ActiveCell, which the column test in the
                    ' nextcolumn loop relies on.
                    FoundCell.Select()
                    X = Globals.ThisAddIn.Application.Selection.Address
                    X = REMOVEALPHA(X)
                    ' The range starts at row 2, so the header cell is never changed.
                    If Rb_ExistingColumn.Checked = True Then
                        Globals.ThisAddIn.Application.Range(X & "2:" & X & "" & CInt(Rows)).Select()
                    ElseIf Rb_NewColumn.Checked = True Then
                        If Rb_NextToSelectedColumn.Checked = True Then
                            Dim DupColumn As Object
                            ' Option Compare Text makes this "=" case-insensitive. If the header
                            ' appears more than once, only the match found above is taken.
                            For cell As Integer = 1 To FLDNUM
                                ' If the header is in column 3, nextcolumn becomes 4. If no cell
                                ' matches, nextcolumn keeps its value from an earlier field, or 0
                                ' on the first one.
                                Dim CellValue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cell).Value
                                If CellValue = FieldName And cell = Globals.ThisAddIn.Application.ActiveCell.Column Then
                                    nextcolumn = cell + 1
                                End If
                            Next
                            ' Inserting the copied column with a right shift leaves columns X and
                            ' X+1 holding the same data. The header at nextcolumn then gets the
                            ' "_Dup" suffix, so it can be found again and processed in place of
                            ' the source.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & X & ":" & X & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim Str_CopyColHead As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, nextcolumn).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, nextcolumn).Value = "" & Str_CopyColHead & "" & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            ' The renamed header is searched for again, and its address gives
                            ' DupColumn. If Find returns Nothing, .Select() throws, and the outer
                            ' Catch ends the loop over the remaining fields.
                            Globals.ThisAddIn.Application.Selection.Find(What:=Str_CopyColHead & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, _
                                LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:= _
                                XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase _
                                :=False, SearchFormat:=False).Select()
                            DupColumn = Globals.ThisAddIn.Application.Selection.Address
                            DupColumn = REMOVEALPHA(DupColumn)
                            Globals.ThisAddIn.Application.Range("" & "" & DupColumn & "2:" & DupColumn & "" & Rows & "").Select()
                        ElseIf Rb_LastAsColumn.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & X & ":" & X & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' The copy is pasted at column FLDNUM + 1. With five used columns
                            ' starting at A, the duplicate lands in column 6.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, FLDNUM + 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim Str_CopyColHead As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, FLDNUM + 1).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, FLDNUM + 1).Value = "" & Str_CopyColHead & "" & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=Str_CopyColHead & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, _
                                LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:= _
                                XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase _
                                :=False, SearchFormat:=False).Select()
                            Dim DupColumn As Object = Globals.ThisAddIn.Application.Selection.Address
                            DupColumn = REMOVEALPHA(DupColumn)
                            Globals.ThisAddIn.Application.Range("" & "" & DupColumn & "2:" & DupColumn & "" & Rows & "").Select()
                        End If
                    End If
                    ' Each branch above must leave the target cells selected before this call,
                    ' because the method reads only the current selection.
                    RemoveMultipleSpaces()
                Next
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_SelectedRange.Checked = True Then
                ' In range mode, the current Excel selection is processed as it stands.
                RemoveMultipleSpaces()
            End If
        Catch ex As Exception
        End Try
        ' These steps run after both a normal finish and a caught exception. They put the sheet
        ' back at A1 with columns autofitted, close the form, and restore the Excel flags.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Close()
        Call EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' The method walks the selection cell by cell, indexed from its top-left corner. It keeps the
    ''' first space of each run and drops the rest, so "a   b  c" becomes "a b c" and "  x " becomes
    ''' " x ". Leading and trailing spaces are reduced but not removed.
    ''' </summary>
    Private Sub RemoveMultipleSpaces()
        Try
            Dim RowToSelect As Integer
            ' RowNo and ColumnNo bound the loops. Selection.Cells(row, column) is relative to the
            ' selection, not to the sheet.
            Dim RowNo As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim ColumnNo As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim row As Integer
            Dim column As Integer
            Dim Totcolumn As Long = Globals.ThisAddIn.Application.ActiveCell.Column
            ' 1048576 is the row count of a whole-column selection, so a full-column pick is
            ' limited to the used range's last row instead of looping over every worksheet row.
            If RowNo = 1048576 Then RowNo = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            ' RowToSelect is the active cell's row. It detects a selection that starts on the
            ' header row.
            RowToSelect = Globals.ThisAddIn.Application.ActiveCell.Row
            For row = 1 To RowNo
                For column = 1 To ColumnNo
                    ' When a selection of more than one row starts on row 1, the loop index is
                    ' moved past the first row before the cell is read.
                    If row = 1 And RowToSelect = 1 And RowNo > 1 Then
                        ' With row moved to 2, the later columns of this pass and the outer loop's
                        ' Next continue from there. Row 1 of such a selection is therefore never
                        ' written.
                        row = row + 1
                        Dim DupV As Object = Globals.ThisAddIn.Application.Selection.Cells(row, column)
                        Try
                            ' A cell's text becomes its characters. An empty cell, or a value that
                            ' does not convert to Char(), throws before or at the Count call, and
                            ' the Catch skips that cell.
                            Dim InputChar As Char() = Globals.ThisAddIn.Application.Selection.Cells(row, column).value
                            Dim count As Integer = 0
                            Dim result As String = Nothing
                            ' count marks whether the previous character was a space. The first
                            ' space of a run is appended and sets count to 1, further spaces are
                            ' dropped, and any other character resets count to 0.
                            For str As Integer = 0 To InputChar.Count - 1
                                If CStr(InputChar(str)) = " " Then
                                    If count = 0 Then
                                        result = result & CStr(InputChar(str))
                                        count = count + 1
                                    End If
                                Else
                                    result = result & CStr(InputChar(str))
                                    count = 0
                                End If
                            Next
                            InputChar = Nothing
                            ' Formula cells are never overwritten. A value is written back only
                            ' when the collapsed text differs, so cells without double spaces are
                            ' left untouched.
                            If Not Globals.ThisAddIn.Application.Selection.Cells(row, column).HasFormula And result <> CStr(Globals.ThisAddIn.Application.Selection.Cells(row, column).value) Then
                                Globals.ThisAddIn.Application.Selection.Cells(row, column).value = result
                            End If
                        Catch ex As Exception
                        End Try
                        DupV = Nothing
                    Else
                        ' This branch applies the same collapse to every cell not handled by the
                        ' row-1 branch.
                        Dim DupV As Object = Globals.ThisAddIn.Application.Selection.Cells(row, column)
                        Try
                            Dim InputChar As Char() = Globals.ThisAddIn.Application.Selection.Cells(row, column).value
                            Dim count As Integer = 0
                            Dim result As String = Nothing
                            For str As Integer = 0 To InputChar.Count - 1
                                If CStr(InputChar(str)) = " " Then
                                    If count = 0 Then
                                        result = result & CStr(InputChar(str))
                                        count = count + 1
                                    End If
                                Else
                                    result = result & CStr(InputChar(str))
                                    count = 0
                                End If
                            Next
                            InputChar = Nothing
                            ' The rule is the same as above: skip formulas and write only on
                            ' change.
                            If Not Globals.ThisAddIn.Application.Selection.Cells(row, column).HasFormula And result <> CStr(Globals.ThisAddIn.Application.Selection.Cells(row, column).value) Then
                                Globals.ThisAddIn.Application.Selection.Cells(row, column).value = result
                            End If
                        Catch ex As Exception
                        End Try
                        DupV = Nothing
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Cancel closes the form without changing the sheet and restores the two Excel flags.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The BI flag is tested first and uses a different topic anchor. The other flags share one
        ' anchor but pick different help files.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_RemoveMultiple")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Remove.html#IDH_RemoveSMultipleSpaces")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveSMultipleSpaces")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveSMultipleSpaces")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form after its modal dialog closes.
        Using Tip As New Frm_TipOftheDay()
            Tip.ShowDialog()
        End Using
    End Sub

    Private Sub Rb_ExistingColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        ' Grp_AddIn, which chooses where the copy goes, is disabled when the original column is
        ' edited in place.
        If Rb_ExistingColumn.Checked = True Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_NewColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewColumn.CheckedChanged
        ' Placement options are enabled only when the result goes to a new column.
        If Rb_NewColumn.Checked = True Then
            Grp_AddIn.Enabled = True
        End If
    End Sub
End Class
