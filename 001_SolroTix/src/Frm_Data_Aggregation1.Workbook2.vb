' Collects one chosen column, or several named columns, into a new summary sheet at the end of the
' active workbook. The data comes from the checked worksheets of that workbook and then from the
' workbooks in a folder the user picks. For each source sheet the code finds a header cell by its
' text, copies the cells under it and pastes them into the summary. Row-wise output stacks the
' blocks down the sheet under fixed Workbook Name and Worksheet Name columns. Column-wise output
' sets the blocks side by side, each with its own header cells, and either layout can be
' transposed. Every Range and Cells call acts on whatever sheet is active, so the order of the
' Activate and Select calls decides where data is read and written, and the fields Cp, FileName,
' RangeFrom, RangeTo, SheetName and xFname carry state from one step to the next.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports VB = Microsoft.VisualBasic

Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole collation in one pass. It first checks the sheet list, then takes the
    ''' single-column path or the multiple-column path depending on which option button is checked.
    ''' Each path reads the active workbook, then the chosen folder, and then formats the summary
    ''' sheet.
    ''' </summary>
    Private Sub Workbook2()
        Try
            'Current Worksheet
            If Chk_ListofWorkSheet2.CheckedItems.Count = 0 Then
                ' The ErrorProvider marks the list and the method returns before any sheet is
                ' added. Exit Sub inside this Try still leaves the whole method, so nothing below
                ' runs when no worksheet is checked.
                ErrorProvider1.SetError(Chk_ListofWorkSheet2, "Please select at least one column to perform this function")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' Only the single-column or the multiple-column option does any work. With neither
        ' checked, the method passes the list check and returns without touching the workbook.
        If Rb_SingleColumn.Checked = True Then
            Try
                Dim Tbl As String
                Tbl = Nothing

                ' Searches the active sheet by rows, starting after the active cell. It looks for
                ' a whole-cell, case-insensitive match in formulas and selects the first hit. A cell
                ' must hold the chosen name in full to match. When nothing matches, Select
                ' on Nothing throws, and the handler at the end of this block leaves RangeFrom and
                ' RangeTo unchanged.
                Globals.ThisAddIn.Application.Cells.Find(Cbo_ColName.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                ' Selection.Address returns an absolute address such as "$C$5". Splitting it on
                ' "$" gives "", "C" and "5", so index 0 is empty, index 1 holds the column letters
                ' and index 2 holds the row number.
                Addr = Globals.ThisAddIn.Application.Selection.Address
                Try
                    Tbl = Addr.Split("$")(0)
                Catch ex As Exception

                End Try

                Try
                    FrmRng = Addr.Split("$")(1)
                Catch ex As Exception

                End Try
                Try
                    ToRng = Addr.Split("$")(2)
                Catch ex As Exception

                End Try

                ' For the + operator, VB turns the row text into a number, so "5" becomes 6. Comb
                ' is then "C6", the first cell under the header.
                ToRng = ToRng + 1

                Comb = FrmRng & ToRng
                ' Selecting the first data cell makes it both Selection and ActiveCell. The next
                ' statement uses Selection as the start corner of the range and ActiveCell for the
                ' column.
                Globals.ThisAddIn.Application.Range(Comb, System.Reflection.Missing.Value).Select()

                ' The range runs from the first data cell down to the row of the sheet's last
                ' used cell. It therefore stays in the header's column and spans every row
                ' down to the last used one. With the last cell at F40 the address is
                ' "$C$6:$C$40".
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell).Row, Globals.ThisAddIn.Application.ActiveCell.Column)).Select()
                Addr1 = Globals.ThisAddIn.Application.Selection.Address
                ' With the dollar signs removed, "C6:C40" splits into RangeFrom "C6" and RangeTo
                ' "C40". A single-cell selection has no colon, so index 1 throws and RangeTo takes
                ' the value of RangeFrom.
                Addr1 = Addr1.Replace("$", "")
                Try
                    RangeFrom = Addr1.Split(":")(0)
                Catch ex As Exception

                End Try

                Try
                    RangeTo = Addr1.Split(":")(1)
                Catch ex As Exception
                    ' This fallback keeps RangeFrom:RangeTo a valid one-cell range when the
                    ' header's column has no rows below it that are in use.
                    RangeTo = RangeFrom
                End Try

            Catch ex As Exception

            End Try

            ' From here on RangeFrom and RangeTo are not recomputed on this path. Every sheet of
            ' every workbook is copied at the same address that was found on the sheet that was
            ' active when the run began.
            Try
                ' With updating off, the sheet switches below stay hidden. With alerts off, the
                ' sheet deletions and workbook closes in the folder pass run without a
                ' confirmation prompt.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Cp keeps the name of the workbook that receives the summary. It labels the rows
                ' taken from that workbook, brings it back into focus after each opened file, and
                ' lets the folder pass skip the file with that name.
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Sheets.Add with After set to the last sheet appends the new sheet at the end and
                ' makes it the active sheet. ActiveSheet in the rename below is therefore the new
                ' summary sheet.
                Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
                Try
                    FileName = "Collate"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
                Catch ex As Exception
                    ' Renaming throws when a sheet with that name already exists, and the fallback
                    ' then appends the current minute, for example "Collate7" at 10:07. If that
                    ' name is also taken, the second rename throws to the outer handler, which
                    ' reports the error.
                    FileName = "Collate" & Now.Minute
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
                End Try
                Globals.ThisAddIn.Application.Sheets(FileName).Select()

                ' Row-wise output writes the A and B headers once, here. Column-wise output writes
                ' its headers again for each block inside the loop instead.
                If Rb_Rowwise.Checked = True Then
                    Globals.ThisAddIn.Application.Cells(1, 1) = "Workbook Name"
                    Globals.ThisAddIn.Application.Cells(1, 2) = "Worksheet Name"
                ElseIf Rb_Colwise.Checked = True Then
                End If

                'Worksheet
                Try
                    If Rb_Rowwise.Checked = True Then
                        ' This first pass reads the checked sheets of the active workbook itself.
                        ' The folder pass below repeats the same steps for each opened file.
                        For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                            Dim lc As Integer
                            ' lc is read while the summary sheet is still active, before the
                            ' source sheet is selected. It is therefore the summary's next free
                            ' row, which is 2 when only the headers are present.
                            lc = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                            SheetName = Chk_ListofWorkSheet2.CheckedItems.Item(i).ToString()
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                            Try
                                Dim Tbl As String
                                Tbl = Nothing

                                ' This Find only checks that the sheet has the column. It matches
                                ' any cell that contains the name (xlPart); when none does, Find
                                ' returns Nothing, Select throws and the sheet is skipped. It
                                ' doesn't change what is copied, which is always the fixed range
                                ' RangeFrom:RangeTo.
                                Tbl = Globals.ThisAddIn.Application.Cells.Find(Cbo_ColName.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select

                            Catch ex As Exception
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show(" " + SheetName + " : " + "Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' The jump lands on the statement that selects the summary sheet
                                ' again, so the next pass starts with the summary active and lc is
                                ' read from it.
                                GoTo 2
                            End Try

                            ' Application.Range resolves against the active sheet, which at this
                            ' point is the source sheet selected above.
                            Globals.ThisAddIn.Application.Range(RangeFrom + " : " + RangeTo + "").Copy()
                            ' Moving the source sheet's selection back to A1 makes any later Find
                            ' on this sheet start its search after A1. The pending copy is still
                            ' used by the paste below.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            ' The workbook and sheet names are written only on the block's first
                            ' row. When the paste spans several rows, this code leaves the cells
                            ' below them in A and B empty.
                            Globals.ThisAddIn.Application.Cells(lc, 1).Value = Cp
                            Globals.ThisAddIn.Application.Cells(lc, 2).Value = SheetName
                            ' C1 is written again on each pass with the same chosen column name,
                            ' so the header appears even when the first sheets are skipped.
                            Globals.ThisAddIn.Application.Cells(1, 3).Value = Cbo_ColName.SelectedItem.ToString

                            Globals.ThisAddIn.Application.Cells(lc, 3).Select()
                            ' Without transpose, a block such as C6:C40 lands as 35 rows going
                            ' down from column C. With transpose it becomes one row of 35 cells
                            ' going across from column C, so each sheet takes a single row.
                            If Chk_Transpose2.Checked = True Then
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=True)
                            Else
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=False)
                            End If

2:                          Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Next
                    ElseIf Rb_Colwise.Checked = True Then
                        ' Column-wise output puts each sheet's block to the right of the previous
                        ' one. Every block starts on row 2 under its own header cells.
                        For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                            Dim lr As Integer
                            Dim lc As Integer

                            lr = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                            ' lc is the first used column plus the used column count, which is the
                            ' next free column wherever UsedRange begins. On an empty sheet UsedRange
                            ' is A1 alone, so the first column-wise block starts in column B.
                            lc = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count
                            SheetName = Chk_ListofWorkSheet2.CheckedItems.Item(i).ToString()
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                            Try
                                Dim Tbl As String
                                Tbl = Nothing

                                Tbl = Globals.ThisAddIn.Application.Cells.Find(Cbo_ColName.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select

                            Catch ex As Exception
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show(" " + SheetName + " : " + "Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo 4
                            End Try

                            Globals.ThisAddIn.Application.Range(RangeFrom + " : " + RangeTo + "").Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            ' Each block takes three columns: the workbook name at lc, the sheet
                            ' name at lc+1 and the pasted data from lc+2 on, with the headers in
                            ' row 1 above them. With lc = 2 the block uses B, C and D onward.
                            Globals.ThisAddIn.Application.Cells(2, lc).Value = Cp
                            Globals.ThisAddIn.Application.Cells(2, lc + 1).Value = SheetName

                            ' The paste target is selected before the headers are written. Writing
                            ' a cell's Value doesn't move the selection, so PasteSpecial on
                            ' Selection still lands here.
                            Globals.ThisAddIn.Application.Cells(2, lc + 2).Select()
                            Globals.ThisAddIn.Application.Cells(1, lc).Value = "Workbook Name"
                            Globals.ThisAddIn.Application.Cells(1, lc + 1).Value = "Worksheet Name"
                            Globals.ThisAddIn.Application.Cells(1, lc + 2).Value = Cbo_ColName.SelectedItem.ToString

                            If Chk_Transpose2.Checked = True Then
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=True)
                            Else
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=False)
                            End If

                            ' FillColumn runs after each column-wise block. A sheet that fails the
                            ' Find jumps past both the paste and this call.
                            FillColumn()
4:                          Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Next
                    End If
                Catch ex As Exception

                End Try

                'Workbooks Folder
                Dim j As Long
                Dim fDialog As New FolderBrowserDialog
                j = 1
                Dim result As Boolean = Not fDialog.ShowNewFolderButton
                ' The folder pass starts only after the active workbook's sheets are collected, so
                ' those rows always come first in the summary.
                If fDialog.ShowDialog = DialogResult.OK Then
                    ' SelectedPath.Count is the path's number of characters. An empty path skips
                    ' the folder pass but still reaches the final formatting.
                    If fDialog.SelectedPath.Count <> 0 Then
                        xDirect = fDialog.SelectedPath & "\"
                        ' Dir with a folder path and a workbook pattern lists only the Excel
                        ' workbook files in the folder, and each name is handed to Workbooks.Open.
                        xFname = Dir(xDirect & "*.xls*")

                        ' Dir() with no argument, at the end of the loop, returns the next name
                        ' that matches the pattern. An empty string ends the loop.
                        Do While xFname <> ""
                            ' Excel can't open two workbooks with the same name, so the file that
                            ' matches the summary workbook is skipped. Option Compare Text makes
                            ' this check ignore case. The jump goes straight to Dir() for the next
                            ' name.
                            If Cp = xFname Then
                                GoTo 3
                            End If
                            j = j + 1
                            ' Workbooks.Open makes the opened file the active workbook, so the
                            ' Worksheets collection in the cleanup below refers to that file.
                            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & xFname)
                            Try
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            'Worksheets
                            For Each GV In Globals.ThisAddIn.Application.Worksheets
                                ' Worksheets that contain no non-empty cell are removed from the
                                ' opened file, but only while more than one worksheet is left,
                                ' because a workbook must keep at least one sheet.
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(GV.UsedRange) = 0 AndAlso Globals.ThisAddIn.Application.Worksheets.Count > 1 Then
                                    GV.Delete()
                                End If
                            Next
                            ' The progress bar is started again for each opened file, because a
                            ' column-name mismatch ends it when the message is shown.
                            GlobalVariable1.STartProgressBar()

                            If Rb_Rowwise.Checked = True Then
                                ' The same checked sheet names are looked up in each opened file.
                                ' A name that doesn't exist there throws out to the outer handler.
                                For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                                    SheetName = Chk_ListofWorkSheet2.CheckedItems.Item(i).ToString()
                                    ' Sheets(SheetName) resolves in the active workbook, so the
                                    ' opened file is activated again after the previous sheet left
                                    ' the summary workbook active. A name missing there throws past
                                    ' the inner handlers into the outer one, which ends the run.
                                    Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
                                    Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                    Dim lc As Integer
                                    Try
                                        Dim Tbl As String
                                        Tbl = Nothing

                                        ' As in the first pass, this partial-match Find only
                                        ' decides whether the sheet is used. The copy still reads
                                        ' RangeFrom:RangeTo.
                                        Tbl = Globals.ThisAddIn.Application.Cells.Find(Cbo_ColName.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select

                                    Catch ex As Exception
                                        GlobalVariable1.EndProgressBar()
                                        MessageBox.Show(" " + SheetName + " : " + "Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        ' The label brings the summary workbook and sheet back
                                        ' into focus, so the copy and the paste are skipped for
                                        ' this sheet.
                                        GoTo 1
                                    End Try

                                    ' The copy reads the fixed address from the opened file's
                                    ' sheet, which is active at this point.
                                    Globals.ThisAddIn.Application.Range(RangeFrom + " : " + RangeTo + "").Copy()
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                    ' The summary is reached by name: activating Cp and then
                                    ' selecting FileName makes the Cells calls below write into
                                    ' the summary sheet.
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                    ' lc is recomputed after each paste, so the blocks from all
                                    ' the files stack one below another. For example, rows 1 to 36
                                    ' in use give lc = 37.
                                    lc = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                                    ' Rows from the folder are labelled with the bare file name
                                    ' that Dir returned, not with the full path.
                                    Globals.ThisAddIn.Application.Cells(lc, 1).Value = xFname
                                    Globals.ThisAddIn.Application.Cells(lc, 2).Value = SheetName
                                    Globals.ThisAddIn.Application.Cells(lc, 3).Select()

                                    If Chk_Transpose2.Checked = True Then
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=True)
                                    Else
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=False)
                                    End If

                                    ' Activating the opened file and then, at the label, the
                                    ' summary again leaves Cp active with the summary selected.
                                    ' This holds whether the sheet was pasted or skipped.
                                    Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
1:                                  Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                Next
                            ElseIf Rb_Colwise.Checked = True Then
                                ' The column-wise folder pass reads each checked sheet of the
                                ' opened file and adds its block to the right of the summary's
                                ' used columns.
                                For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                                    Dim lcol As Integer

                                    SheetName = Chk_ListofWorkSheet2.CheckedItems.Item(i).ToString()
                                    Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
                                    Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                                    Try
                                        Dim Tbl As String
                                        Tbl = Nothing

                                        Tbl = Globals.ThisAddIn.Application.Cells.Find(Cbo_ColName.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select

                                    Catch ex As Exception
                                        GlobalVariable1.EndProgressBar()
                                        MessageBox.Show(" " + SheetName + " : " + "Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GoTo 5
                                    End Try

                                    Globals.ThisAddIn.Application.Range(RangeFrom + " : " + RangeTo + "").Copy()
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                    ' lcol is the summary's used column count plus one, taken
                                    ' while the summary is active. Unlike lc in the first pass, it
                                    ' is not offset by the column where UsedRange begins.
                                    lcol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count + 1
                                    Globals.ThisAddIn.Application.Cells(2, lcol).Value = xFname
                                    Globals.ThisAddIn.Application.Cells(2, lcol + 1).Value = SheetName

                                    Globals.ThisAddIn.Application.Cells(2, lcol + 2).Select()

                                    ' The three header cells are written for every block, so each
                                    ' block carries its own Workbook Name, Worksheet Name and
                                    ' column name in row 1.
                                    Globals.ThisAddIn.Application.Cells(1, lcol).Value = "Workbook Name"
                                    Globals.ThisAddIn.Application.Cells(1, lcol + 1).Value = "Worksheet Name"
                                    Globals.ThisAddIn.Application.Cells(1, lcol + 2).Value = Cbo_ColName.SelectedItem.ToString

                                    If Chk_Transpose2.Checked = True Then
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=True)
                                    Else
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=False)
                                    End If

                                    FillColumn()

                                    Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
5:                                  Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                Next
                            End If

                            Finally
                                ' Finally closes the opened file whether its sheets were collected
                                ' or an error escaped. An escaped error then leaves the Do loop
                                ' for the outer handler, so the files after it are not read.
                                Globals.ThisAddIn.Application.Workbooks(xFname).Close()
                            End Try
3:                          xFname = Dir()
                        Loop
                    End If
                Else
                    ' Cancelling the dialog returns before the final formatting. The summary sheet
                    ' keeps only the data taken from the active workbook.
                    GlobalVariable1.EndProgressBar()
                    Exit Sub
                End If

                Try
                    ' Errors from these two helpers are swallowed, so the formatting below runs
                    ' either way.
                    EmpCol()
                    FillColumn()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = XlVAlign.xlVAlignCenter
                ' HorizontalAlignment is given the vertical-center constant, which has the same
                ' value as horizontal center, so row 1 ends up centered both ways.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' AutoFit runs last, after all the blocks and headers are in place, so the column
                ' widths match the final contents.
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                GlobalVariable1.EndProgressBar()

                ' The form closes before the two application settings are restored. The remaining
                ' lines still run after Close returns.
                Me.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                ' Any error that escapes the steps above lands here. The handler turns alerts and
                ' screen updating back on, ends the progress bar and shows the message.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                GlobalVariable1.EndProgressBar()
                MessageBox.Show(ex.Message, "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        ElseIf Rb_MultipleColName.Checked = True Then
            ' The multiple-column path builds the same summary, but it looks up each name in
            ' SelectMultipleCol on every sheet and finds that field's range again each time. Each
            ' field can therefore sit at a different address on each sheet.
            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
                Try
                    FileName = "Collate"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
                Catch ex As Exception
                    FileName = "Collate" & Now.Minute
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
                End Try
                Globals.ThisAddIn.Application.Sheets(FileName).Select()

                If Rb_Rowwise.Checked = True Then
                    Globals.ThisAddIn.Application.Cells(1, 1) = "Workbook Name"
                    Globals.ThisAddIn.Application.Cells(1, 2) = "Worksheet Name"
                ElseIf Rb_Colwise.Checked = True Then
                End If

                'Worksheet
                Try
                    ' Row-wise layout: each sheet gets one starting row, and its fields sit side
                    ' by side in the columns from C onward.
                    If Rb_Rowwise.Checked = True Then
                        For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                            Dim lc As Integer
                            lc = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                            SheetName = Chk_ListofWorkSheet2.CheckedItems.Item(i).ToString()

                            ' Field a goes to column 3 + a on row lc. With the fields Name and
                            ' Amount, Name fills column C and Amount fills column D, and both
                            ' start on the same row.
                            For a = 0 To GlobalVariable1.SelectMultipleCol.Count - 1
                                FldName = GlobalVariable1.SelectMultipleCol.Item(a).ToString()
                                ' The sheet is selected again for each field, because the previous
                                ' field's paste left the summary sheet active.
                                Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                                Try
                                    Dim Tbl As String
                                    Tbl = Nothing

                                    ' This is a whole-cell match, unlike the partial check in the
                                    ' single-column loops, so a cell must hold the field name in
                                    ' full to be found.
                                    Tbl = Globals.ThisAddIn.Application.Cells.Find(FldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select

                                Catch ex As Exception
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show(" " + SheetName + " : " + "Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    ' Exit For leaves the field loop, so a missing field skips
                                    ' itself and every later field of this sheet. The fields
                                    ' pasted before it stay in the summary.
                                    Exit For
                                End Try

                                Try
                                    Dim Tbl2 As String
                                    Tbl2 = Nothing
                                    ' The header address is split as in the single-column path:
                                    ' "$B$3" gives column B and first data row 4.
                                    Addr = Globals.ThisAddIn.Application.Selection.Address
                                    Try
                                        Tbl2 = Addr.Split("$")(0)
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        FrmRng = Addr.Split("$")(1)
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ToRng = Addr.Split("$")(2)
                                    Catch ex As Exception

                                    End Try

                                    ToRng = ToRng + 1

                                    Comb = FrmRng & ToRng
                                    Globals.ThisAddIn.Application.Range(Comb, System.Reflection.Missing.Value).Select()

                                    ' Here the far corner is the sheet's last used cell itself, so
                                    ' the block can span several columns. A header at B3 with the
                                    ' last cell at F40 gives B4:F40.
                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell)).Select()
                                    Addr1 = Globals.ThisAddIn.Application.Selection.Address
                                    Addr1 = Addr1.Replace("$", "")
                                    Try
                                        RangeFrom = Addr1.Split(":")(0)
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' With a single-cell selection there is no colon, and this
                                        ' handler leaves RangeTo holding the previous field's
                                        ' value.
                                        RangeTo = Addr1.Split(":")(1)
                                    Catch ex As Exception

                                    End Try
                                Catch ex As Exception

                                End Try

                                ' RangeFrom and RangeTo hold this field's range only if the steps
                                ' above succeeded. An error there is swallowed and leaves the
                                ' earlier values in place.
                                Globals.ThisAddIn.Application.Range(RangeFrom + " : " + RangeTo + "").Copy()
                                ' Resetting the source sheet's selection to A1 makes the next
                                ' field's Find on this sheet start after A1 rather than after the
                                ' range just selected.
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                Globals.ThisAddIn.Application.Cells(lc, 1).Value = Cp
                                Globals.ThisAddIn.Application.Cells(lc, 2).Value = SheetName

                                Globals.ThisAddIn.Application.Cells(lc, 3 + a).Select()
                                ' Row 1 takes each field's name above its column, so header cells
                                ' match the order of SelectMultipleCol.
                                Globals.ThisAddIn.Application.Cells(1, 3 + a).Value = FldName
                                If Chk_Transpose2.Checked = True Then
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=True)
                                Else
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=False)
                                End If

                                ' Clearing CutCopyMode drops the pending copy before the next
                                ' field is searched and copied.
                                Globals.ThisAddIn.Application.CutCopyMode = False
                            Next

                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Next
                    ElseIf Rb_Colwise.Checked = True Then
                        ' Column-wise layout: each sheet gets one block whose columns are the
                        ' workbook name, the sheet name and then one column per field.
                        For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                            Dim lr As Integer
                            Dim lc As Integer

                            lr = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                            ' The same rule as the single-column case applies: the first used
                            ' column plus the used column count is the next free column.
                            lc = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count
                            SheetName = Chk_ListofWorkSheet2.CheckedItems.Item(i).ToString()

                            For a = 0 To GlobalVariable1.SelectMultipleCol.Count - 1
                                FldName = GlobalVariable1.SelectMultipleCol.Item(a).ToString()
                                Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                                Try
                                    Dim Tbl As String
                                    Tbl = Nothing

                                    Tbl = Globals.ThisAddIn.Application.Cells.Find(FldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select

                                Catch ex As Exception
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show(" " + SheetName + " : " + "Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' The jump skips the remaining fields of this sheet along with
                                    ' its FillColumn call.
                                    GoTo 6
                                End Try

                                Try
                                    Dim Tbl2 As String
                                    Tbl2 = Nothing
                                    Addr = Globals.ThisAddIn.Application.Selection.Address
                                    Try
                                        Tbl2 = Addr.Split("$")(0)
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        FrmRng = Addr.Split("$")(1)
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ToRng = Addr.Split("$")(2)
                                    Catch ex As Exception

                                    End Try

                                    ToRng = ToRng + 1

                                    Comb = FrmRng & ToRng
                                    Globals.ThisAddIn.Application.Range(Comb, System.Reflection.Missing.Value).Select()

                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell)).Select()
                                    Addr1 = Globals.ThisAddIn.Application.Selection.Address
                                    Addr1 = Addr1.Replace("$", "")
                                    Try
                                        RangeFrom = Addr1.Split(":")(0)
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        RangeTo = Addr1.Split(":")(1)
                                    Catch ex As Exception

                                    End Try
                                Catch ex As Exception

                                End Try

                                Globals.ThisAddIn.Application.Range(RangeFrom + " : " + RangeTo + "").Copy()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                Globals.ThisAddIn.Application.Cells(2, lc).Value = Cp
                                Globals.ThisAddIn.Application.Cells(2, lc + 1).Value = SheetName

                                ' The fields of one sheet sit side by side from lc+2, with field a
                                ' at lc+2+a. All of them start on row 2.
                                Globals.ThisAddIn.Application.Cells(2, lc + 2 + a).Select()

                                ' The Workbook Name and Worksheet Name cells at lc and lc+1 are
                                ' written again for each field, with the same values each time.
                                Globals.ThisAddIn.Application.Cells(1, lc).Value = "Workbook Name"
                                Globals.ThisAddIn.Application.Cells(1, lc + 1).Value = "Worksheet Name"
                                Globals.ThisAddIn.Application.Cells(1, lc + 2 + a).Value = FldName

                                If Chk_Transpose2.Checked = True Then
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=True)
                                Else
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=False)
                                End If

                                Globals.ThisAddIn.Application.CutCopyMode = False
                            Next

                            ' FillColumn runs once per sheet, after all of that sheet's fields are
                            ' pasted.
                            FillColumn()

6:                          Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Next
                    End If
                Catch ex As Exception

                End Try

                'Workbooks Folder
                Dim j As Long
                Dim fDialog As New FolderBrowserDialog
                j = 1
                Dim result As Boolean = Not fDialog.ShowNewFolderButton
                If fDialog.ShowDialog = DialogResult.OK Then
                    If fDialog.SelectedPath.Count <> 0 Then
                        xDirect = fDialog.SelectedPath & "\"
                        ' The folder is listed with the same workbook pattern, and the file named
                        ' like the summary workbook is skipped in the same way as in the
                        ' single-column path.
                        xFname = Dir(xDirect & "*.xls*")
                        Do While xFname <> ""
                            If Cp = xFname Then
                                ' The label calls Dir() for the next name without opening this
                                ' file.
                                GoTo 11
                            End If
                            j = j + 1
                            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & xFname)
                            Try
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            'Worksheets
                            For Each GV In Globals.ThisAddIn.Application.Worksheets
                                ' As in the single-column pass, empty sheets of the opened file
                                ' are deleted while at least two worksheets remain.
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(GV.UsedRange) = 0 AndAlso Globals.ThisAddIn.Application.Worksheets.Count > 1 Then
                                    GV.Delete()
                                End If
                            Next

                            GlobalVariable1.STartProgressBar()
                            If Rb_Rowwise.Checked = True Then
                                For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                                    SheetName = Chk_ListofWorkSheet2.CheckedItems.Item(i).ToString()
                                    ' lc is taken once for each sheet, while the summary is
                                    ' active, so every field of that sheet lands on the same row.
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                    Dim lc As Integer
                                    lc = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1

                                    For a = 0 To GlobalVariable1.SelectMultipleCol.Count - 1
                                        FldName = GlobalVariable1.SelectMultipleCol.Item(a).ToString()
                                        ' The opened file is activated again for each field,
                                        ' because the previous field's paste left the summary
                                        ' workbook active.
                                        Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
                                        Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                        Try
                                            Dim Tbl As String
                                            Tbl = Nothing

                                            ' A whole-cell match is used here as in the
                                            ' active-workbook pass, so the field name must fill
                                            ' the cell exactly.
                                            Tbl = Globals.ThisAddIn.Application.Cells.Find(FldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select

                                        Catch ex As Exception
                                            GlobalVariable1.EndProgressBar()
                                            MessageBox.Show(" " + SheetName + " : " + "Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                            ' The jump skips this sheet's remaining fields and
                                            ' lands on the step that brings the summary back into
                                            ' focus.
                                            GoTo 8
                                        End Try

                                        Try
                                            Dim Tbl2 As String
                                            Tbl2 = Nothing
                                            ' The range is found again from this file's own header
                                            ' cell, so the field may sit in a different column or
                                            ' row than it did in the active workbook.
                                            Addr = Globals.ThisAddIn.Application.Selection.Address
                                            Try
                                                Tbl2 = Addr.Split("$")(0)
                                            Catch ex As Exception

                                            End Try

                                            Try
                                                FrmRng = Addr.Split("$")(1)
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                ToRng = Addr.Split("$")(2)
                                            Catch ex As Exception

                                            End Try

                                            ToRng = ToRng + 1

                                            Comb = FrmRng & ToRng
                                            Globals.ThisAddIn.Application.Range(Comb, System.Reflection.Missing.Value).Select()

                                            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell)).Select()
                                            Addr1 = Globals.ThisAddIn.Application.Selection.Address
                                            Addr1 = Addr1.Replace("$", "")
                                            Try
                                                RangeFrom = Addr1.Split(":")(0)
                                            Catch ex As Exception

                                            End Try

                                            Try
                                                RangeTo = Addr1.Split(":")(1)
                                            Catch ex As Exception

                                            End Try
                                        Catch ex As Exception

                                        End Try

                                        Globals.ThisAddIn.Application.Range(RangeFrom + " : " + RangeTo + "").Copy()
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        Globals.ThisAddIn.Application.Sheets(FileName).Select()

                                        Globals.ThisAddIn.Application.Cells(lc, 1).Value = xFname
                                        Globals.ThisAddIn.Application.Cells(lc, 2).Value = SheetName

                                        ' No header is written on this path. The field names in
                                        ' row 1 come from the pass over the active workbook.
                                        Globals.ThisAddIn.Application.Cells(lc, 3 + a).Select()

                                        If Chk_Transpose2.Checked = True Then
                                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=True)
                                        Else
                                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=False)
                                        End If

                                        ' Clearing copy mode after each paste means each field's
                                        ' copy is made fresh from the opened file.
                                        Globals.ThisAddIn.Application.CutCopyMode = False
                                    Next

                                    Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
8:                                  Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                Next
                            ElseIf Rb_Colwise.Checked = True Then
                                For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                                    SheetName = Chk_ListofWorkSheet2.CheckedItems.Item(i).ToString()
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                    Dim lcol As Integer
                                    ' lcol is the summary's used column count plus one, computed
                                    ' once for each sheet so that all of that sheet's fields share
                                    ' one block.
                                    lcol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count + 1

                                    For a = 0 To GlobalVariable1.SelectMultipleCol.Count - 1
                                        FldName = GlobalVariable1.SelectMultipleCol.Item(a).ToString()
                                        Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
                                        Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                        Try
                                            Dim Tbl As String
                                            Tbl = Nothing

                                            Tbl = Globals.ThisAddIn.Application.Cells.Find(FldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select

                                        Catch ex As Exception
                                            GlobalVariable1.EndProgressBar()
                                            MessageBox.Show(" " + SheetName + " : " + "Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                            ' The jump skips the remaining fields and the
                                            ' FillColumn call for this sheet.
                                            GoTo 12
                                        End Try

                                        Try
                                            Dim Tbl2 As String
                                            Tbl2 = Nothing
                                            Addr = Globals.ThisAddIn.Application.Selection.Address
                                            Try
                                                Tbl2 = Addr.Split("$")(0)
                                            Catch ex As Exception

                                            End Try

                                            Try
                                                FrmRng = Addr.Split("$")(1)
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                ToRng = Addr.Split("$")(2)
                                            Catch ex As Exception

                                            End Try

                                            ToRng = ToRng + 1

                                            Comb = FrmRng & ToRng
                                            Globals.ThisAddIn.Application.Range(Comb, System.Reflection.Missing.Value).Select()

                                            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell)).Select()
                                            Addr1 = Globals.ThisAddIn.Application.Selection.Address
                                            Addr1 = Addr1.Replace("$", "")
                                            Try
                                                RangeFrom = Addr1.Split(":")(0)
                                            Catch ex As Exception

                                            End Try

                                            Try
                                                RangeTo = Addr1.Split(":")(1)
                                            Catch ex As Exception

                                            End Try
                                        Catch ex As Exception

                                        End Try

                                        Globals.ThisAddIn.Application.Range(RangeFrom + " : " + RangeTo + "").Copy()
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                        Globals.ThisAddIn.Application.Cells(2, lcol).Value = xFname
                                        Globals.ThisAddIn.Application.Cells(2, lcol + 1).Value = SheetName

                                        ' Field a of this file goes to row 2, column lcol+2+a,
                                        ' next to the file and sheet names.
                                        Globals.ThisAddIn.Application.Cells(2, lcol + 2 + a).Select()

                                        Globals.ThisAddIn.Application.Cells(1, lcol).Value = "Workbook Name"
                                        Globals.ThisAddIn.Application.Cells(1, lcol + 1).Value = "Worksheet Name"
                                        Globals.ThisAddIn.Application.Cells(1, lcol + 2 + a).Value = FldName

                                        If Chk_Transpose2.Checked = True Then
                                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=True)
                                        Else
                                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Transpose:=False)
                                        End If

                                        Globals.ThisAddIn.Application.CutCopyMode = False
                                    Next

                                    FillColumn()

                                    Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
12:                                 Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                Next
                            End If

                            Finally
                                ' The opened file is closed here on success or failure. An escaped
                                ' error still goes on to the outer handler after the close, so no
                                ' more files are read.
                                Globals.ThisAddIn.Application.Workbooks(xFname).Close()
                            End Try
11:                         xFname = Dir()
                        Loop
                    End If
                Else
                    ' Cancelling returns before EmpCol, FillColumn and the formatting, leaving the
                    ' summary with only the active workbook's fields.
                    GlobalVariable1.EndProgressBar()
                    Exit Sub
                End If

                Try
                    ' Failures in these helpers are ignored, so the header formatting and AutoFit
                    ' still run.
                    EmpCol()
                    FillColumn()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = XlVAlign.xlVAlignCenter
                ' The vertical-center constant equals horizontal center, so row 1 is centered in
                ' both directions, as in the single-column path.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                GlobalVariable1.EndProgressBar()

                ' The form closes first, and the settings below are still restored afterwards.
                Me.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                ' This handler only restores the two settings. Unlike the single-column path, it
                ' neither ends the progress bar nor shows the error.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try

        End If
    End Sub
End Class
