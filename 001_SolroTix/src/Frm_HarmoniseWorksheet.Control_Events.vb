' Event handlers for a worksheet-harmonising form in an Excel add-in. Option checkboxes enable the
' inputs that depend on them, and select-all boxes set fixed groups of options. The sheet radio
' buttons show the multiple-sheet group and refill the sheet lists from the active workbook. An
' in-place edit box renames ListBox1 items, and two routines delete fully empty rows and columns
' of the active sheet. CreateEditBox must run before EditOver or FocusOver, because it sets the
' itemSelected index and the ListBox1 reference that they write back through.
Option Compare Text
Partial Public Class Frm_HarmoniseWorksheet
    Inherits System.Windows.Forms.Form

    Private Sub Chk_RemoveTopXRows_Click(sender As Object, e As EventArgs) Handles Chk_RemoveTopXRows.Click
    End Sub

    ''' <summary>
    ''' Handling CheckedChanged as well as Click keeps the text box in step when Checked is set in
    ''' code, as the select-all handlers do.
    ''' </summary>
    Private Sub Chk_NameBlankColumn_Click(sender As Object, e As EventArgs) Handles Chk_NameBlankColumn.Click, Chk_NameBlankColumn.CheckedChanged
        If Chk_NameBlankColumn.Checked = True Then
            Txt_NameBlankColumn.Enabled = True
        Else
            Txt_NameBlankColumn.Enabled = False
        End If
    End Sub

    Private Sub Txt_RemoveTopXRows_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_RemoveTopXRows.KeyPress
        ' Control characters are let through so Backspace and similar keys still work; any other
        ' non-digit keystroke is swallowed.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Chk_RemoveSubTotal_Click(sender As Object, e As EventArgs) Handles Chk_RemoveSubTotal.Click
        If Chk_RemoveSubTotal.Checked = True Then
            Cbo_SubTotalTextName.Enabled = True
            Cbo_ColumnNo.Enabled = True
        Else
            Cbo_SubTotalTextName.Enabled = False
            Cbo_ColumnNo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Passes the chosen item to the Frm_Harmonise_DeleteRows dialog through
    ''' HarmoniseSheet_SubTotalName and reads the result back from HarmoniseSheet_SubTotal once the
    ''' modal dialog closes.
    ''' </summary>
    Private Sub listBox1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)

        ' The index is captured before the dialog opens so the new value can be put back at the
        ' same position after the old item is removed.
        Dim index As Integer = ListBox1.SelectedIndex
        HarmoniseSheet_SubTotalName = ListBox1.SelectedItem
        Dim frm As New Frm_Harmonise_DeleteRows
        frm.ShowDialog()
        Dim ValueSelected As Object = HarmoniseSheet_SubTotal
        If Not ValueSelected = Nothing Then
            ListBox1.Items.Remove(ListBox1.SelectedItem)
            ListBox1.Items.Insert(index, ValueSelected)
        End If
    End Sub
    ''' <summary>
    ''' Overlays editBox on the selected item of the list box that raised the key event, so the item
    ''' can be edited in place.
    ''' </summary>
    Private Sub CreateEditBox(ByVal sender As Object)
        ListBox1 = DirectCast(sender, ListBox)
        itemSelected = ListBox1.SelectedIndex
        ' SelectedIndex is -1 when nothing is selected, so there is no item rectangle to cover.
        If itemSelected < 0 Then Exit Sub
        Dim bounds As Rectangle = ListBox1.GetItemRectangle(itemSelected)
        Dim s As String = DirectCast(ListBox1.Items(itemSelected), String)
        ' Item rectangles are in list-box client coordinates, which is why editBox is added to the
        ' list box's own Controls. For example, bounds (0, 30, 120, 15) give a box at (delta, 30 +
        ' delta) sized 110 by 15 - delta.
        editBox.Location = New Point(bounds.X + delta, bounds.Y + delta)
        editBox.Size = New Size(bounds.Width - 10, bounds.Height - delta)
        editBox.Show()
        ListBox1.Controls.AddRange(New Control() {editBox})
        editBox.Text = s
        editBox.Focus()
        editBox.SelectAll()
        ' The handlers are removed before being added again so that opening the editor repeatedly
        ' never attaches them twice. Delegates for the same method on the same instance compare
        ' equal, so the new delegate removes the earlier one.
        RemoveHandler editBox.KeyPress, New KeyPressEventHandler(AddressOf EditOver)
        RemoveHandler editBox.LostFocus, New EventHandler(AddressOf FocusOver)
        AddHandler editBox.KeyPress, New KeyPressEventHandler(AddressOf EditOver)
        AddHandler editBox.LostFocus, New EventHandler(AddressOf FocusOver)
    End Sub

    ''' <summary>
    ''' Losing focus commits the edit, so clicking elsewhere keeps the typed text.
    ''' </summary>
    Private Sub FocusOver(ByVal sender As Object, ByVal e As EventArgs)
        ListBox1.Items.Item(itemSelected) = editBox.Text
        editBox.Hide()
    End Sub

    Private Sub EditOver(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ' Keys.Enter and Keys.Escape have the same numeric codes as the Enter and Escape
        ' characters, 13 and 27, so the key codes can be compared with Asc of the typed character.
        If Asc(e.KeyChar) = CInt(Keys.Enter) Then
            ListBox1.Items.Item(itemSelected) = editBox.Text
            editBox.Hide()
        End If

        If Asc(e.KeyChar) = CInt(Keys.Escape) Then
            ' The text is reset before hiding. If hiding moves focus and raises LostFocus,
            ' FocusOver then writes the unchanged text back, so the cancel holds.
            editBox.Text = CStr(ListBox1.Items.Item(itemSelected))
            editBox.Hide()
        End If
    End Sub

    Private Sub listBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        If Asc(e.KeyChar) = CInt(Keys.Enter) Then CreateEditBox(sender)
    End Sub

    Private Sub listBox1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        ' F2 raises no KeyPress, so it is caught in KeyDown. KeyData includes modifier flags, so
        ' Shift+F2 or Ctrl+F2 does not match.
        If e.KeyData = Keys.F2 Then CreateEditBox(sender)

    End Sub

    ''' <summary>
    ''' Sets 17 option boxes together. Setting Chk_NameBlankColumn and Chk_RemoveSubTotal also runs
    ''' their CheckedChanged handlers, which enable or disable their dependent inputs.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click
        If Chk_SelectAll.Checked = True Then
            Chk_WorkbookName.Checked = True
            Chk_WorksheetName.Checked = True
            Chk_RemoveTopXRows.Checked = True
            Chk_UnmergeColumnHeading.Checked = True
            Chk_RemoveEmptyColumns.Checked = True
            Chk_RemoveBlankColumns.Checked = True
            Chk_VerifyColumnName.Checked = True
            Chk_NameBlankColumn.Checked = True
            Chk_UniqueColumnHeadings.Checked = True
            Chk_RemoveEmptyRows.Checked = True
            Chk_RemoveSubTotal.Checked = True
            Chk_RemoveObject_Images.Checked = True
            Chk_RetainOriginalCopyOfWorkbook.Checked = True
            Chk_UnmergeAllData.Checked = True
            Chk_HeaderRow.Checked = True
            Chk_RemoveLeadingTrailingSpaces.Checked = True
            Chk_RemoveHyperLink.Checked = True
        Else
            Chk_WorkbookName.Checked = False
            Chk_WorksheetName.Checked = False
            Chk_RemoveTopXRows.Checked = False
            Chk_UnmergeColumnHeading.Checked = False
            Chk_RemoveEmptyColumns.Checked = False
            Chk_RemoveBlankColumns.Checked = False
            Chk_VerifyColumnName.Checked = False
            Chk_NameBlankColumn.Checked = False
            Chk_UniqueColumnHeadings.Checked = False
            Chk_RemoveEmptyRows.Checked = False
            Chk_RemoveSubTotal.Checked = False
            Chk_RemoveObject_Images.Checked = False
            Chk_RetainOriginalCopyOfWorkbook.Checked = False
            Chk_UnmergeAllData.Checked = False
            Chk_HeaderRow.Checked = False
            Chk_RemoveLeadingTrailingSpaces.Checked = False
            Chk_RemoveHyperLink.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Covers 13 options. It includes chk_RemoveBlankRows, which Select All does not set, and
    ''' leaves out workbook name, top rows, subtotals, header row and hyperlinks. Unchecking it
    ''' clears those 13 even if Select All checked them.
    ''' </summary>
    Private Sub Chk_SelectBasicAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectBasicAll.Click
        If Chk_SelectBasicAll.Checked = True Then
            Chk_WorksheetName.Checked = True
            Chk_UnmergeColumnHeading.Checked = True
            Chk_RemoveEmptyColumns.Checked = True
            Chk_RemoveBlankColumns.Checked = True
            chk_RemoveBlankRows.Checked = True
            Chk_VerifyColumnName.Checked = True
            Chk_NameBlankColumn.Checked = True
            Chk_UniqueColumnHeadings.Checked = True
            Chk_RemoveEmptyRows.Checked = True
            Chk_RemoveObject_Images.Checked = True
            Chk_RetainOriginalCopyOfWorkbook.Checked = True
            Chk_UnmergeAllData.Checked = True
            Chk_RemoveLeadingTrailingSpaces.Checked = True
        Else
            Chk_WorksheetName.Checked = False
            Chk_UnmergeColumnHeading.Checked = False
            Chk_RemoveEmptyColumns.Checked = False
            Chk_RemoveBlankColumns.Checked = False
            chk_RemoveBlankRows.Checked = False
            Chk_VerifyColumnName.Checked = False
            Chk_NameBlankColumn.Checked = False
            Chk_UniqueColumnHeadings.Checked = False
            Chk_RemoveEmptyRows.Checked = False
            Chk_RemoveObject_Images.Checked = False
            Chk_RetainOriginalCopyOfWorkbook.Checked = False
            Chk_UnmergeAllData.Checked = False
            Chk_RemoveLeadingTrailingSpaces.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so the lists are rebuilt whenever the choice
    ''' flips, and any earlier sheet ticks are lost.
    ''' </summary>
    Private Sub Rb_MultipleSheets_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MultipleSheets.CheckedChanged
        If Rb_SingleSheet.Checked Then
            Grp_Multiple.Visible = False
        ElseIf Rb_MultipleSheets.Checked Then
            Grp_Multiple.Visible = True
        End If

        Dim TotalSheets As Integer
        TotalSheets = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
        ListBox2.Items.Clear()
        Clb_listofSheets.Items.Clear()
        ' Workbook sheets are indexed from 1. Each name is stripped of "$" before it is shown in
        ' both lists.
        For i As Integer = 1 To TotalSheets
            Dim TempSheets As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString  'Name of the worksheet 
            TempSheets = TempSheets.Replace("$", "")
            ListBox2.Items.Add(TempSheets)
            Clb_listofSheets.Items.Add(TempSheets)
        Next

    End Sub

    ''' <summary>
    ''' Both radio handlers apply the same visibility rule, so the group ends up right whichever of
    ''' the two events runs last.
    ''' </summary>
    Private Sub Rb_SingleSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SingleSheet.CheckedChanged
        If Rb_SingleSheet.Checked Then
            Grp_Multiple.Visible = False
        ElseIf Rb_MultipleSheets.Checked Then
            Grp_Multiple.Visible = True
        End If
    End Sub

    Private Sub Chk_Select_AllSheets_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Select_AllSheets.CheckedChanged
        If Chk_Select_AllSheets.Checked Then
            For i As Integer = 0 To Clb_listofSheets.Items.Count - 1
                Clb_listofSheets.SetItemChecked(i, True)
            Next
        Else
            For i As Integer = 0 To Clb_listofSheets.Items.Count - 1
                Clb_listofSheets.SetItemChecked(i, False)
            Next
        End If

    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged

    End Sub

    Private Sub Chk_SubTotal_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SubTotal_SelectAll.Click
        ' Selects or deselects every item in ListBox1 to match the box.
        If Chk_SubTotal_SelectAll.Checked Then
            For i As Integer = 0 To ListBox1.Items.Count - 1
                ListBox1.SetSelected(i, True)
            Next
        Else

            For i As Integer = 0 To ListBox1.Items.Count - 1
                ListBox1.SetSelected(i, False)
            Next
        End If
    End Sub

    Private Sub Chk_RemoveSubTotal_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_RemoveSubTotal.CheckedChanged
        ' Both branches clear any ListBox1 selection, so toggling subtotal removal always starts
        ' with no items selected.
        If Chk_RemoveSubTotal.Checked Then
            Cbo_SubTotalTextName.Enabled = True
            Cbo_ColumnNo.Enabled = True
            For i As Integer = 0 To ListBox1.Items.Count - 1
                ListBox1.SetSelected(i, False)
            Next
        Else
            Cbo_SubTotalTextName.Enabled = False
            Cbo_ColumnNo.Enabled = False
            For i As Integer = 0 To ListBox1.Items.Count - 1
                ListBox1.SetSelected(i, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deletes rows of the active sheet for which CountA is 0, that is, rows with no values or
    ''' formulas. It calls EndPrb whether or not an exception occurs and does not report the error.
    ''' </summary>
    Private Sub EmpRow()
        Try
            Dim rowNum As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            ' The loop walks upward so that deleting a row shifts only rows that have already been
            ' checked.
            For Row As Long = rowNum To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(Row)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(Row).entirerow.delete()
                End If
            Next

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndPrb()
        Catch ex As Exception
            EndPrb()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes columns of the active sheet that CountA finds empty, walking from the last used
    ''' column back to column A so deletions never shift columns not yet visited. Any exception is
    ''' shown in an error message box.
    ''' </summary>
    Private Sub EmpCol()
        Try
            ' The last used column is the first column plus the column count minus one. For a used
            ' range of C:F this gives 3 + 4 - 1 = 6.
            Dim ColNum As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
            For Col As Long = ColNum To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(Col)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(Col).EntireColumn.Delete()
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
