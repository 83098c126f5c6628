' Backs part of an Excel add-in form: four buttons reorder the entries of Chk_Sec_ListofWorkSheet,
' two check boxes check or uncheck a whole list, a radio button lists the files of a chosen
' folder, and picking one of them opens that workbook to add its sheet names to
' Chk_Sec_ListofWorkSheet1. SingleWorkBook1 finds the text in Txt_CellContent on each checked
' sheet, copies the matched cell or run, and stacks the copies on a new sheet. Handlers share
' class fields: xDirect is set by the folder pick and read when a workbook is opened, and FileName
' names the output sheet for the whole collation loop. Option Compare Text makes every "=" string
' test below ignore case.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Sec_FullUp_Click(sender As Object, e As EventArgs) Handles Btn_Sec_FullUp.Click
        Try
            ' The test compares values, so an entry whose text matches the first entry's (ignoring
            ' case) also counts as already on top. With no selection or an empty list an exception
            ' is thrown and the empty Catch turns the click into a no-op.
            If Chk_Sec_ListofWorkSheet.SelectedItem = Chk_Sec_ListofWorkSheet.Items(0) Then Exit Sub
            Dim WasChecked As Boolean = Chk_Sec_ListofWorkSheet.GetItemChecked(Chk_Sec_ListofWorkSheet.SelectedIndex)
            ' A copy goes in at 0 and the original is removed by SelectedIndex, which relies on
            ' the selection having moved down one with the insert; the check state read above is
            ' then set on the new top entry.
            Chk_Sec_ListofWorkSheet.Items.Insert(0, Chk_Sec_ListofWorkSheet.Items(Chk_Sec_ListofWorkSheet.SelectedIndex))
            Chk_Sec_ListofWorkSheet.Items.RemoveAt(Chk_Sec_ListofWorkSheet.SelectedIndex)
            Chk_Sec_ListofWorkSheet.SetItemChecked(0, WasChecked)
            Chk_Sec_ListofWorkSheet.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Sec_Up_Click(sender As Object, e As EventArgs) Handles Btn_Sec_Up.Click
        Try
            If Chk_Sec_ListofWorkSheet.SelectedItem = Chk_Sec_ListofWorkSheet.Items(0) Then Exit Sub
            Dim NeighbourIndex As Integer = Chk_Sec_ListofWorkSheet.SelectedIndex
            ' Rather than moving the selected entry, this moves the entry above it below it, so
            ' the selected entry's own check state is never touched; only the neighbour's state
            ' needs carrying over.
            Dim NeighbourChecked As Boolean = Chk_Sec_ListofWorkSheet.GetItemChecked(NeighbourIndex - 1)
            ' Trace [A,B,C] with C selected (index 2): a copy of B goes to index 3 giving
            ' [A,B,C,B], removing index 1 gives [A,C,B], and B's saved state is set at index 2.
            Chk_Sec_ListofWorkSheet.Items.Insert(Chk_Sec_ListofWorkSheet.SelectedIndex + 1, Chk_Sec_ListofWorkSheet.Items(Chk_Sec_ListofWorkSheet.SelectedIndex - 1))
            Chk_Sec_ListofWorkSheet.Items.RemoveAt(Chk_Sec_ListofWorkSheet.SelectedIndex - 1)
            Chk_Sec_ListofWorkSheet.SetItemChecked(NeighbourIndex, NeighbourChecked)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Sec_Down_Click(sender As Object, e As EventArgs) Handles Btn_Sec_Down.Click
        Try
            Dim LastIndex As Integer = Chk_Sec_ListofWorkSheet.Items.Count - 1
            If Chk_Sec_ListofWorkSheet.SelectedItem = Chk_Sec_ListofWorkSheet.Items(LastIndex) Then Exit Sub
            Dim NeighbourIndex As Integer = Chk_Sec_ListofWorkSheet.SelectedIndex
            ' Mirror of the Up button: the entry below the selection is moved above it, carrying
            ' only that neighbour's check state.
            Dim NeighbourChecked As Boolean = Chk_Sec_ListofWorkSheet.GetItemChecked(NeighbourIndex + 1)
            ' Trace [A,B,C] with A selected: a copy of B goes to index 0 giving [B,A,B,C]; with
            ' the selection now on A at 1, removing index 2 gives [B,A,C] and B's state is set at
            ' 0.
            Chk_Sec_ListofWorkSheet.Items.Insert(Chk_Sec_ListofWorkSheet.SelectedIndex, Chk_Sec_ListofWorkSheet.Items(Chk_Sec_ListofWorkSheet.SelectedIndex + 1))
            Chk_Sec_ListofWorkSheet.Items.RemoveAt(Chk_Sec_ListofWorkSheet.SelectedIndex + 1)
            Chk_Sec_ListofWorkSheet.SetItemChecked(NeighbourIndex, NeighbourChecked)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Sec_FullDown_Click(sender As Object, e As EventArgs) Handles Btn_Sec_FullDown.Click
        Try
            Dim LastIndex As Integer = Chk_Sec_ListofWorkSheet.Items.Count - 1
            If Chk_Sec_ListofWorkSheet.SelectedItem = Chk_Sec_ListofWorkSheet.Items(LastIndex) Then Exit Sub
            Dim WasChecked As Boolean = Chk_Sec_ListofWorkSheet.GetItemChecked(Chk_Sec_ListofWorkSheet.SelectedIndex)
            ' The copy goes after the selected entry, so SelectedIndex still points at the
            ' original for the removal. Trace [A,B,C] with A selected: [A,B,C,A], then [B,C,A],
            ' and A's state and the selection land on index 2.
            Chk_Sec_ListofWorkSheet.Items.Insert(LastIndex + 1, Chk_Sec_ListofWorkSheet.Items(Chk_Sec_ListofWorkSheet.SelectedIndex))
            Chk_Sec_ListofWorkSheet.Items.RemoveAt(Chk_Sec_ListofWorkSheet.SelectedIndex)
            Chk_Sec_ListofWorkSheet.SetItemChecked(LastIndex, WasChecked)
            Chk_Sec_ListofWorkSheet.SelectedIndex = LastIndex
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_CellRef_Clear_Click(sender As Object, e As EventArgs) Handles Btn_CellRef_Clear.Click
        Try
            ' Empties only the list the four move buttons act on.
            Chk_Sec_ListofWorkSheet.Items.Clear()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_SelectAll1_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll1.CheckedChanged
        ' Hands the whole primary list to GlobalVariable1 in one call; a Boolean has no third
        ' state, so the ElseIf covers every other case.
        If Chk_SelectAll1.Checked = True Then
            GlobalVariable1.SelectAll(Chk_ListofWorkSheet1)
        ElseIf Chk_SelectAll1.Checked = False Then
            GlobalVariable1.UnSelectAll(Chk_ListofWorkSheet1)
        End If
    End Sub

    Private Sub Rb_Aggregate2Workbooks1_Click(sender As Object, e As EventArgs) Handles Rb_Aggregate2Workbooks1.Click
        If Rb_Aggregate2Workbooks1.Checked = True Then
            GroupBox4.Visible = True
            GroupBox5.Visible = True
            Label13.Visible = True
            Label16.Visible = True
            ' The active workbook's name is kept so that file is left out of the list below.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Try
                Cbo_Sec_Workbook1.Items.Clear()
                Cbo_Sec_Workbook1.Items.Add("-Select Secondary Workbook-")
                Dim FolderDialog As New FolderBrowserDialog
                If FolderDialog.ShowDialog() = DialogResult.OK Then
                    ' Count() here counts the characters of the path, so an empty path adds
                    ' nothing beyond the placeholder.
                    If FolderDialog.SelectedPath.Count() <> 0 Then
                        xDirect = FolderDialog.SelectedPath & "\"
                        ' Dir with a folder returns its first plain file name and each later Dir()
                        ' call the next, ending with an empty string; the list is not limited to
                        ' workbooks.
                        xFname = Dir(xDirect, FileAttribute.Normal)
                        If Cp = xFname Then
                            ' The combo never holds this name, so Remove finds nothing and the
                            ' active workbook is simply skipped.
                            Cbo_Sec_Workbook1.Items.Remove(xFname)
                        ElseIf xFname <> "" Then
                            Cbo_Sec_Workbook1.Items.Add(xFname)
                        End If
                        Do While xFname <> ""
                            xFname = Dir()
                            If Cp = xFname Then
                                Cbo_Sec_Workbook1.Items.Remove(xFname)
                            ElseIf xFname <> "" Then
                                Cbo_Sec_Workbook1.Items.Add(xFname)
                            End If
                        Loop
                        ' Selecting the placeholder raises SelectedIndexChanged, which only
                        ' records the placeholder text in CellCon.
                        Cbo_Sec_Workbook1.SelectedIndex = 0
                    End If
                Else
                    ' Cancelling the dialog leaves only the placeholder in the combo, with nothing
                    ' selected.
                    GlobalVariable1.EndProgressBar()
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Cbo_Sec_Workbook1.SelectedIndex = 0
        Else
            GroupBox4.Visible = False
            GroupBox5.Visible = False
            Label13.Visible = False
            Label16.Visible = False
        End If
    End Sub

    Private Sub Cbo_Sec_Workbook1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Sec_Workbook1.SelectedIndexChanged
        Try
            ' Every chosen entry, the placeholder included, is recorded once; with nothing
            ' selected ToString throws and the empty Catch skips this step.
            If Not CellCon.Contains(Cbo_Sec_Workbook1.SelectedItem.ToString()) Then CellCon.Add(Cbo_Sec_Workbook1.SelectedItem.ToString())
        Catch ex As Exception
        End Try
        Try
            ' Despite its name this holds the chosen file name, which the open, the suffix and the
            ' close all use.
            ActiveSheetName = Cbo_Sec_Workbook1.SelectedItem.ToString()
            If ActiveSheetName = "-Select Secondary Workbook-" Then
            Else
                ' The opened file becomes the active workbook, which is what the sheet count and
                ' loop below read from.
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim SheetCount As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                For g As Integer = 1 To SheetCount
                    SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(g).Name
                    ' Each sheet name gets "_" and the file name appended, so sheet "Data" in
                    ' "Q1.xlsx" is listed as "Data_Q1.xlsx" and cannot be confused with a
                    ' same-named sheet of another file; repeats are not added again.
                    SheetName = SheetName & "_" & ActiveSheetName
                    If Not Chk_Sec_ListofWorkSheet1.Items.Contains(SheetName) Then Chk_Sec_ListofWorkSheet1.Items.Add(SheetName)
                Next
                ' The workbook is closed by its file name after its sheets are listed, so choosing
                ' files one after another keeps adding to the list.
                CType(Globals.ThisAddIn.Application.Workbooks(ActiveSheetName), Excel._Workbook).Close()
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_Sec_SelectAll1_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Sec_SelectAll1.CheckedChanged
        If Chk_Sec_SelectAll1.Checked = True Then
            GlobalVariable1.SelectAll(Chk_Sec_ListofWorkSheet1)
        ElseIf Chk_Sec_SelectAll1.Checked = False Then
            GlobalVariable1.UnSelectAll(Chk_Sec_ListofWorkSheet1)
        End If
    End Sub

    Private Sub SingleWorkBook1()
        If Txt_CellContent.Text = Nothing Then
            ErrorProvider1.SetError(Txt_CellContent, "Please enter cell content")
        Else
            If Chk_ListofWorkSheet1.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select atleast one worksheet to perform this function", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' The new sheet goes straight after the active sheet and becomes active, so
                    ' the renaming below acts on it.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                    Try
                        FileName = "Collate"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
                    Catch ex As Exception
                        ' If "Collate" cannot be used, for example because a sheet already has it,
                        ' the current minute is appended; if that also fails the outer Catch
                        ' reports it.
                        FileName = "Collate_" & Now.Minute
                        Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
                    End Try
                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                    Globals.ThisAddIn.Application.Cells(1, 1) = "Worksheet Name"
                    Dim Cnt As Long = 1
                    Dim Cnt1 As Long = 1
                    GlobalVariable1.STartProgressBar()
                    For j As Integer = 0 To Chk_ListofWorkSheet1.CheckedItems.Count - 1
                        ' Read while the output sheet is still active: one past its used rows is
                        ' where this sheet's block starts. With only the header row k is 2; after
                        ' a three-row block it is 5, so blocks stack without overlap.
                        Dim k As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                        Cnt = Cnt + 1
                        Cnt1 = Cnt1 + 1
                        SheetName = Chk_ListofWorkSheet1.CheckedItems(j).ToString()
                        Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                        Try
                            ' A part-match, case-insensitive search of formulas starting at the
                            ' active cell; when nothing matches Find returns Nothing, the Select
                            ' call throws, and the Catch below reports the sheet and moves to the
                            ' next one.
                            Globals.ThisAddIn.Application.Cells.Find(Txt_CellContent.Text, Globals.ThisAddIn.Application.ActiveCell, Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False, , False).Select()
                            Addr = Globals.ThisAddIn.Application.Selection.Address
                            ' Dropping the "$" signs turns "$B$4" into "B4" for the range text
                            ' built below.
                            Addr = Addr.Replace("$", "")
                            Globals.ThisAddIn.Application.Range(Addr).Select()
                            If Rb_Row.Checked = True Then
                                ' End stops at the last filled cell before the first blank, so
                                ' only the unbroken run from the match is taken; a blank directly
                                ' after the match limits the copy to that cell.
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.Selection.Offset(0, 1)) > 0 Then
                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                                End If
                            ElseIf Rb_Column.Checked = True Then
                                ' The column option extends from the match down to the last filled
                                ' cell before the first blank, the same limit the row option has.
                                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                            ElseIf Rb_Cells.Checked = True Then
                                Globals.ThisAddIn.Application.Range(Addr).Select()
                            End If
                            Addr1 = Globals.ThisAddIn.Application.Selection.Address
                            Addr1 = Addr1.Replace("$", "")
                            Try
                                RangeFrom = Addr1.Split(":")(0)
                            Catch ex As Exception
                            End Try
                            Try
                                ' A single-cell selection has no ":" part, so the index fails and
                                ' the range collapses to that one cell, e.g. "B4" gives "B4" to
                                ' "B4".
                                RangeTo = Addr1.Split(":")(1)
                            Catch ex As Exception
                                RangeTo = RangeFrom
                            End Try
                        Catch ex As Exception
                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show(" " & SheetName & " : Cell content mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            Continue For
                        End Try
                        ' The copy is taken from the source sheet, which is still active at this
                        ' point.
                        Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        ' Column A names the source sheet and the block is pasted from column B on
                        ' the same row.
                        Globals.ThisAddIn.Application.Cells(k, 1).Value = SheetName
                        Globals.ThisAddIn.Application.Cells(k, 2).Select()
                        If Chk_Transpose1.Checked = True Then
                            ' A transposed row run is pasted downward from row k, so each matched
                            ' value gets its own row.
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                        Else
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                        End If
                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                    Next
                    Try
                        ' Any error from these two calls is ignored so the formatting below still
                        ' runs.
                        FillColumn()
                        EmpCol()
                    Catch ex As Exception
                    End Try
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                    ' The form closes only once every checked sheet has been handled; Excel's
                    ' alert and screen settings are restored here and also in the Catch, so
                    ' neither path leaves them off.
                    Me.Close()
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                Catch ex As Exception
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End Try
            End If
        End If
    End Sub

End Class
