' Copies the results held in eleven grids on this form into new Excel worksheets, one sheet per
' grid, and then closes the form. Btn_Export1 runs the same block eleven times in a fixed order:
' add a sheet after AVSheet, rename it through GlobalVariable1.ListOfSheetNames and record that
' name in temp_sheetnames, write a header row from GlobalVariable1.cDs.Tables(0), paste the grid's
' rows through the Windows clipboard, then align and style columns by the grid column's value
' type. After each Add the block works only through Excel's ActiveSheet and selection, so the
' blocks depend on the new sheet being active and must run one after another. Option Compare Text
' makes the type-name tests below ignore case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports System.Drawing.Printing

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; its result is the sheets it leaves in the workbook
    ''' plus the names it appends to temp_sheetnames. It needs objExcel, objWorkBook and AVSheet to
    ''' point at an open workbook, and TabControl1 to have at least eleven pages, since pages 0
    ''' through 10 are read by index. A failure inside a block's own Try is swallowed and the next
    ''' block still runs, while a failure outside those Try blocks ends the method at the outer
    ''' Catch.
    ''' </summary>
    Public Sub Btn_Export1()
        Try
            ' Only DataGridView1 is tested for rows. DataGridView2 to DataGridView11 may be empty,
            ' and such a grid has nothing to copy, so its block's clipboard step throws into that
            ' block's Catch. A zero here stops before any sheet is added.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Worksheets.Add makes the new sheet the active one, and that is how the rest of this
            ' block finds it through ActiveSheet. With AVSheet unchanged, each of the eleven Adds
            ' lands directly after AVSheet and pushes the earlier ones to the right, so the final
            ' tab order is AVSheet, then the sheet for tab page 10, and so on down to the sheet
            ' for tab page 0.
            Dim Addsheet2 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname2 As String = Nothing
            ' Tab page 0 pairs with DataGridView1, and each later block pairs tab page n with
            ' DataGridView n+1 by position alone. Reordering the tabs or the grids changes which
            ' title goes on which data.
            ' Excel refuses ':' in a sheet name, so a band tab's colon is dropped here.
            Temp_sheetname2 = "Temp_" & TabControl1.TabPages(0).Text.Replace(":", "")
            ' Renaming is optional here. If ListOfSheetNames or the rename throws, the empty Catch
            ' leaves the sheet with the name Excel gave it, and because the rename comes before
            ' temp_sheetnames.Add, a sheet whose rename failed is not recorded.
            Try
                ' The sheet gets the value returned for Temp_sheetname2, not Temp_sheetname2
                ' itself, and that same returned value is what temp_sheetnames receives.
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            ' Everything that fills and formats this sheet sits in this Try. A throw anywhere in
            ' it skips the rest of this sheet's steps and leaves the sheet in the workbook as far
            ' as it got, and then the next block runs.
            Try
                ' Row 1 is filled from the columns of cDs.Tables(0), with table column i written
                ' to Excel column i + 1, so table column 0 lands in A1. The header width is that
                ' table's column count, while the pasted data width is the grid's ColumnCount.
                ' With a six-column table and a four-column grid, headers fill A1:F1 and the data
                ' fills columns A to D.
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                ' aa gathers grid column indexes that only get right alignment. ab gathers the
                ' Decimal ones, which get right alignment and the Comma style. Both lists hold
                ' zero-based grid indexes, which become Excel columns by adding 1 further down.
                ' Text columns go in neither list and keep the left alignment set for the whole
                ' used range.
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                ' A column whose ValueType is Nothing makes svr.Name throw. This Catch then ends
                ' the scan, so columns after that one are left out of both lists, while the
                ' indexes already collected are still formatted.
                Try
                    For nn = 0 To DataGridView1.Columns.Count - 1
                        svr = DataGridView1.Columns(nn).ValueType
                        ' Under Option Compare Text these = tests ignore case. Type.Name is the
                        ' short name without the namespace, so System.Decimal matches "Decimal". A
                        ' Nullable(Of Decimal) column, however, reports "Nullable`1" and falls to
                        ' the Else branch, so it gets right alignment without the Comma style.
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ab.Add(Me.DataGridView1.Columns(nn).Index)
                        Else
                            ' Any type not named String, Char or Decimal lands here. An Integer or
                            ' DateTime column, for example, is right-aligned but not styled.
                            aa.Add(Me.DataGridView1.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' These are declared without a type, so they are Object and the calls on sht are
                ' late-bound, resolved by Excel at run time.
                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                ' Missing.Value stands for the omitted second corner of Range, so Range("A1", cll)
                ' is the single cell A1, and EntireRow widens it to row 1.
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                ' Leaving the header text out keeps the grid's own headers from being pasted. Row
                ' 1 already holds the headers from Tables(0), and the data is placed from row 2.
                Me.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' GetClipboardContent copies only selected cells, so the whole grid is selected
                ' first; that selection remains on the grid afterwards.
                Me.DataGridView1.SelectAll()
                ' The UnicodeText form is the grid text with cells separated by tabs and rows by
                ' line breaks, which is the layout Excel splits back into cells on paste. TryCast
                ' yields Nothing if that format is not a String.
                Dim clp As String = TryCast(Me.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                ' This replaces whatever the user had on the Windows clipboard. Clipboard.SetText
                ' throws for Nothing or empty text, which sends control to this block's Catch
                ' before anything is pasted.
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                ' In VB, + binds tighter than &, so RowCount + 1 is added before it is joined to
                ' the string: RowCount 25 gives end row 26, not the text "251". Selecting this
                ' range matters because the Paste below names no destination and uses the current
                ' selection.
                sht.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, cll).Select()
                ' If Paste throws, this block's Catch skips the Clear below, so the grid text
                ' stays on the clipboard.
                sht.Paste()
                Clipboard.Clear()
                ' The steps below do not use sht again; they reach the sheet afresh through
                ' Globals.ThisAddIn.Application.ActiveSheet.
                releaseObject1(sht)
                ' The same tab ColorIndex is set in each block, but only when the paste and the
                ' steps above it succeeded.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' This first AutoFit sizes columns to the pasted data. The last one, at the end of
                ' the block, fits them again after the header row is reformatted and the Comma
                ' style is applied.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                ' Left and top alignment go on the whole used range first, and the loops below
                ' then switch the numeric columns to right alignment. Swapping that order would
                ' leave every column left-aligned.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Column A is forced left here, but the aa and ab loops run afterwards. If grid
                ' column 0 is numeric, index 0 + 1 selects column A and turns it right-aligned
                ' again.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                ' Each index becomes an Excel column by adding 1, so grid index 3 becomes column
                ' 4, which is D. The column is selected and the alignment is set on Selection,
                ' which needs this sheet to be the active one in Excel's window. A throw ends the
                ' loop and leaves the later columns left-aligned.
                Try
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    ' Moving the selection back to A1 leaves one cell selected rather than the
                    ' last formatted column.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                ' This is the same walk for the Decimal columns. For each column, the alignment is
                ' set before Style, so if the Comma style cannot be applied, that column is
                ' already right-aligned. The Catch then ends the loop, and any later Decimal
                ' columns stay left-aligned without the style.
                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        ' "Comma" is looked up by name among the workbook's styles. The header
                        ' cell in row 1 of the column gets the style too, because EntireColumn
                        ' includes that row.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                ' FreezePanes freezes the rows above the selected row, so row 2 is selected first
                ' to keep row 1 fixed while scrolling. It acts on Excel's active window, so it
                ' lands on this sheet because the sheet is still active.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' These run after the column loops, so row 1 is centred even in columns that were
                ' just right-aligned. The header row ends up centred and bold, while the data
                ' keeps its column alignment.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            ' This sheet is also inserted directly after AVSheet, so it now sits between AVSheet
            ' and the sheet for tab page 0.
            Dim Addsheet4 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname4 As String = Nothing
            ' TabPages(1) is read by index, outside the inner Try. With a TabControl1 of a single
            ' page, this line throws and the outer Catch shows the error, while this block's newly
            ' added sheet stays in the workbook with its default name.
            Temp_sheetname4 = "Temp_" & TabControl1.TabPages(1).Text.Replace(":", "")
            Try
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname4)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            Try
                ' The header row comes from cDs.Tables(0) again, the same table used for the first
                ' sheet, not from DataGridView2.
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                ' aa and ab are declared fresh inside this block, so they hold DataGridView2's
                ' indexes only and nothing carries over from the first grid.
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                Try
                    For nn = 0 To DataGridView2.Columns.Count - 1
                        svr = DataGridView2.Columns(nn).ValueType
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ab.Add(Me.DataGridView2.Columns(nn).Index)
                        Else
                            aa.Add(Me.DataGridView2.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                Me.DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' DataGridView2 was not checked for rows before this point. With no rows, the copy
                ' step throws, and this sheet is left holding only the header row.
                Me.DataGridView2.SelectAll()
                Dim clp As String = TryCast(Me.DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                ' As in the first block, the end row is RowCount + 1. Ten grid rows give a
                ' selection that ends on row 11.
                sht.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, cll).Select()
                sht.Paste()
                Clipboard.Clear()
                releaseObject1(sht)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                ' Row 2 of this sheet is frozen, not row 2 of an earlier sheet, because the Add at
                ' the top of this block made this sheet the active one.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            ' This is the third sheet placed after AVSheet, so the order is now AVSheet, then the
            ' sheet for page 2, then page 1, then page 0.
            Dim Addsheet6 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname6 As String = Nothing
            Temp_sheetname6 = "Temp_" & TabControl1.TabPages(2).Text.Replace(":", "")
            Try
                ' If ListOfSheetNames returns a name already used in the workbook, Excel rejects
                ' the rename. This sheet then keeps its default name and stays out of
                ' temp_sheetnames.
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname6)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            Try
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                Try
                    ' ValueType is read from DataGridView3's own columns, so the alignment and the
                    ' Comma style on this sheet follow that grid's types, even though the header
                    ' texts come from Tables(0).
                    For nn = 0 To DataGridView3.Columns.Count - 1
                        svr = DataGridView3.Columns(nn).ValueType
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ab.Add(Me.DataGridView3.Columns(nn).Index)
                        Else
                            aa.Add(Me.DataGridView3.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                Me.DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Me.DataGridView3.SelectAll()
                Dim clp As String = TryCast(Me.DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                sht.Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, cll).Select()
                sht.Paste()
                ' Clearing runs only when the paste succeeded, and it leaves the clipboard empty
                ' rather than holding what the user had before the export.
                Clipboard.Clear()
                releaseObject1(sht)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            Dim Addsheet8 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname8 As String = Nothing
            ' Only colons are stripped from the tab text. Other characters that Excel refuses in
            ' sheet names, such as / or ?, pass through, and if they reach the rename, it fails
            ' into the empty Catch.
            Temp_sheetname8 = "Temp_" & TabControl1.TabPages(3).Text.Replace(":", "")
            Try
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname8)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            Try
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                Try
                    For nn = 0 To DataGridView4.Columns.Count - 1
                        svr = DataGridView4.Columns(nn).ValueType
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ' Columns(nn).Index equals nn here, so a Decimal third column stores 2
                            ' in ab. The loop below then formats Excel column 3, which is C.
                            ab.Add(Me.DataGridView4.Columns(nn).Index)
                        Else
                            aa.Add(Me.DataGridView4.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                Me.DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Me.DataGridView4.SelectAll()
                Dim clp As String = TryCast(Me.DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                ' The paste range follows the grid, not Tables(0). With DataGridView4 at 7 columns
                ' and 40 rows, the selection reaches row 41 and the column that ConvertToLetter
                ' gives for 7.
                sht.Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, cll).Select()
                sht.Paste()
                Clipboard.Clear()
                releaseObject1(sht)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    ' The aa loop runs after column A was set left, so a numeric first column of
                    ' DataGridView4 ends right-aligned.
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            Dim Addsheet10 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname10 As String = Nothing
            ' TabPages(4) is the fifth page. Four sheets from the earlier blocks already sit after
            ' AVSheet when this name is built.
            Temp_sheetname10 = "Temp_" & TabControl1.TabPages(4).Text.Replace(":", "")
            Try
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname10)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            Try
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                Try
                    For nn = 0 To DataGridView5.Columns.Count - 1
                        svr = DataGridView5.Columns(nn).ValueType
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            ' String and Char columns are skipped with Continue For. A grid
                            ' holding only text columns leaves aa and ab empty, and both
                            ' formatting loops below run zero times.
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ab.Add(Me.DataGridView5.Columns(nn).Index)
                        Else
                            aa.Add(Me.DataGridView5.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                Me.DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Me.DataGridView5.SelectAll()
                Dim clp As String = TryCast(Me.DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                ' With 250 rows in DataGridView5, this range ends on row 251, one past the row
                ' count, because row 1 holds the headers.
                sht.Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, cll).Select()
                sht.Paste()
                Clipboard.Clear()
                releaseObject1(sht)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Try
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            ' Worksheets.Add sits outside the per-sheet Try. If the workbook refuses a new sheet,
            ' for example under structure protection, the throw ends the whole method at the outer
            ' Catch.
            Dim Addsheet12 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname12 As String = Nothing
            Temp_sheetname12 = "Temp_" & TabControl1.TabPages(5).Text.Replace(":", "")
            Try
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname12)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            Try
                ' cDs must hold at least one table here. If it holds none, this line throws, and
                ' the block's Catch leaves the sheet empty apart from its name.
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                Try
                    For nn = 0 To DataGridView6.Columns.Count - 1
                        svr = DataGridView6.Columns(nn).ValueType
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ab.Add(Me.DataGridView6.Columns(nn).Index)
                        Else
                            aa.Add(Me.DataGridView6.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                Me.DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' SelectAll and the new copy mode stay set on DataGridView6 after the export, so
                ' every cell shows as selected until the form closes.
                Me.DataGridView6.SelectAll()
                Dim clp As String = TryCast(Me.DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                sht.Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & DataGridView6.RowCount + 1, cll).Select()
                sht.Paste()
                Clipboard.Clear()
                releaseObject1(sht)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                ' A Decimal column at grid index 0 gets the Comma style and right alignment in
                ' column A, overriding the earlier left alignment of that column.
                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            Dim Addsheet14 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname14 As String = Nothing
            ' A tab titled "Band 1: Low" becomes "Temp_Band 1 Low" before ListOfSheetNames sees
            ' it.
            Temp_sheetname14 = "Temp_" & TabControl1.TabPages(6).Text.Replace(":", "")
            Try
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname14)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            Try
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                Try
                    ' nn rises from 0, so aa and ab list DataGridView7's non-text columns in grid
                    ' order, and the loops below format them left to right.
                    For nn = 0 To DataGridView7.Columns.Count - 1
                        svr = DataGridView7.Columns(nn).ValueType
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ab.Add(Me.DataGridView7.Columns(nn).Index)
                        Else
                            aa.Add(Me.DataGridView7.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                Me.DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Me.DataGridView7.SelectAll()
                Dim clp As String = TryCast(Me.DataGridView7.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                sht.Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & DataGridView7.RowCount + 1, cll).Select()
                sht.Paste()
                Clipboard.Clear()
                releaseObject1(sht)
                ' This ColorIndex, like the AutoFit and alignment after it, runs only if the paste
                ' above did not throw, because a throw jumps to this block's Catch.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            Dim Addsheet16 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname16 As String = Nothing
            Temp_sheetname16 = "Temp_" & TabControl1.TabPages(7).Text.Replace(":", "")
            Try
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname16)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            Try
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                Try
                    For nn = 0 To DataGridView8.Columns.Count - 1
                        svr = DataGridView8.Columns(nn).ValueType
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ' If/ElseIf/Else makes the three cases exclusive, so no column of
                            ' DataGridView8 lands in both aa and ab and none is formatted by both
                            ' loops.
                            ab.Add(Me.DataGridView8.Columns(nn).Index)
                        Else
                            aa.Add(Me.DataGridView8.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                Me.DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Me.DataGridView8.SelectAll()
                Dim clp As String = TryCast(Me.DataGridView8.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                sht.Range("A2:" & ConvertToLetter(DataGridView8.ColumnCount) & DataGridView8.RowCount + 1, cll).Select()
                sht.Paste()
                Clipboard.Clear()
                releaseObject1(sht)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Try
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                ' Row 2 is selected before FreezePanes, because otherwise the split would fall at
                ' whatever cell was selected last, here A1 from the loop above.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            Dim Addsheet18 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname18 As String = Nothing
            Temp_sheetname18 = "Temp_" & TabControl1.TabPages(8).Text.Replace(":", "")
            Try
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname18)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            Try
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                Try
                    For nn = 0 To DataGridView9.Columns.Count - 1
                        svr = DataGridView9.Columns(nn).ValueType
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ' A Decimal column of DataGridView9 goes to ab alone, so the aa loop
                            ' leaves it untouched, and it is aligned and styled once.
                            ab.Add(Me.DataGridView9.Columns(nn).Index)
                        Else
                            aa.Add(Me.DataGridView9.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                Me.DataGridView9.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Me.DataGridView9.SelectAll()
                Dim clp As String = TryCast(Me.DataGridView9.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                ' A one-row DataGridView9 gives a range from A2 to row 2, a single row of cells
                ' under the header.
                sht.Range("A2:" & ConvertToLetter(DataGridView9.ColumnCount) & DataGridView9.RowCount + 1, cll).Select()
                sht.Paste()
                Clipboard.Clear()
                releaseObject1(sht)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            Dim Addsheet20 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname20 As String = Nothing
            ' TabPages(9) is the tenth page. With a TabControl1 of exactly ten pages, this block
            ' still runs, and only the next block's TabPages(10) throws, after that block's sheet
            ' has been added.
            Temp_sheetname20 = "Temp_" & TabControl1.TabPages(9).Text.Replace(":", "")
            Try
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname20)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            Try
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                Try
                    For nn = 0 To DataGridView10.Columns.Count - 1
                        svr = DataGridView10.Columns(nn).ValueType
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ab.Add(Me.DataGridView10.Columns(nn).Index)
                        Else
                            aa.Add(Me.DataGridView10.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                Me.DataGridView10.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Me.DataGridView10.SelectAll()
                Dim clp As String = TryCast(Me.DataGridView10.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                ' The width of the paste comes from DataGridView10.ColumnCount, the same count
                ' whose indexes fill aa and ab above.
                sht.Range("A2:" & ConvertToLetter(DataGridView10.ColumnCount) & DataGridView10.RowCount + 1, cll).Select()
                sht.Paste()
                Clipboard.Clear()
                releaseObject1(sht)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            ' This is the last sheet added, and it ends up directly after AVSheet, ahead of the
            ' ten made before it.
            Dim Addsheet22 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim Temp_sheetname22 As String = Nothing
            ' Page 10's text is used as it stands, without the colon removal of the earlier
            ' blocks, and whatever ListOfSheetNames returns for it is what the rename tries.
            Temp_sheetname22 = "Temp_" & TabControl1.TabPages(10).Text
            Try
                Dim nmw = GlobalVariable1.ListOfSheetNames(Temp_sheetname22)
                Globals.ThisAddIn.Application.ActiveSheet.Name = nmw
                temp_sheetnames.Add(nmw)
            Catch

            End Try
            Try
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
                Dim aa As New ArrayList()
                Dim ab As New ArrayList()
                Dim svr As System.Type
                Try
                    For nn = 0 To DataGridView11.Columns.Count - 1
                        svr = DataGridView11.Columns(nn).ValueType
                        If svr.Name = "String" Or svr.Name = "Char" Then
                            Continue For
                        ElseIf svr.Name = "Decimal" Then
                            ab.Add(Me.DataGridView11.Columns(nn).Index)
                        Else
                            ' As in every block, a column type not named String, Char or Decimal
                            ' puts the DataGridView11 index in aa for right alignment only.
                            aa.Add(Me.DataGridView11.Columns(nn).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim sht, cll
                sht = Globals.ThisAddIn.Application.ActiveSheet
                cll = Reflection.Missing.Value
                sht.Range("A1", cll).EntireRow.Font.Bold = True
                Me.DataGridView11.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Me.DataGridView11.SelectAll()
                Dim clp As String = TryCast(Me.DataGridView11.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clp, TextDataFormat.UnicodeText)
                sht.Range("A2:" & ConvertToLetter(DataGridView11.ColumnCount) & DataGridView11.RowCount + 1, cll).Select()
                ' If this last paste throws, the formatting below is skipped, but the block's
                ' Catch swallows the error, so control still reaches Close.
                sht.Paste()
                Clipboard.Clear()
                releaseObject1(sht)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For mn As Integer = 0 To aa.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aa(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                Try
                    For mn As Integer = 0 To ab.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ab(mn) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    'Number
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' This is the last formatting step of the export. After this block's Catch,
                ' nothing else runs before the form closes.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            ' Reached only if nothing escaped to the outer Catch. That Catch shows the error, and
            ' a failure leaves the form open with whatever sheets were already made.
            Close()
        Catch ex As Exception
            ' Reached from throws outside the per-sheet Try blocks, such as a missing tab page or
            ' a failed Worksheets.Add. Sheets already added and names already appended to
            ' temp_sheetnames stay as they are, because nothing here removes them.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
