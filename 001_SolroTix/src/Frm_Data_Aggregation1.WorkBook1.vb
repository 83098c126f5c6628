' Collates, onto a new sheet appended to the active workbook, the block of cells found at a search
' text in each worksheet the user has checked: first in the active workbook, then in every Excel
' file of a chosen folder. The search text comes from the current Excel selection. The Row, Column
' or Cells option decides whether the match is extended right, down or kept as one cell, and the
' transpose option flips each block when it is pasted. Each block is pasted from column C, with
' its workbook and sheet name written in columns A and B of its first row. Control moves between
' workbooks by Activate and Select, so each step depends on the collation sheet being selected
' again before the next free row is counted.
Option Compare Text
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO
Imports SoftCAAT_GlobalVar
Imports System.Data.OleDb
Imports Microsoft.Office
Imports Newtonsoft.Json
Imports Microsoft.Office.Core
Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps its working state in variables declared outside this method (Cp, FileName, SheetName,
    ''' Addr, Addr1, RangeFrom, RangeTo, xDirect, xFname) and overwrites them on each sheet pass, so
    ''' afterwards they describe the last sheet handled.
    ''' </summary>
    Private Sub WorkBook1()

        Try
            ' If reading or showing the selection fails, the empty catch leaves the text box as it
            ' was, so any text already typed there is still used as the search text.
            CellContent = Globals.ThisAddIn.Application.Selection.Value

            Txt_CellContent.Text = CellContent
        Catch ex As Exception

        End Try
        Try
            ' An empty text box compares equal to Nothing, so the run stops here with only the
            ' error marker shown, before any sheet is added or any Excel setting is changed.
            If Txt_CellContent.Text = Nothing Then
                ErrorProvider1.SetError(Txt_CellContent, "Please enter cell content")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Dim OpenedFile As String = Nothing
        Try
            ' Screen updating and alerts stay off until one of three exits restores them: the
            ' cancelled folder dialog, the normal end, or the outer catch.
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' Cp holds the starting workbook's name. It labels that workbook's rows, names the
            ' workbook reactivated after each folder sheet, and is the file name skipped in the
            ' folder scan.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' Passing Missing for Before and the last sheet for After appends the new sheet at the
            ' end, and Excel makes it the active sheet, which is why the rename below targets
            ' ActiveSheet.
            Globals.ThisAddIn.Application.Sheets.Add(Reflection.Missing.Value, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
            Try
                FileName = "Collate"
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            Catch ex As Exception
                ' A sheet named "Collate" already exists, so the current minute is appended, for
                ' example "Collate7" at 10:07, with a counter added when that name is also taken.
                FileName = "Collate" & Now.Minute
                Dim nSuffix As Integer = 1
                Do While SheetExists(FileName)
                    nSuffix += 1
                    FileName = "Collate" & Now.Minute & "_" & nSuffix
                Loop
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            End Try

            Globals.ThisAddIn.Application.Sheets(FileName).Select()
            ' Filling row 1 anchors UsedRange at row 1, so its row count plus one is always the
            ' first free row for the next block.
            Globals.ThisAddIn.Application.Cells(1, 1) = "Workbook Name"
            Globals.ThisAddIn.Application.Cells(1, 2) = "Worksheet Name"
            Try
                For i = 0 To Chk_ListofWorkSheet1.CheckedItems.Count - 1
                    Try
                    Dim Sno As Integer
                    ' This is read while the collation sheet is still active, since each pass ends
                    ' by selecting it. Headers alone give a count of 1 and Sno 2; a five-cell
                    ' column pasted at C2 fills up to row 6, so the next Sno is 7.
                    Sno = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1

                    SheetName = Chk_ListofWorkSheet1.CheckedItems(i).ToString
                    Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                    ' find column number which contain same heading text.
                    Try
                        ' Find starts after the source sheet's active cell, matches the text
                        ' anywhere in a cell's formula while ignoring case, and returns Nothing
                        ' when the text is absent, so Select then throws and the catch below skips
                        ' this sheet.
                        Globals.ThisAddIn.Application.Cells.Find(Txt_CellContent.Text, Globals.ThisAddIn.Application.ActiveCell, Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False, Reflection.Missing.Value, False).Select()

                        Addr = Globals.ThisAddIn.Application.Selection.Address
                        ' Stripping the dollar signs turns an address such as $B$3 into B3, the
                        ' form that is later joined into the copy range.
                        Addr = Addr.Replace("$", "")
                        Globals.ThisAddIn.Application(Addr).Select()
                        If Rb_Row.Checked = True Then
                            ' End(xlToRight) stops at the last filled cell before the first blank,
                            ' and a blank directly after the match limits the copy to that cell.
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.Selection.Offset(0, 1)) > 0 Then
                                Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                            End If
                        ElseIf Rb_Column.Checked = True Then
                            ' With no blank check here, a blank cell under the match makes
                            ' End(xlDown) run to the next filled cell below, or to the sheet's
                            ' last row.
                            Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                        ElseIf Rb_Cells.Checked = True Then
                            Globals.ThisAddIn.Application(Addr).Select()
                        End If

                        Addr1 = Globals.ThisAddIn.Application.Selection.Address
                        Addr1 = Addr1.Replace("$", "")

                        Try
                            RangeFrom = Addr1.Split(":"c)(0)
                        Catch ex As Exception

                        End Try
                        ' A single cell's address has no colon, so index 1 is out of range and
                        ' RangeTo falls back to RangeFrom. B3:B9 gives B3 and B9, while B3 alone
                        ' gives B3 for both.
                        Try
                            RangeTo = Addr1.Split(":"c)(1)
                        Catch ex_A As Exception
                            RangeTo = RangeFrom
                        End Try
                    Catch ex As Exception

                        GlobalVariable1.EndProgressBar()
                        ' A sheet without the search text is reported and skipped, and the
                        ' collation sheet is reselected so the next pass counts its rows from it.
                        MessageBox.Show(" " & SheetName & " : Cell Content mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Continue For
                    End Try
                    ' The joined address, for example "B3 : B9", names the block to copy, which
                    ' stays on the clipboard until the paste below.
                    Globals.ThisAddIn.Application(RangeFrom & " : " & RangeTo & "").Copy()


                    ' Leaving A1 as the source sheet's active cell means any later Find on that
                    ' sheet searches onward from A1.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

                    Globals.ThisAddIn.Application.Sheets(FileName).Select()

                    ' Column A records the starting workbook's name and column B the sheet name,
                    ' on the same row where the block's first cell lands in column C.
                    Globals.ThisAddIn.Application.Cells(Sno, 1).Value = Cp
                    Globals.ThisAddIn.Application.Cells(Sno, 2).Value = SheetName

                    Globals.ThisAddIn.Application.Cells(Sno, 3).Select()

                    ' With transpose, a column block lands as a row and a row block as a column,
                    ' which changes how many rows the next UsedRange count adds.
                    If Chk_Transpose1.Checked = True Then
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                    Else
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                    End If

                    Globals.ThisAddIn.Application.Sheets(FileName).Select()

                    Catch ex_S As Exception
                        ' Any other failure in this sheet's pass is reported, and the loop moves
                        ' on to the next checked sheet.
                        MessageBox.Show(" " & SheetName & " : Not collated", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                    End Try
                Next
            Catch ex As Exception

            End Try


            Dim oFDlg As FolderBrowserDialog = New FolderBrowserDialog()
            Dim i1 As Long = 1

            'DialogShow will display the Dialog

            Dim newFolderButton As Boolean = Not oFDlg.ShowNewFolderButton

            ' Cancelling here still keeps the collation sheet with the active workbook's blocks,
            ' since that part is already done.
            If oFDlg.ShowDialog() = DialogResult.OK Then

                'SeletedPaht will contain the Path which we select.

                If oFDlg.SelectedPath.Count <> Nothing Then

                    'SeletedPaht will contain the Path which we select.

                    xDirect = oFDlg.SelectedPath & "\"

                    ' Dir returns the first workbook file in the folder and Dir() the next, with an empty
                    ' string once the folder is exhausted.
                    xFname = Dir(xDirect & "*.xls*", vbNormal)
                    ' Each name is a file in the chosen folder whose extension starts with xls, so
                    ' xls, xlsx and xlsm files all qualify.
                    Do While xFname <> ""

                        ' Option Compare Text makes this test case-insensitive, so a folder file
                        ' named like the starting workbook is skipped whatever its case.
                        If Cp = xFname Then
                        Else
                            i1 = i1 + 1

                            ' Open makes the new workbook active, so Worksheets below means that
                            ' file's sheets; OpenedFile lets the outer catch close it if a later
                            ' step fails.
                            Globals.ThisAddIn.Application.Workbooks.Open((xDirect & xFname))
                            OpenedFile = xFname
                            Globals.ThisAddIn.Application.ScreenUpdating = False


                            For Each dt In Globals.ThisAddIn.Application.Worksheets
                                ' Empty sheets of the opened file are removed, keeping at least one, and DisplayAlerts
                                ' set to False keeps Excel from asking to confirm each delete.
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(dt.UsedRange) = 0 AndAlso Globals.ThisAddIn.Application.Worksheets.Count > 1 Then
                                    dt.Delete()
                                End If

                            Next

                            GlobalVariable1.STartProgressBar()


                            ' The same checked sheet names, taken from the starting workbook's
                            ' list, are looked up in each folder file.
                            For kk = 0 To Chk_ListofWorkSheet1.CheckedItems.Count - 1

                                SheetName = Chk_ListofWorkSheet1.CheckedItems(kk).ToString
                                Dim row_Count_File As Integer
                                Try
                                    ' The opened file is activated again, since the previous sheet left the
                                    ' collation workbook active.
                                    Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
                                    Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                                Catch ex As Exception
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show(" " & SheetName & " : Sheet not found", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' GoTo lbl skips the search, copy and paste but still returns
                                    ' to the collation sheet, so the next sheet name starts from a
                                    ' known state.
                                    GoTo lbl
                                End Try
                                ' find column number which contain same heading text.
                                Try
                                    Globals.ThisAddIn.Application.Cells.Find(Txt_CellContent.Text, Globals.ThisAddIn.Application.ActiveCell, Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False, Reflection.Missing.Value, False).Select()

                                    Addr = Globals.ThisAddIn.Application.Selection.Address
                                    Addr = Addr.Replace("$", "")
                                    Globals.ThisAddIn.Application(Addr).Select()
                                    If Rb_Row.Checked = True Then
                                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.Selection.Offset(0, 1)) > 0 Then
                                            Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                                        End If
                                    ElseIf Rb_Column.Checked = True Then
                                        Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                                    ElseIf Rb_Cells.Checked = True Then
                                        Globals.ThisAddIn.Application(Addr).Select()
                                    End If

                                    Addr1 = Globals.ThisAddIn.Application.Selection.Address
                                    Addr1 = Addr1.Replace("$", "")

                                    Try
                                        RangeFrom = Addr1.Split(":"c)(0)
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        RangeTo = Addr1.Split(":"c)(1)
                                    Catch ex_A As Exception
                                        RangeTo = RangeFrom
                                    End Try
                                Catch ex As Exception

                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    ' A missing search text is handled like a missing sheet: it is
                                    ' reported, and nothing is written for this file and sheet.
                                    GoTo lbl
                                End Try
                                Globals.ThisAddIn.Application(RangeFrom & " : " & RangeTo & "").Copy()


                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()


                                ' The starting workbook must be active before its collation sheet
                                ' is selected, because Sheets refers to the active workbook's
                                ' sheets and the row count is taken from the active sheet.
                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                row_Count_File = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                                ' Here column A gets the folder file's name instead of Cp, which
                                ' tells folder rows apart from the starting workbook's rows.
                                Globals.ThisAddIn.Application.Cells(row_Count_File, 1).Value = xFname
                                Globals.ThisAddIn.Application.Cells(row_Count_File, 2).Value = SheetName


                                Globals.ThisAddIn.Application.Cells(row_Count_File, 3).Select()
                                If Chk_Transpose1.Checked = True Then
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                                Else
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                                End If


                                Globals.ThisAddIn.Application.Workbooks(xFname).Activate()


' The success path and both GoTo jumps meet here, so every sheet name ends with the collation
' sheet active.
lbl:

                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                Globals.ThisAddIn.Application.Sheets(FileName).Select()

                            Next


                            ' Closing before Dir() fetches the next name keeps at most one folder
                            ' file open at a time, which is the one OpenedFile tracks.
                            Globals.ThisAddIn.Application.Workbooks(xFname).Close()
                            OpenedFile = Nothing
                        End If


                        ' Dir with no argument continues the earlier pattern search and returns an
                        ' empty string after the last file, which ends the loop.
                        xFname = Dir()
                    Loop

                End If
            Else
                ' On cancel the form stays open, and only the Excel settings are restored.
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
            Try
                ' A failure in either call is ignored, so the header formatting below still runs.
                FillColumn()
                EmpCol()
            Catch ex As Exception

            End Try

            ' ActiveSheet is the collation sheet here: its header row is made bold and centred,
            ' its tab gets palette ColorIndex 33, and its columns are sized to fit.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlVAlign.xlVAlignCenter

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            GlobalVariable1.EndProgressBar()
            ' Closing the form does not stop this method, so the two settings below are still
            ' restored.
            Me.Close()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' Any failure restores alerts and screen updating so Excel is not left with them
            ' switched off. A folder file still open is closed without saving.
            Try
                ' Close(False) discards the folder file's unsaved changes, such as its deleted
                ' empty sheets.
                If OpenedFile <> Nothing Then Globals.ThisAddIn.Application.Workbooks(OpenedFile).Close(False)
            Catch ex_C As Exception
            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        End Try
    End Sub

End Class
