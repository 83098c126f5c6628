' Collects one named column, or a list of named columns, from each worksheet checked on the form
' into a new sheet of the active workbook. That sheet is named Collate, or Collate_ followed by
' the current minute when that name is taken. For each sheet, a whole-cell, case-insensitive
' search finds the header, and the cells from the row below it down to the sheet's last used row
' are copied. Each block is pasted, optionally transposed, beside (column-wise) or below
' (row-wise) what the collate sheet already holds, next to a cell holding the sheet's name.
' Placement is driven by the collate sheet's used range, re-read on each pass, and the code moves
' between sheets by selecting them, so every step acts on whatever sheet and cell are active at
' that moment.
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads all its choices from the form's controls: the checked sheets, the single-column or
    ''' multiple-column option (Cbo_ColName or SelectMultipleCol), the column-wise or row-wise
    ''' layout and the transpose box.
    ''' </summary>
    Private Sub SingleWorkBook2()
        Try
            ' The check is made before any sheet is added, so an empty selection leaves the
            ' workbook untouched; the surrounding Try drops any error from reading the list.
            If Chk_ListofWorkSheet2.CheckedItems.Count = 0 Then
                Me.ErrorProvider1.SetError(Chk_ListofWorkSheet2, "Please select at least one column to perform this function")
                Return
            End If
        Catch ex As Exception

        End Try

        '*************Single Column one Work sheet***************
        If Rb_SingleColumn.Checked = True Then
            ' If the name is absent, Find returns Nothing and the Select call on it throws. The
            ' Catch of this block then reports the mismatch and returns before any sheet is
            ' created.
            Try
                Dim ActvRng1 As String = Nothing
                ' The block address is worked out here from the sheet active when this runs, and
                ' again on every checked sheet from the header found there. The search matches the
                ' whole cell, case-insensitively, so "Amount" does not match "Net Amount".
                Globals.ThisAddIn.Application.Cells.Find(What:=Cbo_ColName.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                ' The found cell is the selection, so its absolute address looks like "$C$3";
                ' split on "$" it yields "", "C" and "3", kept by the next steps as the column
                ' letter and the row.
                Addr = Globals.ThisAddIn.Application.Selection.Address
                Try
                    ActvRng1 = Split(Addr, "$")(0)
                Catch ex As Exception

                End Try

                Try
                    FrmRng = Split(Addr, "$")(1)
                Catch ex As Exception

                End Try

                Try
                    ToRng = Split(Addr, "$")(2)
                Catch ex As Exception

                End Try

                ' Adding one to the row steps below the header: row 3 becomes 4, and Comb becomes
                ' "C4", the first data cell, which is selected as the start of the block.
                ToRng = ToRng + 1
                Comb = FrmRng & ToRng
                Globals.ThisAddIn.Application.Range(Comb).Select()
                ' The block runs from the cell below the header down to the row of the sheet's
                ' last used cell, in the header's column only. A header at $C$3 with the last
                ' cell at F120 gives C4:C120.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell).Row, Globals.ThisAddIn.Application.ActiveCell.Column)).Select()
                Addr1 = Globals.ThisAddIn.Application.Selection.Address
                ' "$B$4:$B$120" becomes "B4:B120", which splits into RangeFrom "B4" and RangeTo
                ' "B120".
                Addr1 = Addr1.Replace("$", "")
                Try
                    RangeFrom = Split(Addr1, ":")(0)
                Catch ex As Exception

                End Try

                Try
                    RangeTo = Split(Addr1, ":")(1)
                Catch ex As Exception

                End Try

            Catch ex As Exception
                ' Any failure in the block above, most often a header not found on the active
                ' sheet, lands here, and the method returns with nothing added to the workbook.
                MessageBox.Show(" " & Cbo_ColName.Text & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End Try

            Try
                ' With alerts off, Excel raises no prompts while the sheet is added and pasted
                ' into; the closing lines and the final Catch of this block turn both settings
                ' back on.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' The new sheet goes right after the active one and becomes the active sheet,
                ' which is why the next step can rename it through ActiveSheet.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                Try
                    FileName = "Collate"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
                Catch ex As Exception
                    ' Excel refuses a sheet name already in the workbook, so the minute of the
                    ' current hour is appended, e.g. "Collate_7" at 10:07; a clash on that name
                    ' too is not handled here and reaches the outer Catch of this block.
                    FileName = "Collate_" & Now.Minute
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
                End Try

                Globals.ThisAddIn.Application.Sheets(FileName).Select()

                ' Row-wise output needs one fixed caption over column A, where every sheet's name
                ' goes; column-wise output writes its captions per sheet inside the loop.
                If Rb_Colwise.Checked = True Then

                ElseIf Rb_Rowwise.Checked = True Then
                    Globals.ThisAddIn.Application.Cells(1, 1) = "Worksheet Name"
                End If

                Dim c As Long = 1
                Dim n As Long = 1
                STartProgressBar()
                Try

                    If Rb_Colwise.Checked = True Then
                        ' Column-wise layout: each checked sheet gets a pair of columns on the
                        ' collate sheet, one with the sheet name and one with the copied values,
                        ' placed right of what is already there.
                        For j = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                            Dim p As Integer
                            Dim q As Integer
                            p = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                            ' q is read while the collate sheet is active (it is selected before
                            ' the loop and again at the end of each pass) and is one past the
                            ' column count of its used range. On the fresh, empty sheet the used
                            ' range is just A1, so q is 2.
                            q = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count + 1
                            c = c + 1
                            n = n + 1
                            SheetName = Chk_ListofWorkSheet2.CheckedItems(j).ToString()
                            ' Find begins after whatever cell is active on this sheet and wraps
                            ' around, so with duplicate headers the match depends on that cell; a
                            ' successful pass leaves its source sheet with A1 selected.
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                            Try
                                Dim FoundCol As String = Nothing
                                FoundCol = Globals.ThisAddIn.Application.Cells.Find(What:=Cbo_ColName.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Catch ex As Exception
                                ' A missing header throws at the Select on Nothing. The progress
                                ' bar is stopped and the sheet named, and the jump to LL1 skips
                                ' the copy and FillColumn for this sheet only, while the loop goes
                                ' on with the next sheet.
                                EndProgressBar()
                                MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo LL1
                            End Try
                            ' The block runs from below this sheet's header to its last used row.
                            RangeFrom = Globals.ThisAddIn.Application.ActiveCell.Offset(1, 0).Address(False, False)
                            ' Address(False, False) gives relative addresses without "$", such as
                            ' "C4" and "C120", which are joined into the range copied below.
                            RangeTo = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell).Row, Globals.ThisAddIn.Application.ActiveCell.Column).Address(False, False)

                            ' The copy is taken while the source sheet is still active; the paste
                            ' then targets the cell selected on the collate sheet.
                            Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo & "").Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            ' The sheet name sits at row 2 of column q under the "Worksheet Name"
                            ' caption, and the values start beside it at row 2 of column q+1 under
                            ' the chosen column name; with q = 2 that is B2, and values from C2.
                            Globals.ThisAddIn.Application.Cells(2, q).Value = SheetName
                            Globals.ThisAddIn.Application.Cells(2, q + 1).Select()
                            Globals.ThisAddIn.Application.Cells(1, q).Value = "Worksheet Name"
                            Globals.ThisAddIn.Application.Cells(1, q + 1).Value = Cbo_ColName.SelectedItem.ToString
                            ' With Transpose, the copied column is pasted as a single row running
                            ' right from the target cell, so a sheet's values fill one row instead
                            ' of one column.
                            If Chk_Transpose2.Checked = True Then
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                            Else
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                            End If
                            FillColumn()
LL1:
                            ' Both the normal path and the skip land here, bringing the collate
                            ' sheet back to the front so the next pass measures its used range.
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Next

                    ElseIf Rb_Rowwise.Checked = True Then
                        ' Row-wise layout: each sheet's block goes under what the collate sheet
                        ' already holds, with the sheet name in column A and the values from
                        ' column B.
                        For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                            Dim r As Integer
                            ' r is one past the used rows of the collate sheet, so it is 2 when
                            ' only the A1 caption is present. For example, 117 values pasted
                            ' untransposed fill B2:B118, and the next sheet starts at row 119.
                            r = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                            c = c + 1
                            n = n + 1
                            SheetName = Chk_ListofWorkSheet2.CheckedItems(i).ToString()
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                            ' Selecting A1 first makes the by-rows search start just after A1, so
                            ' the first match from the top of the sheet is found, with A1 itself
                            ' checked last.
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                            Try
                                Dim FoundCol As String = Nothing
                                FoundCol = Globals.ThisAddIn.Application.Cells.Find(What:=Cbo_ColName.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Catch ex As Exception
                                ' As in the column-wise loop, a missing header stops the progress
                                ' bar, names the sheet and skips only that sheet's copy.
                                EndProgressBar()
                                MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo LL2
                            End Try
                            RangeFrom = Globals.ThisAddIn.Application.ActiveCell.Offset(1, 0).Address(False, False)
                            RangeTo = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell).Row, Globals.ThisAddIn.Application.ActiveCell.Column).Address(False, False)

                            Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo & "").Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            Globals.ThisAddIn.Application.Cells(r, 1).Value = SheetName
                            ' B1 gets the same caption again on every pass; only the sheet name
                            ' and paste position move down with r.
                            Globals.ThisAddIn.Application.Cells(1, 2).Value = Cbo_ColName.SelectedItem.ToString
                            Globals.ThisAddIn.Application.Cells(r, 2).Select()
                            If Chk_Transpose2.Checked = True Then
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                            Else
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                            End If
LL2:
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Next
                    End If

                Catch ex As Exception
                    ' An error in either loop ends that loop at once; the message names the sheet
                    ' being handled, and the steps below still tidy and format the collate sheet.
                    MessageBox.Show(" " & SheetName & " : " & ex.Message, "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                Try
                    ' Errors from EmpCol and FillColumn are dropped so that the formatting and
                    ' cleanup below still run.
                    EmpCol()
                    FillColumn()
                Catch ex As Exception

                End Try

                ' Formatting applies to whichever sheet is active: its tab is coloured, row 1 with
                ' the captions is bolded and centred vertically, and all columns are autofitted.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Me.Close()
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                ' Any error escaping the steps above, including a clash on both sheet names,
                ' restores alerts and screen updating before Excel's message is shown.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(ex.Message, "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            '*************Multiple Sheet : Multiple Coulmn Name***************
        ElseIf Rb_MultipleColName.Checked = True Then

            ' Here the collate sheet is added straight away, without first searching the active
            ' sheet for a header.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))

            Try
                FileName = "Collate"
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            Catch ex As Exception
                FileName = "Collate_" & Now.Minute
                ' If the fallback name is taken as well, the settings are restored and the method
                ' returns, leaving the added sheet under the name Excel gave it.
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
                Catch ex1 As Exception
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex1.Message, "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End Try
            End Try

            Globals.ThisAddIn.Application.Sheets(FileName).Select()

            If Rb_Colwise.Checked = True Then

            ElseIf Rb_Rowwise.Checked = True Then
                Globals.ThisAddIn.Application.Cells(1, 1) = "Worksheet Name"
            End If

            Dim c As Long = 1
            Dim n As Long = 1
            STartProgressBar()
            Try

                If Rb_Colwise.Checked = True Then
                    ' Column-wise: q is read once per checked sheet, so that sheet's name goes in
                    ' column q and field i gets column q+1+i, all from row 2. With two fields on a
                    ' fresh sheet, the name goes in B and the fields in C and D.
                    For j = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1

                        Dim p As Integer
                        Dim q As Integer
                        p = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                        q = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count + 1
                        c = c + 1
                        n = n + 1

                        ' Fields are taken in SelectMultipleCol order, and each header is searched
                        ' for afresh on the same source sheet.
                        For i = 0 To SelectMultipleCol.Count - 1
                            FldName = SelectMultipleCol.Item(i).ToString
                            SheetName = Chk_ListofWorkSheet2.CheckedItems(j).ToString()
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                            Try
                                Dim FoundCol As String = Nothing
                                ' For every field after the first, the search starts just after
                                ' A1, since the previous field left A1 selected on this sheet.
                                FoundCol = Globals.ThisAddIn.Application.Cells.Find(What:=FldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Catch ex As Exception
                                ' A missing field abandons the rest of this sheet's fields and its
                                ' FillColumn through LL21; fields already pasted for the sheet
                                ' stay on the collate sheet.
                                EndProgressBar()
                                MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo LL21
                            End Try
                            Dim ActvRng2 As String = Nothing
                            ' The header address, e.g. "$D$1", splits on "$" into "", "D" and "1",
                            ' and the row plus one gives "D2", the first value under the header.
                            Addr = Globals.ThisAddIn.Application.Selection.Address
                            Try
                                ActvRng2 = Split(Addr, "$")(0)
                            Catch ex As Exception

                            End Try

                            Try
                                FrmRng = Split(Addr, "$")(1)
                            Catch ex As Exception

                            End Try

                            Try
                                ToRng = Split(Addr, "$")(2)
                            Catch ex As Exception

                            End Try

                            ToRng = ToRng + 1
                            Comb = FrmRng & ToRng
                            Globals.ThisAddIn.Application.Range(Comb).Select()
                            ' The block extends from that cell down to the row of the sheet's last
                            ' used cell in the same column, e.g. D2:D120, and the "$" signs are
                            ' stripped before splitting it into RangeFrom and RangeTo.
                            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell).Row, Globals.ThisAddIn.Application.ActiveCell.Column)).Select()
                            Addr1 = Globals.ThisAddIn.Application.Selection.Address
                            Addr1 = Addr1.Replace("$", "")
                            Try
                                RangeFrom = Split(Addr1, ":")(0)
                            Catch ex As Exception

                            End Try

                            Try
                                RangeTo = Split(Addr1, ":")(1)
                            Catch ex As Exception

                            End Try
                            Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo & "").Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            Globals.ThisAddIn.Application.Cells(2, q).Value = SheetName
                            Globals.ThisAddIn.Application.Cells(2, q + 1 + i).Select()
                            Globals.ThisAddIn.Application.Cells(1, q).Value = "Worksheet Name"
                            Globals.ThisAddIn.Application.Cells(1, q + 1 + i).Value = FldName
                            If Chk_Transpose2.Checked = True Then
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                            Else
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                            End If
                            ' Leaving copy mode after each paste means the next field starts with
                            ' no copied range still marked on the source sheet.
                            Globals.ThisAddIn.Application.CutCopyMode = False
                        Next
                        ' FillColumn runs once per sheet, after all of its fields have been
                        ' pasted.
                        FillColumn()
LL21:
                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                    Next
                ElseIf Rb_Rowwise.Checked = True Then
                    ' Row-wise: r is read once per sheet, so all of its fields start on the same
                    ' row, field i in column 2+i with its caption in row 1. Fields of 10 and 25
                    ' values pasted from row 2 reach rows 11 and 26, so the next sheet starts at
                    ' row 27.
                    For j = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                        SheetName = Chk_ListofWorkSheet2.CheckedItems(j).ToString()
                        Dim r As Integer
                        r = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                        Dim q As Integer
                        q = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count + 1
                        c = c + 1
                        n = n + 1

                        For i = 0 To SelectMultipleCol.Count - 1
                            FldName = SelectMultipleCol.Item(i).ToString

                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                            Try
                                Dim FoundCol As String = Nothing
                                FoundCol = Globals.ThisAddIn.Application.Cells.Find(What:=FldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Catch ex As Exception
                                EndProgressBar()
                                MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Exit For leaves only the field loop: this sheet's remaining
                                ' fields are skipped, and the outer loop moves on to the next
                                ' sheet.
                                Exit For
                            End Try
                            Dim ActvRng2 As String = Nothing
                            Addr = Globals.ThisAddIn.Application.Selection.Address
                            Try
                                ActvRng2 = Split(Addr, "$")(0)
                            Catch ex As Exception

                            End Try

                            Try
                                FrmRng = Split(Addr, "$")(1)
                            Catch ex As Exception

                            End Try

                            Try
                                ToRng = Split(Addr, "$")(2)
                            Catch ex As Exception

                            End Try

                            ToRng = ToRng + 1
                            Comb = FrmRng & ToRng
                            Globals.ThisAddIn.Application.Range(Comb).Select()
                            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell).Row, Globals.ThisAddIn.Application.ActiveCell.Column)).Select()
                            Addr1 = Globals.ThisAddIn.Application.Selection.Address
                            Addr1 = Addr1.Replace("$", "")
                            Try
                                RangeFrom = Split(Addr1, ":")(0)
                            Catch ex As Exception

                            End Try

                            Try
                                RangeTo = Split(Addr1, ":")(1)
                            Catch ex As Exception

                            End Try
                            Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo & "").Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            Globals.ThisAddIn.Application.Cells(r, 1).Value = SheetName
                            Globals.ThisAddIn.Application.Cells(1, 2 + i).Value = FldName
                            Globals.ThisAddIn.Application.Cells(r, 2 + i).Select()
                            If Chk_Transpose2.Checked = True Then
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                            Else
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                            End If
                            Globals.ThisAddIn.Application.CutCopyMode = False
                        Next

                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                    Next
                End If
            Catch ex As Exception

            End Try

            ' An error in either loop above is not reported, and the sheet still goes through
            ' EmpCol, FillColumn and the formatting that follows.
            Try
                EmpCol()
                FillColumn()
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Me.Close()
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If

    End Sub

End Class
