' Cleans cell values in the active Excel sheet by running each one through REMOVENUMERIC or
' REMOVENUMERIC_Retain and then REMOVESpace. It works either on chosen header fields or on the
' current selection. On load the form lists the fields from gCFOrderFields and copies the sheet
' selection's corners into the range boxes. OK first saves an undo copy of the workbook. Then, for
' each chosen field, it finds the header in row 1 and selects the data below it, either in place
' or in a duplicated "_Dup" column, before calling RemoveNonNumricCharacter, which always acts on
' whatever Excel currently has selected. Option Compare Text makes every string comparison in this
' file case-insensitive, including the Retain_Sp_Char mode test.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Public Class Frm_RemoveNonNumericCharacters

    Private Sub Frm_RemoveNonNumericCharacters_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Every branch sets the same tip text, so the select-state flags make no difference to
        ' QuickTip here.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Remove Non-Numeric Characters"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Remove Non-Numeric Characters"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Remove Non-Numeric Characters"
        Else
            QuickTip = "Remove Non-Numeric Characters"
        End If

        Try
            Stylize(Me)
            ' With no fields the form disposes itself and stops loading; an error while stylizing
            ' or filling the list is swallowed and the form still opens.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If

            Chk_SelectFlds.Items.Clear()
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(i))
            Next
        Catch ex As Exception

        End Try

        Try
            ' A selection of "$B$2:$D$10" fills the boxes with B2 and D10. A single-cell selection
            ' has no colon, so taking part 1 throws after the start box is filled and the end box
            ' stays blank.
            Dim strAdd As String = Globals.ThisAddIn.Application.Selection.address
            strAdd = strAdd.Replace("$", "")
            Txt_StartingRange.Text = strAdd.Split(":")(0)
            Txt_EndingRange.Text = strAdd.Split(":")(1)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Rb_SelectedFields_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
        ' The two radio handlers set the same layout for the same state, so the form stays
        ' consistent whichever one fires; the output group applies only to the field mode.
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

    Private Sub Rb_SelectedRange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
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

    Private Sub Chk_SelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen redraw are turned off for the run and switched back on at the end of
        ' this handler.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            If Rb_SelectedFields.Checked = True Then
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' Cleared first, so a failure before they are set leaves them Nothing rather than
            ' holding values from an earlier run.
            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                Dim undofile As String = Nothing
                ' Undo copies live in a folder per Windows user; if that folder does not exist,
                ' the delete below throws and the catch skips the copy.
                undofile = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Book.xlsx becomes Book_undo.xlsx. The name is split at its last dot, so
                ' a.b.xlsx becomes a.b_undo.xlsx. A name with no dot, as an unsaved workbook has,
                ' throws here and no undo copy is saved.
                Dim sdfsdf As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                sdfsdf(0) = sdfsdf(0) & "_undo"
                ' An older undo copy with the same name is removed first; File.Delete does not
                ' throw when that file is absent.
                System.IO.File.Delete(undofile & "\" & sdfsdf(0) & "." & sdfsdf(1))
                UndoFileLocation = undofile & "\" & sdfsdf(0) & "." & sdfsdf(1) & ""
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            Catch ex As Exception

            End Try


            STartProgressBar()

            If Rb_SelectedFields.Checked = True Then

                ' Taken once, before any columns are added, and used as the last data row, e.g.
                ' 100 used rows gives data rows 2 to 100.
                Dim iRowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim iColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                For fld As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    ' Recounted for each field, since an earlier pass may have added a column.
                    Dim iColCount1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                    Dim strAddress As String = Nothing
                    Dim strColAddress As String = Nothing
                    strAddress = Chk_SelectFlds.CheckedItems(fld).ToString
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    ' Whole-cell, case-insensitive match on header row 1. If no header matches,
                    ' Find returns Nothing, Select throws, and the outer catch reports it, ending
                    ' the loop.
                    Globals.ThisAddIn.Application.Selection.Find(What:=strAddress, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt _
                       :=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:= _
                       XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    strColAddress = Globals.ThisAddIn.Application.Selection.address
                    ' The result is used as the column letters in the addresses built below.
                    strColAddress = REMOVEALPHA(strColAddress)


                    If Rb_ExistingColumn.Checked = True Then
                        ' A header in column C with 100 used rows selects C2:C100, so the header
                        ' cell is left uncleaned.
                        Dim address As String = strColAddress & "2" & ":" & strColAddress & "" & iRowCount & ""
                        Globals.ThisAddIn.Application.Range(address).Select()
                    ElseIf Rb_NewColumn.Checked = True Then
                        If Rb_NextToSelectedColumn.Checked = True Then
                            'ADD NEW COLUMN NEXT TO SELECTED FIELD
                            'GET THE SELECTED FIELD NAME COLUMN NO
                            For i As Integer = 1 To iColCount1
                                ' Leaves iColCount one past the header's column, e.g. 4 for a
                                ' header in C.
                                If i = Globals.ThisAddIn.Application.Selection.Column Then
                                    iColCount = i + 1
                                End If
                            Next

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(strColAddress & ":" & strColAddress & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' Inserting the copied column pushes the original one place right,
                            ' leaving two identical columns side by side; the right one, at
                            ' iColCount, gets the "_Dup" name.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False

                            'RENAME THE NEW COLUMN'S FIELD NAME
                            Dim fldName As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iColCount).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iColCount).Value = fldName & "_Dup"
                            Dim sddsf As Object

                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            ' The renamed header is found again by text, and its column letters
                            ' give the data range to select from row 2 down.
                            Globals.ThisAddIn.Application.Selection.Find(What:=fldName & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt _
                                :=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:= _
                                XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()


                            sddsf = Globals.ThisAddIn.Application.Selection.Address
                            sddsf = REMOVEALPHA(sddsf)

                            Globals.ThisAddIn.Application.Range("" & sddsf & "2:" & sddsf & "" & iRowCount & "").Select()
                        ElseIf Rb_LastAsColumn.Checked = True Then
                            'ADD NEW COLUMN AT LAST
                            'GET THE OLD COLUMN NO AND COPY THAT COLUMN
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(strColAddress & ":" & strColAddress & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()

                            'PASTE THE COPIED COLUMN IN NEXT TO LAST COLUMN
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iColCount1 + 1).Select()
                            ' Pasted one column past the used range's width, e.g. into F when the
                            ' used range spans A:E.
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.CutCopyMode = False

                            'RENAME THE NEW LAST COLUMN'S FIELD NAME
                            Dim fldName As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iColCount1 + 1).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iColCount1 + 1).Value = fldName & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=fldName & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt _
                                :=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:= _
                                XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Dim orAl As Object
                            orAl = Globals.ThisAddIn.Application.Selection.Address

                            orAl = REMOVEALPHA(orAl)


                            Globals.ThisAddIn.Application.Range("" & orAl & "2:" & orAl & "" & iRowCount & "").Select()
                        End If
                    End If


                    ' Cleans whatever the branches above left selected, so the column chosen for
                    ' output is the one changed.
                    RemoveNonNumricCharacter()
                Next


                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()

            ElseIf Rb_SelectedRange.Checked = True Then
                RemoveNonNumricCharacter()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after the try as well, so the sheet is autofitted and A1 selected even after an
        ' error is shown.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()

        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Rewrites each cell of Excel's current selection in place. Each value goes through the mode's
    ''' filter and is stored with a leading apostrophe, so Excel keeps it as text. Reading .value
    ''' back returns that text without the apostrophe, which REMOVESpace then trims. An empty result
    ''' clears the cell. An error in one cell is swallowed so the remaining cells are still
    ''' processed.
    ''' </summary>
    Private Sub RemoveNonNumricCharacter()

        Try

            'THIS FUNCTION IS USED IN EXCEL WORKSHEET
            Dim iRowCount As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim iColCount As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim irow As Integer
            Dim icol As Integer
            Dim cell As Long = Globals.ThisAddIn.Application.ActiveCell.Column
            ' A whole-column selection counts 1,048,576 rows, the full sheet height. It is cut to
            ' the used range's last row so the empty rows below the data are not walked.
            If iRowCount = 1048576 Then
                iRowCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If


            ' For a selection made with Range.Select this is its top row; the header skip below
            ' depends on it being 1.
            irow = Globals.ThisAddIn.Application.ActiveCell.Row
            ' Compared case-insensitively under Option Compare Text; a value other than Retain or
            ' Remove leaves every cell unchanged.
            If Retain_Sp_Char = "Retain" Then
                For parto As Integer = 1 To iRowCount
                    For parti As Integer = 1 To iColCount
                        ' When a selection of more than one row starts on row 1, that row is taken
                        ' as the header and skipped. Bumping the loop variable here moves the
                        ' current row to 2, so the outer loop goes on from row 3. A selection of
                        ' row 1 alone is cleaned as it is.
                        If parto = 1 And irow = 1 And iRowCount > 1 Then
                            parto = parto + 1
                        End If
                        ' Cells(parto, parti) counts from the selection's top-left, so (1, 1) is
                        ' its first cell whatever its sheet address.
                        With Globals.ThisAddIn.Application.Selection.Cells(parto, parti)
                            Try
                                ' The apostrophe forces text storage, so a result such as 007
                                ' keeps its leading zeros instead of becoming 7.
                                Globals.ThisAddIn.Application.Selection.Cells(parto, parti).value = "'" & REMOVENUMERIC_Retain(Globals.ThisAddIn.Application.Selection.Cells(parto, parti).value)
                                Dim Cleaned As String = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(parto, parti).value)
                                ' A cell left with nothing after both filters is cleared rather
                                ' than holding an apostrophe alone.
                                Globals.ThisAddIn.Application.Selection.Cells(parto, parti).value = If(Cleaned = "", Nothing, "'" & Cleaned)
                            Catch ex As Exception
                            End Try
                        End With

                    Next
                Next

            ElseIf Retain_Sp_Char = "Remove" Then
                ' Same walk as the Retain branch, header skip included, but each cell goes through
                ' REMOVENUMERIC.
                For parto As Integer = 1 To iRowCount
                    For parti As Integer = 1 To iColCount
                        If parto = 1 And irow = 1 And iRowCount > 1 Then
                            parto = parto + 1
                        End If
                        With Globals.ThisAddIn.Application.Selection.Cells(parto, parti)
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(parto, parti).value = "'" & REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(parto, parti).value)
                                Dim Cleaned As String = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(parto, parti).value)
                                Globals.ThisAddIn.Application.Selection.Cells(parto, parti).value = If(Cleaned = "", Nothing, "'" & Cleaned)
                            Catch ex As Exception
                            End Try
                        End With
                    Next
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Turns the application flags back on, as OK does at its end.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' Flags are tested in the order BI, Pro, TS; the first true one picks the help file, and
        ' every branch opens the same topic.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_RemoveSNNC")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Remove.html#IDH_RemoveSNNC")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveSNNC")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveSNNC")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Shown modally; Using disposes the tip form once it closes.
        Using F As New Frm_TipOftheDay
            F.ShowDialog()
        End Using
    End Sub


    Private Sub Rb_ExistingColumn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        ' Acts only when this radio becomes checked, leaving the other radio's handler to set
        ' Grp_AddIn.
        If Rb_ExistingColumn.Checked = True Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_NewColumn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_NewColumn.CheckedChanged
        If Rb_NewColumn.Checked = True Then
            Grp_AddIn.Enabled = True
        End If
    End Sub
End Class
