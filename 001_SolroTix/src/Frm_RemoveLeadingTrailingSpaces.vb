' Trims leading and trailing spaces from text cells in the active Excel worksheet, either in
' columns picked by their row-1 header or in the current selection. Load fills the field checklist
' and copies the current selection address into the range boxes. The radio handlers switch which
' option groups are shown or enabled. Btn_OK_Click saves an undo copy of the workbook, then for
' each field selects that column's data cells and calls RemoveLeadingTrailingSpaces. That routine
' works on whatever Excel selection is current, so each selection step must happen before the
' call.
Option Compare Text
Imports Microsoft.Office.Interop
Public Class Frm_RemoveLeadingTrailingSpaces

    Private Sub Frm_RemoveLeadingTrailingSpaces_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every branch assigns the same tip text, so the value does not depend on which edition
        ' flag is set.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Remove Leading && Trailing Spaces"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Remove Leading && Trailing Spaces"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Remove Leading && Trailing Spaces"
        Else
            QuickTip = "Remove Leading && Trailing Spaces"
        End If
        Try
            Stylize(Me)
            ' The emptiness check reads gCFAllFields while the list is filled from gCFOrderFields;
            ' when there are no fields the form shows a message and disposes itself inside Load.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            Else
                Chk_SelectFlds.Items.Clear()
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    Chk_SelectFlds.Items.Add(gCFOrderFields.Item(i))
                Next
            End If
        Catch ex As Exception

        End Try
        Try
            Dim t As String
            ' An address such as "$A$1:$C$10" becomes "A1:C10" and splits into A1 and C10; a
            ' single cell "$B$2" gives one part, so index 1 throws, is caught, and only the
            ' starting box is filled.
            t = Globals.ThisAddIn.Application.Selection.Address
            t = t.Replace("$", "")
            Txt_StartingRange.Text = t.Split(":")(0)
            Txt_EndingRange.Text = t.Split(":")(1)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Mirrors Rb_SelectedRange_CheckedChanged: field mode shows the field list and enables the
    ''' output-location group, while range mode shows the range boxes and disables that group.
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

    ''' <summary>
    ''' Both handlers fire when the pair toggles, and each sets all three groups so the form ends
    ''' consistent whichever one runs last.
    ''' </summary>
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
        ' Alerts and screen redraw stay off for the whole edit and are switched back on at the end
        ' of this handler.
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
                ElseIf Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' Cleared first so that if building the undo copy fails before its path is set,
            ' UndoFileLocation stays Nothing instead of naming an older copy.
            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                Dim foldername As String
                Dim filename() As String
                foldername = Nothing
                ' Undo copies are kept in a per-Windows-user folder.
                foldername = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' The pattern splits only at the last dot, so "Sales.q1.xlsx" gives "Sales.q1" and
                ' "xlsx", and the copy becomes "Sales.q1_undo.xlsx"; a name with no dot gives one
                ' part, index 1 throws, and no undo copy is written.
                filename = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                filename(0) = filename(0) & "_undo"
                ' Any earlier undo copy for this workbook is removed so that SaveCopyAs writes a
                ' fresh snapshot taken before trimming.
                System.IO.File.Delete(foldername & "\" & filename(0) & "." & filename(1))
                UndoFileLocation = foldername & "\" & filename(0) & "." & filename(1) & ""
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

            Catch ex As Exception

            End Try
            STartProgressBar()
            If Rb_SelectedFields.Checked = True Then
                Dim countrows, countcolumns, fldname_tmp As Integer
                Dim fldname As String
                Dim tmp_add As String
                ' Used as the last row number, so a used range A1:D50 gives 50 and each data range
                ' runs from row 2 to row 50; this matches only when the used range starts at row
                ' 1.
                countrows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                countcolumns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                For fields As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    ' Re-read for every field because inserting or pasting a column widens the
                    ' used range, so the last-column option always appends after the current last
                    ' column.
                    fldname_tmp = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    fldname = Nothing
                    tmp_add = Nothing
                    fldname = Chk_SelectFlds.CheckedItems(fields).ToString
                    ' Selecting row 1 confines the Find below to the header row.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    ' A header that is absent is reported and skipped, and the remaining fields
                    ' are still processed.
                    Dim foundcell As Object = Globals.ThisAddIn.Application.Selection.Find(What:=fldname & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                    If foundcell Is Nothing Then
                        MessageBox.Show("Field " & fldname & " was not found in the header row", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Continue For
                    End If
                    foundcell.Select()
                    tmp_add = Globals.ThisAddIn.Application.Selection.Address()
                    ' The REMOVEALPHA result serves as the column part of the addresses built
                    ' below, giving for example C2:C50 for the header's data cells without the
                    ' header itself.
                    tmp_add = REMOVEALPHA(tmp_add)
                    If Rb_ExistingColumn.Checked = True Then
                        ' Existing-column mode trims the header's own column in place from row 2
                        ' down.
                        Globals.ThisAddIn.Application.Range(tmp_add & "2:" & tmp_add & countrows & "").Select()
                    ElseIf Rb_NewColumn.Checked = True Then
                        If Rb_NextToSelectedColumn.Checked = True Then
                            Dim num As Integer
                            ' num ends as the header's column plus one, which is where the
                            ' original column sits after the copy is inserted to its left.
                            For iji As Integer = 1 To fldname_tmp
                                ' Option Compare Text makes this comparison case-insensitive,
                                ' matching Find with MatchCase False. If a header repeats, only
                                ' the match found above counts.
                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iji).Value = fldname And iji = Globals.ThisAddIn.Application.ActiveCell.Column Then
                                    num = iji + 1
                                End If
                            Next
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(tmp_add & ":" & tmp_add & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' With the header in column C, num is 4, the inserted copy fills C,
                            ' and column D is renamed with "_Dup" and trimmed, so column C keeps
                            ' the untrimmed text.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim add As String
                            add = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, num).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, num).Value = add & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            ' Looks up the renamed header again to get its address, then selects
                            ' that column's cells from row 2 to countrows.
                            Globals.ThisAddIn.Application.Selection.Find(What:=add & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Dim tmpadd
                            tmpadd = Globals.ThisAddIn.Application.Selection.Address()
                            tmpadd = REMOVEALPHA(tmpadd)
                            Globals.ThisAddIn.Application.Range("" & tmpadd & "2:" & tmpadd & "" & countrows & "").Select()
                        ElseIf Rb_LastAsColumn.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(tmp_add & ":" & tmp_add & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' With a used range of columns A to F, fldname_tmp is 6 and the copy
                            ' is pasted into column G, whose header gets "_Dup" and whose data is
                            ' trimmed.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, fldname_tmp + 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim add As String
                            add = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, fldname_tmp + 1).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, fldname_tmp + 1).Value = add & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=add & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Dim tmpadd
                            tmpadd = Globals.ThisAddIn.Application.Selection.Address()
                            tmpadd = REMOVEALPHA(tmpadd)
                            Globals.ThisAddIn.Application.Range("" & tmpadd & "2:" & tmpadd & "" & countrows & "").Select()
                        End If
                    End If
                    ' Acts on the selection made in whichever branch ran above.
                    RemoveLeadingTrailingSpaces()
                Next
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_SelectedRange.Checked = True Then
                ' Range mode trims the current Excel selection; the text box contents are only
                ' checked to be non-blank.
                RemoveLeadingTrailingSpaces()
            End If
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The form closes before the progress bar ends and the alert and redraw settings are
        ' restored.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Walks the current selection cell by cell and rewrites only text cells whose trimmed value
    ''' differs; it reads no form state.
    ''' </summary>
    Private Sub RemoveLeadingTrailingSpaces()
        Try
            Dim row As Integer
            Dim column As Integer
            Dim cellcheck As Integer
            row = Globals.ThisAddIn.Application.Selection.Rows.Count
            column = Globals.ThisAddIn.Application.Selection.Columns.Count
            ' 1048576 is the number of rows in an Excel worksheet, so a whole-column selection is
            ' cut back to the last used row. For example, a used range of B3:B40 gives 3 + 38 - 1
            ' = 40.
            If row = 1048576 Then
                row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            ' Records whether the active cell is on the header row, which drives the row skip
            ' below.
            cellcheck = Globals.ThisAddIn.Application.ActiveCell.Row
            Dim cellvalue As String
            For a As Integer = 1 To row
                For b As Integer = 1 To column
                    ' Raising a inside the inner loop skips row 1 of the selection when the active
                    ' cell is on row 1 and more than one row is selected. Row 2 is then handled
                    ' here for column 1 and by the Else branch for the other columns, and the
                    ' outer loop resumes at row 3.
                    If a = 1 And cellcheck = 1 And row > 1 Then
                        a = a + 1
                        Dim cell As Object = Globals.ThisAddIn.Application.Selection.Cells(a, b)
                        cellvalue = Globals.ThisAddIn.Application.Selection.Cells(a, b).Value
                        ' A VB string comparison treats Nothing and "" alike, so both blank cells
                        ' and empty strings are skipped and left untouched, as are formulas and
                        ' values that are not text.
                        If cellvalue = Nothing OrElse cell.HasFormula OrElse Not TypeOf cell.Value Is String Then
                        Else
                            ' TrimStart and TrimEnd with " " remove only spaces; the argumentless
                            ' Trim that follows also strips tabs and line breaks, so "  abc\t "
                            ' becomes "abc".
                            cellvalue = cellvalue.TrimStart(" ") ' CHARACTER FROM STARTING
                            cellvalue = cellvalue.TrimEnd(" ") '   CHARACTER FROM ENDING
                            cellvalue = cellvalue.Trim() ' BOTH TRIM STARTING AND ENDING BLANC
                            ' Writing back only changed values leaves cells that are already
                            ' trimmed untouched.
                            If cellvalue <> cell.Value Then Globals.ThisAddIn.Application.Selection.Cells(a, b).Value = cellvalue
                        End If
                        cell = Nothing
                    Else
                        ' Same trimming as the branch above, but at the unshifted row index.
                        Dim cell As Object = Globals.ThisAddIn.Application.Selection.Cells(a, b)
                        cellvalue = Globals.ThisAddIn.Application.Selection.Cells(a, b).Value
                        If cellvalue = Nothing OrElse cell.HasFormula OrElse Not TypeOf cell.Value Is String Then
                        Else
                            cellvalue = cellvalue.TrimStart(" ") ' CHARACTER FROM STARTING
                            cellvalue = cellvalue.TrimEnd(" ") '   CHARACTER FROM ENDING
                            cellvalue = cellvalue.Trim() ' BOTH TRIM STARTING AND ENDING BLANC
                            If cellvalue <> cell.Value Then Globals.ThisAddIn.Application.Selection.Cells(a, b).Value = cellvalue
                        End If
                        cell = Nothing
                    End If
                Next
            Next
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Restores the Excel settings in case an earlier OK run exited before reaching its own
    ''' restore.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub


    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The BI flag is tested first here, so if several edition flags are true the BI help file
        ' wins.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeadingTrailing")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeadingTrailing")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeadingTrailing")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeadingTrailing")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using objFrmTipOftheDay As New Frm_TipOftheDay()
            objFrmTipOftheDay.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Neither handler acts on unchecking; each relies on the other button's check event to set
    ''' Grp_AddIn, which is enabled only when output goes to a new column.
    ''' </summary>
    Private Sub Rb_ExistingColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        If Rb_ExistingColumn.Checked = True Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_NewColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewColumn.CheckedChanged
        If Rb_NewColumn.Checked = True Then
            Grp_AddIn.Enabled = True
        End If
    End Sub
End Class
