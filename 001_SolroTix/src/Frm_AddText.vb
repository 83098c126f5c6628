' Runs a dialog in an Excel add-in that inserts a user-entered text into existing cell values. The
' text goes either into the rows under chosen header fields of the active sheet or into every cell
' of the current selection. Loading fills the field checklist from gCFOrderFields and prefills the
' range boxes from the selection address, while the radio and checkbox handlers only switch which
' inputs are enabled or visible. The OK handler validates the inputs, trims the text and appends
' any chosen delimiter. It then turns Excel alerts and screen updating off, runs the rewrite
' between STartProgressBar and EndProgressBar, closes the form and turns both settings back on.
' Option Compare Text makes the string comparisons with = and <> in this file case-insensitive,
' including every check of a combo-box label.
Option Compare Text

Public Class Frm_AddText

    ''' <summary>
    ''' Sets QuickTip, then stops the dialog when gCFAllFields is empty: it shows a message,
    ''' disposes the form from inside its own Load, pumps pending messages with DoEvents and
    ''' returns. Otherwise the checklist is filled from gCFOrderFields in index order, so the fields
    ''' appear in that list's order. Any exception in this block is swallowed by the empty handler,
    ''' which can leave the checklist partly filled instead of stopping the load.
    ''' </summary>
    Private Sub Frm_AddText_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If eCAAT_TS_SelectState = True Then
            QuickTip = "Add Text"
        Else
            QuickTip = "Add Text"
        End If
        Try
            Stylize(Me)
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
            ' Clearing first means entries from the designer or an earlier fill never appear
            ' twice.
            Chk_SelectFlds.Items.Clear()
            For i As Int32 = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(i))
            Next
        Catch ex As Exception
        End Try
        Try
            Dim RngAddress As String
            ' For a selection of $A$1:$C$10 the dollar signs are stripped to give A1:C10, and
            ' splitting on the colon puts A1 in Txt_StartingRange and C10 in Txt_EndingRange. A
            ' single-cell selection such as $B$2 has no colon, so reading index 1 throws. The
            ' empty handler swallows that, leaving B2 as the start and the end box as it was.
            RngAddress = Globals.ThisAddIn.Application.Selection.Address
            RngAddress = RngAddress.Replace("$", "")
            Txt_StartingRange.Text = RngAddress.Split(":")(0)
            Txt_EndingRange.Text = RngAddress.Split(":")(1)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Drives all entries of Chk_SelectFlds from one checkbox by handing the list to SelectAll when
    ''' ticked and UnSelectAll when cleared.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on the radio being left as well as on the one being picked, so this
    ''' handler looks at which position option is now checked rather than at its sender. Here only
    ''' the specified-position branch enables Txt_SpecifiedPosition, only the only-add-to branch
    ''' enables Cbo_OnlyAddTo, and the remaining options disable both.
    ''' </summary>
    Private Sub Rb_BeforeFirstLetter_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_BeforeFirstLetter.CheckedChanged
        If Rb_BeforeFirstLetter.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_AfterLastLetter.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_SpecifiedPostion.Checked = True Then
            Txt_SpecifiedPosition.Enabled = True
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_OnlyAddTo.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = True
            ' Picking the only-add-to option resets the combo to its first item every time. Btn_OK
            ' refuses to run while the selected item reads -Select Option-.
            Cbo_OnlyAddTo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the before-first-letter handler with the checks in a different order, giving the
    ''' same enablement for any single checked option.
    ''' </summary>
    Private Sub Rb_AfterLastLetter_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_AfterLastLetter.CheckedChanged
        If Rb_AfterLastLetter.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_BeforeFirstLetter.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_SpecifiedPostion.Checked = True Then
            Txt_SpecifiedPosition.Enabled = True
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_OnlyAddTo.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = True
            Cbo_OnlyAddTo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs both when this option is picked and when it is left; each branch maps the checked
    ''' option to the same enablement as the two handlers above.
    ''' </summary>
    Private Sub Rb_SpecifiedPostion_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SpecifiedPostion.CheckedChanged
        If Rb_SpecifiedPostion.Checked = True Then
            Txt_SpecifiedPosition.Enabled = True
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_AfterLastLetter.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_BeforeFirstLetter.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_OnlyAddTo.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = True
            Cbo_OnlyAddTo.SelectedIndex = 0
        End If
    End Sub

    Private Sub Rb_OnlyAddTo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_OnlyAddTo.CheckedChanged
        ' When this option is checked, the position box is disabled and the combo is enabled and
        ' reset to its first item. When this is the radio being left, the branch taken depends on
        ' which option became checked.
        If Rb_OnlyAddTo.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = True
            Cbo_OnlyAddTo.SelectedIndex = 0
        ElseIf Rb_SpecifiedPostion.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_AfterLastLetter.Checked = True Then
            Txt_SpecifiedPosition.Enabled = False
            Cbo_OnlyAddTo.Enabled = False
        ElseIf Rb_BeforeFirstLetter.Checked = True Then
            Txt_SpecifiedPosition.Enabled = True
            Cbo_OnlyAddTo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Validates the inputs and builds the final text, including any delimiter. It then rewrites
    ''' each non-empty target cell with screen updating off and closes the dialog. Any exception
    ''' during the rewrite is reported in a message, and cells already written keep their new values.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' The target radio decides what must be present before anything runs: at least one ticked
        ' field in field mode, or both range boxes non-empty in range mode. The range rewrite
        ' below walks the live Excel selection.
        If Rb_SelectedFields.Checked = True Then
            If Chk_SelectFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select atleast field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        ElseIf Rb_SelectedRange.Checked = True Then
            If Txt_StartingRange.Text = "" Then
                MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Txt_EndingRange.Text = "" Then
                MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        ' Only emptiness is checked here. The text is trimmed once before any delimiter is added,
        ' so its own leading and trailing spaces never reach the cells.
        If Txt_TextToAdd.Text = "" Then
            MessageBox.Show("Please enter Text to Add", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Only emptiness of the position is tested. A non-numeric or too-large position surfaces
        ' later as an exception from the conversion or from Insert. The outer handler reports it
        ' after any earlier cells have already been changed.
        If Rb_SpecifiedPostion.Checked = True Then
            If Txt_SpecifiedPosition.Text = "" Then
                MessageBox.Show("Please enter position to add text", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        If Rb_OnlyAddTo.Checked = True Then
            ' SelectedItem is an Object, so this is a late-bound comparison, and under Option
            ' Compare Text it matches the placeholder in any letter case.
            If Cbo_OnlyAddTo.SelectedItem = "-Select Option-" Then
                MessageBox.Show("Please select valid option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        ' This check runs before the text is trimmed or any cell is touched, so failing here
        ' leaves both the text box and the sheet unchanged.
        If Chk_AddDelimiters.Checked = True AndAlso Cbo_AddDelimiters.SelectedItem Is Nothing Then
            MessageBox.Show("Please select delimiter", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Trim writes back into Txt_TextToAdd, and the delimiter is appended to the same box. From
        ' here on, the box itself holds the exact text that every insertion uses.
        Txt_TextToAdd.Text = Trim(Txt_TextToAdd.Text)

        If Chk_AddDelimiters.Checked = True Then
            Dim delimit As String
            delimit = ""

            ' Maps each delimiter label to its character by matching the full label text without
            ' regard to case. A label not listed leaves delimit empty. Others takes
            ' Txt_AddDelimiters verbatim and untrimmed, so an empty custom box also appends
            ' nothing.
            If Cbo_AddDelimiters.SelectedItem.ToString = "Semi colon(;)" Then
                delimit = ";"
            ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Colon(:)" Then
                delimit = ":"
            ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Comma(,)" Then
                delimit = ","
            ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Space" Then
                delimit = " "
            ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Back Slash(\)" Then
                delimit = "\"
            ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Slash(/)" Then
                delimit = "/"
            ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Hyphen(-)" Then
                delimit = "-"
            ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "@" Then
                delimit = "@"
            ElseIf Cbo_AddDelimiters.SelectedItem.ToString = "Others" Then
                delimit = Txt_AddDelimiters.Text.ToString
            End If

            ' The delimiter is appended after the text only. With text ID and Hyphen(-) the text
            ' becomes ID-, so a before-first-letter run turns a cell holding 42 into ID- 42.
            Txt_TextToAdd.Text = Txt_TextToAdd.Text & delimit
        End If

        ' These are application-wide Excel settings. Exceptions raised during the rewrite are
        ' caught below rather than propagated, so control still reaches the lines at the end that
        ' set both back to True.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        Try
            If Rb_SelectedFields.Checked = True Then
                Dim RowCount As Int32 = 0
                ' The used range's row count serves as the last row number, and data rows run from
                ' 2 up to it, row 1 being the header row searched below. A used range of 100 rows
                ' visits rows 2 to 100.
                RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                ' CheckedItems is walked in list order, so the chosen fields are rewritten one
                ' column at a time in checklist order.
                For j As Int32 = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim FieldName As String = Nothing
                    Dim FieldRange As String = Nothing
                    FieldName = Chk_SelectFlds.CheckedItems(j).ToString
                    ' Each field is located by selecting row 1 and running Find for a whole-cell,
                    ' case-insensitive match against formulas, starting after the active cell, and
                    ' then selecting the hit. If the header is absent, Find returns Nothing and
                    ' Select on it throws. The outer handler then ends the whole run, with the
                    ' fields handled so far already rewritten. The Excel selection is moved as a
                    ' side effect.
                    Globals.ThisAddIn.Application.Rows(1 & ":" & 1).Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:=FieldName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    FieldRange = Globals.ThisAddIn.Application.Selection.Address
                    ' Whatever REMOVEALPHA returns is joined directly to a row number to form each
                    ' cell address, so it has to serve as the column part of the header's address.
                    FieldRange = REMOVEALPHA(FieldRange)

                    For i As Int32 = 2 To RowCount
                        Dim SelectedCellVal As String = Nothing
                        Dim UpdateVal As String = Nothing
                        ' An empty cell reads as Nothing, which VB compares equal to an empty
                        ' string, so the test below skips it and the cell is never written. A
                        ' numeric value is converted to its string form on this assignment.
                        SelectedCellVal = Globals.ThisAddIn.Application.Range(FieldRange & "" & i).value

                        If SelectedCellVal <> "" Then
                            If Rb_BeforeFirstLetter.Checked = True Then
                                ' Before and after insertions put one space between the text and
                                ' the value: text ID and value 42 give ID 42 or 42 ID.
                                UpdateVal = Txt_TextToAdd.Text & " " & SelectedCellVal
                            ElseIf Rb_AfterLastLetter.Checked = True Then
                                UpdateVal = SelectedCellVal & " " & Txt_TextToAdd.Text
                            ElseIf Rb_SpecifiedPostion.Checked = True Then
                                ' The position is a zero-based character index converted from the
                                ' trimmed box text. Value ABCDE with position 2 and text x gives
                                ' ABxCDE, and position 0 inserts at the very start with no space.
                                UpdateVal = SelectedCellVal.Insert(Trim(Txt_SpecifiedPosition.Text), Txt_TextToAdd.Text)
                            ElseIf Rb_OnlyAddTo.Checked = True Then
                                ' Each only-add-to variant first records the one-based positions
                                ' of matching characters as a comma-separated string, then inserts
                                ' the text at each position in turn. The offset m grows by the
                                ' text length after every insertion, because earlier insertions
                                ' push later positions right. With value aBcD and text _, the
                                ' uppercase positions are 2 and 4. The first insert goes at index
                                ' 1, giving a_BcD, and the second at 3 plus 1, giving a_Bc_D.
                                If (Cbo_OnlyAddTo.SelectedItem = "Before uppercase") Then
                                    Dim aStrText As String = SelectedCellVal
                                    Dim aCArr() As Char = aStrText.ToCharArray
                                    Dim AddingIndex As String = Nothing
                                    For aCtr As Int32 = 0 To aCArr.Length - 1
                                        If Char.IsUpper(aCArr(aCtr)) = True Then
                                            AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                        End If
                                    Next

                                    ' When nothing matched, AddingIndex is still Nothing and
                                    ' TrimEnd throws. The empty handler swallows that, so the
                                    ' value is written back unchanged.
                                    Try
                                        AddingIndex = AddingIndex.TrimEnd(",")
                                        Dim arrindex() As String
                                        arrindex = AddingIndex.Split(",")
                                        Dim m As Int32 = 0
                                        For ij As Int32 = 0 To arrindex.Count - 1
                                            ' Each split entry is converted to Int32 implicitly;
                                            ' trimming the trailing comma first keeps the split
                                            ' from producing an empty entry.
                                            Dim updatepos As Int32 = arrindex(ij)
                                            updatepos = updatepos - 1
                                            Dim updatedStr As String = SelectedCellVal
                                            updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                            SelectedCellVal = updatedStr
                                            m = m + Txt_TextToAdd.Text.Length
                                        Next
                                    Catch nulleX As Exception
                                    End Try
                                    UpdateVal = SelectedCellVal
                                ElseIf (Cbo_OnlyAddTo.SelectedItem = "After uppercase") Then
                                    ' After-variants keep the one-based position as the insertion
                                    ' index, which lands just after the matching character. With
                                    ' aBcD and _, the inserts go at 2 and then at 4 plus 1, giving
                                    ' aB_cD and then aB_cD_.
                                    Dim aStrText As String = SelectedCellVal
                                    Dim aCArr() As Char = aStrText.ToCharArray
                                    Dim AddingIndex As String = Nothing
                                    For aCtr As Int32 = 0 To aCArr.Length - 1
                                        If Char.IsUpper(aCArr(aCtr)) = True Then
                                            AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                        End If
                                    Next

                                    Try
                                        AddingIndex = AddingIndex.TrimEnd(",")
                                        Dim arrindex() As String
                                        arrindex = AddingIndex.Split(",")
                                        Dim m As Int32 = 0
                                        For ij As Int32 = 0 To arrindex.Count - 1
                                            Dim updatepos As Int32 = arrindex(ij)
                                            updatepos = updatepos
                                            Dim updatedStr As String = SelectedCellVal
                                            updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                            SelectedCellVal = updatedStr
                                            m = m + Txt_TextToAdd.Text.Length
                                        Next
                                    Catch nulleX As Exception
                                    End Try
                                    UpdateVal = SelectedCellVal
                                ElseIf (Cbo_OnlyAddTo.SelectedItem = "Before lowercase") Then
                                    ' Same scheme as the uppercase variants with Char.IsLower as
                                    ' the test, so digits, spaces and punctuation are never
                                    ' targets.
                                    Dim aStrText As String = SelectedCellVal
                                    Dim aCArr() As Char = aStrText.ToCharArray
                                    Dim AddingIndex As String = Nothing
                                    For aCtr As Int32 = 0 To aCArr.Length - 1
                                        If Char.IsLower(aCArr(aCtr)) = True Then
                                            AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                        End If
                                    Next

                                    Try
                                        AddingIndex = AddingIndex.TrimEnd(",")
                                        Dim arrindex() As String
                                        arrindex = AddingIndex.Split(",")
                                        Dim m As Int32 = 0
                                        For ij As Int32 = 0 To arrindex.Count - 1
                                            Dim updatepos As Int32 = arrindex(ij)
                                            updatepos = updatepos - 1
                                            Dim updatedStr As String = SelectedCellVal
                                            updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                            SelectedCellVal = updatedStr
                                            m = m + Txt_TextToAdd.Text.Length
                                        Next
                                    Catch nulleX As Exception
                                    End Try
                                    UpdateVal = SelectedCellVal
                                ElseIf (Cbo_OnlyAddTo.SelectedItem = "After lowercase") Then
                                    ' Inserts after each lowercase letter. Value abC with text _
                                    ' has positions 1 and 2, giving a_bC after the first insert
                                    ' and a_b_C after the second at 2 plus 1.
                                    Dim aStrText As String = SelectedCellVal
                                    Dim aCArr() As Char = aStrText.ToCharArray
                                    Dim AddingIndex As String = Nothing
                                    For aCtr As Int32 = 0 To aCArr.Length - 1
                                        If Char.IsLower(aCArr(aCtr)) = True Then
                                            AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                        End If
                                    Next

                                    Try
                                        AddingIndex = AddingIndex.TrimEnd(",")
                                        Dim arrindex() As String
                                        arrindex = AddingIndex.Split(",")
                                        Dim m As Int32 = 0
                                        For ij As Int32 = 0 To arrindex.Count - 1
                                            Dim updatepos As Int32 = arrindex(ij)
                                            updatepos = updatepos
                                            Dim updatedStr As String = SelectedCellVal
                                            updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                            SelectedCellVal = updatedStr
                                            m = m + Txt_TextToAdd.Text.Length
                                        Next
                                    Catch nulleX As Exception
                                    End Try
                                    UpdateVal = SelectedCellVal
                                ElseIf (Cbo_OnlyAddTo.SelectedItem = "Before numeric character") Then
                                    ' Char.IsDigit matches decimal digits. Value A1B2 with text #
                                    ' has digit positions 2 and 4, so the inserts go at 1 and then
                                    ' at 3 plus 1, giving A#1B#2.
                                    Dim aStrText As String = SelectedCellVal
                                    Dim aCArr() As Char = aStrText.ToCharArray
                                    Dim AddingIndex As String = Nothing
                                    For aCtr As Int32 = 0 To aCArr.Length - 1
                                        If Char.IsDigit(aCArr(aCtr)) = True Then
                                            AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                        End If
                                    Next

                                    Try
                                        AddingIndex = AddingIndex.TrimEnd(",")
                                        Dim arrindex() As String
                                        arrindex = AddingIndex.Split(",")
                                        Dim m As Int32 = 0
                                        For ij As Int32 = 0 To arrindex.Count - 1
                                            Dim updatepos As Int32 = arrindex(ij)
                                            updatepos = updatepos - 1
                                            Dim updatedStr As String = SelectedCellVal
                                            updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                            SelectedCellVal = updatedStr
                                            m = m + Txt_TextToAdd.Text.Length
                                        Next
                                    Catch nulleX As Exception
                                    End Try
                                    UpdateVal = SelectedCellVal
                                ElseIf (Cbo_OnlyAddTo.SelectedItem = "After numeric character") Then
                                    ' Value A1B2 with text # inserts at 2 and then at 4 plus 1,
                                    ' giving A1#B2 and then A1#B2#.
                                    Dim aStrText As String = SelectedCellVal
                                    Dim aCArr() As Char = aStrText.ToCharArray
                                    Dim AddingIndex As String = Nothing
                                    For aCtr As Int32 = 0 To aCArr.Length - 1
                                        If Char.IsDigit(aCArr(aCtr)) = True Then
                                            AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                        End If
                                    Next

                                    Try
                                        AddingIndex = AddingIndex.TrimEnd(",")
                                        Dim arrindex() As String
                                        arrindex = AddingIndex.Split(",")
                                        Dim m As Int32 = 0
                                        For ij As Int32 = 0 To arrindex.Count - 1
                                            Dim updatepos As Int32 = arrindex(ij)
                                            updatepos = updatepos
                                            Dim updatedStr As String = SelectedCellVal
                                            updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                            SelectedCellVal = updatedStr
                                            m = m + Txt_TextToAdd.Text.Length
                                        Next
                                    Catch nulleX As Exception
                                    End Try
                                    UpdateVal = SelectedCellVal
                                End If
                            End If
                            ' The finished value is written once per cell, after every insertion
                            ' for that cell has been applied to the local copy.
                            Globals.ThisAddIn.Application.Range(FieldRange & "" & i).Value = UpdateVal
                        End If
                    Next
                Next
            ElseIf Rb_SelectedRange.Checked = True Then
                ' Range mode walks every cell of the current Excel selection. Convert.ToString
                ' turns an empty value into an empty string, so blank cells are skipped and left
                ' untouched.
                For Each SelectedCell As Microsoft.Office.Interop.Excel.Range In Globals.ThisAddIn.Application.Selection
                    If Convert.ToString(SelectedCell.Value) <> "" Then
                        If Rb_BeforeFirstLetter.Checked = True Then
                            ' Value is late-bound, so the concatenation works on whatever type the
                            ' cell holds; text ID and the number 42 give the string ID 42.
                            SelectedCell.Value = Txt_TextToAdd.Text & " " & SelectedCell.Value
                        ElseIf Rb_AfterLastLetter.Checked = True Then
                            SelectedCell.Value = SelectedCell.Value & " " & Txt_TextToAdd.Text
                        ElseIf Rb_SpecifiedPostion.Checked = True Then
                            Dim UpdateVal As String
                            UpdateVal = SelectedCell.Value
                            UpdateVal = UpdateVal.Insert(Trim(Txt_SpecifiedPosition.Text), Txt_TextToAdd.Text)
                            SelectedCell.Value = UpdateVal
                        ElseIf Rb_OnlyAddTo.Checked = True Then
                            ' Unlike field mode, these variants write each intermediate string
                            ' straight back to the cell and read it again before the next
                            ' insertion. The cell therefore holds partly updated text between
                            ' steps, and m still accounts for the earlier insertions.
                            If (Cbo_OnlyAddTo.SelectedItem = "Before uppercase") Then
                                Dim aStrText As String = SelectedCell.Value
                                Dim aCArr() As Char = aStrText.ToCharArray
                                Dim AddingIndex As String = Nothing
                                For aCtr As Int32 = 0 To aCArr.Length - 1
                                    If Char.IsUpper(aCArr(aCtr)) = True Then
                                        AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                    End If
                                Next

                                Try
                                    AddingIndex = AddingIndex.TrimEnd(",")
                                    Dim arrindex() As String
                                    arrindex = AddingIndex.Split(",")
                                    Dim m As Int32 = 0
                                    For ij As Int32 = 0 To arrindex.Count - 1
                                        Dim updatepos As Int32 = arrindex(ij)
                                        updatepos = updatepos - 1
                                        Dim updatedStr As String
                                        ' Reading the cell into a String converts a numeric value
                                        ' to text before Insert, and each step's result is written
                                        ' back as a string.
                                        updatedStr = SelectedCell.Value
                                        updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                        SelectedCell.Value = updatedStr
                                        m = m + Txt_TextToAdd.Text.Length
                                    Next
                                Catch ex As Exception
                                    ' With no matches TrimEnd throws on Nothing, and this handler
                                    ' assigns the cell's value to itself, leaving the content as
                                    ' it is.
                                    SelectedCell.Value = SelectedCell.Value
                                End Try

                            ElseIf (Cbo_OnlyAddTo.SelectedItem = "After uppercase") Then
                                Dim aStrText As String = SelectedCell.Value
                                Dim aCArr() As Char = aStrText.ToCharArray
                                Dim AddingIndex As String = Nothing
                                For aCtr As Int32 = 0 To aCArr.Length - 1
                                    If Char.IsUpper(aCArr(aCtr)) = True Then
                                        AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                    End If
                                Next

                                Try
                                    AddingIndex = AddingIndex.TrimEnd(",")
                                    Dim arrindex() As String
                                    arrindex = AddingIndex.Split(",")
                                    Dim m As Int32 = 0
                                    For ij As Int32 = 0 To arrindex.Count - 1
                                        Dim updatepos As Int32 = arrindex(ij)
                                        updatepos = updatepos
                                        Dim updatedStr As String
                                        updatedStr = SelectedCell.Value
                                        updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                        SelectedCell.Value = updatedStr
                                        m = m + Txt_TextToAdd.Text.Length
                                    Next
                                Catch ex As Exception
                                    SelectedCell.Value = SelectedCell.Value
                                End Try
                            ElseIf (Cbo_OnlyAddTo.SelectedItem = "Before lowercase") Then
                                Dim aStrText As String = SelectedCell.Value
                                Dim aCArr() As Char = aStrText.ToCharArray
                                Dim AddingIndex As String = Nothing
                                For aCtr As Int32 = 0 To aCArr.Length - 1
                                    If Char.IsLower(aCArr(aCtr)) = True Then
                                        AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                    End If
                                Next

                                Try
                                    AddingIndex = AddingIndex.TrimEnd(",")
                                    Dim arrindex() As String
                                    arrindex = AddingIndex.Split(",")
                                    Dim m As Int32 = 0
                                    For ij As Int32 = 0 To arrindex.Count - 1
                                        Dim updatepos As Int32 = arrindex(ij)
                                        updatepos = updatepos - 1
                                        Dim updatedStr As String
                                        updatedStr = SelectedCell.Value
                                        updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                        SelectedCell.Value = updatedStr
                                        m = m + Txt_TextToAdd.Text.Length
                                    Next
                                Catch ex As Exception
                                    SelectedCell.Value = SelectedCell.Value
                                End Try
                            ElseIf (Cbo_OnlyAddTo.SelectedItem = "After lowercase") Then
                                Dim aStrText As String = SelectedCell.Value
                                Dim aCArr() As Char = aStrText.ToCharArray
                                Dim AddingIndex As String = Nothing
                                For aCtr As Int32 = 0 To aCArr.Length - 1
                                    If Char.IsLower(aCArr(aCtr)) = True Then
                                        AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                    End If
                                Next

                                Try
                                    AddingIndex = AddingIndex.TrimEnd(",")
                                    Dim arrindex() As String
                                    arrindex = AddingIndex.Split(",")
                                    Dim m As Int32 = 0
                                    For ij As Int32 = 0 To arrindex.Count - 1
                                        Dim updatepos As Int32 = arrindex(ij)
                                        updatepos = updatepos
                                        Dim updatedStr As String
                                        updatedStr = SelectedCell.Value
                                        updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                        SelectedCell.Value = updatedStr
                                        m = m + Txt_TextToAdd.Text.Length
                                    Next
                                Catch ex As Exception
                                    SelectedCell.Value = SelectedCell.Value
                                End Try
                            ElseIf (Cbo_OnlyAddTo.SelectedItem = "Before numeric character") Then
                                ' This mode tests with Char.IsNumber, which also accepts
                                ' non-decimal numeric characters such as superscript digits and
                                ' fractions, whereas field mode uses Char.IsDigit.
                                Dim aStrText As String = SelectedCell.Value
                                Dim aCArr() As Char = aStrText.ToCharArray
                                Dim AddingIndex As String = Nothing
                                For aCtr As Int32 = 0 To aCArr.Length - 1
                                    If Char.IsNumber(aCArr(aCtr)) = True Then
                                        AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                    End If
                                Next

                                Try
                                    AddingIndex = AddingIndex.TrimEnd(",")
                                    Dim arrindex() As String
                                    arrindex = AddingIndex.Split(",")
                                    Dim m As Int32 = 0
                                    For ij As Int32 = 0 To arrindex.Count - 1
                                        Dim updatepos As Int32 = arrindex(ij)
                                        updatepos = updatepos - 1
                                        Dim updatedStr As String
                                        updatedStr = SelectedCell.Value
                                        updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                        SelectedCell.Value = updatedStr
                                        m = m + Txt_TextToAdd.Text.Length
                                    Next
                                Catch ex As Exception
                                    SelectedCell.Value = SelectedCell.Value
                                End Try
                            ElseIf (Cbo_OnlyAddTo.SelectedItem = "After numeric character") Then
                                Dim aStrText As String = SelectedCell.Value
                                Dim aCArr() As Char = aStrText.ToCharArray
                                Dim AddingIndex As String = Nothing
                                For aCtr As Int32 = 0 To aCArr.Length - 1
                                    If Char.IsNumber(aCArr(aCtr)) = True Then
                                        AddingIndex = AddingIndex & CStr(aCtr + 1) & ","
                                    End If
                                Next

                                Try
                                    AddingIndex = AddingIndex.TrimEnd(",")
                                    Dim arrindex() As String
                                    arrindex = AddingIndex.Split(",")
                                    Dim m As Int32 = 0
                                    For ij As Int32 = 0 To arrindex.Count - 1
                                        Dim updatepos As Int32 = arrindex(ij)
                                        updatepos = updatepos
                                        Dim updatedStr As String
                                        updatedStr = SelectedCell.Value
                                        updatedStr = updatedStr.Insert(updatepos + m, Txt_TextToAdd.Text)
                                        SelectedCell.Value = updatedStr
                                        m = m + Txt_TextToAdd.Text.Length
                                    Next
                                Catch ex As Exception
                                    SelectedCell.Value = SelectedCell.Value
                                End Try
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' After an error the progress bar is ended here and the message shown. Execution then
            ' continues to the closing lines, so the dialog closes whether or not the rewrite
            ' finished.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        EndProgressBar()
        Me.Close()
        ' Alerts and screen updating are switched back on after the dialog closes, undoing the
        ' settings made before the rewrite.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        ' Sets alerts and screen updating back to True even though cancelling changes no cells, so
        ' either button leaves Excel with both switched on.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' Picks the help file by eCAAT_TS_SelectState; both branches open the same topic anchor
        ' inside the chosen file.
        If eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FormatCells.html#IDH_AddText")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FormatCells.html#IDH_AddText")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed by the Using block once it closes.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub Rb_SelectedFields_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
        ' Field mode shows the checklist group and hides the range group, and range mode does the
        ' reverse. Both target radios carry equivalent handlers, so whichever one fires leaves the
        ' same group visible.
        If Rb_SelectedFields.Checked = True Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
        ElseIf Rb_SelectedRange.Checked = True Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedRange.Checked = True Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
        ElseIf Rb_SelectedFields.Checked = True Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
        End If
    End Sub

    Private Sub Chk_AddDelimiters_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_AddDelimiters.CheckedChanged
        ' Unticking disables the delimiter combo, its label and the custom delimiter box. Ticking
        ' enables only the combo and label, leaving the custom box to the combo's Others choice.
        If (Chk_AddDelimiters.Checked = True) Then
            Cbo_AddDelimiters.Enabled = True
            Label9.Enabled = True
        ElseIf (Chk_AddDelimiters.Checked = False) Then
            Cbo_AddDelimiters.Enabled = False
            Txt_AddDelimiters.Enabled = False
            Label9.Enabled = False
        End If
    End Sub

    Private Sub Cbo_AddDelimiters_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbo_AddDelimiters.SelectedIndexChanged
        ' The custom delimiter box is editable only while Others is selected, matched without
        ' regard to case.
        If Cbo_AddDelimiters.SelectedItem = "Others" Then
            Txt_AddDelimiters.Enabled = True
        Else
            Txt_AddDelimiters.Enabled = False
        End If
    End Sub
End Class
