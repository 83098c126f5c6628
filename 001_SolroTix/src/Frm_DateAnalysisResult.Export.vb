' Exports the rows of nine result grids into new Excel worksheets, one worksheet per tab page, and
' then closes the form. For each tab index from 0 to 8 it adds a worksheet after the sheet named
' by AVSheet and names it with ListOfSheetNames applied to "eCT_" plus the tab caption. It records
' that name in temp_sheetnames, writes header text taken from Ds.Tables(0), moves the grid's rows
' into the sheet from row 2 down through the Windows clipboard, and formats the sheet. Every step
' works on whatever sheet Excel reports as active, so the sequence relies on each newly added
' sheet becoming active and on nothing else switching sheets during the export. Errors are
' swallowed at several levels: a failed name or formatting step leaves that sheet partly done and
' the export moves on, while a failure outside the inner blocks ends the export without closing
' the form.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.Application
Imports System.Data
Imports System.Data.OleDb
Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_PF.FunctionsClass_Common


Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works through the grids in a fixed order, DataGridView1 to DataGridView9, pairing each with
    ''' TabControl1.TabPages(0) to (8). It returns nothing and shows it has finished only by closing
    ''' the form.
    ''' </summary>
    Public Sub Export()
        Try
            ' Only the first grid's row count is checked. If it has rows, all nine sheets are
            ' created even when other grids are empty.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Leaving here keeps the form open and adds nothing to the workbook.
                Exit Sub
            End If
            'Sheet 1
            Dim shets As Object = objExcel.ActiveWorkbook.Worksheets
            ' Worksheets.Add with After inserts the new sheet directly to the right of
            ' objWorkBook.Sheets(AVSheet) and makes it the active sheet, and every ActiveSheet
            ' call below depends on that. Because all nine blocks insert at the same spot, later
            ' sheets push earlier ones right, so the final order after AVSheet runs from tab 8's
            ' sheet to tab 0's sheet.
            Dim rng As Object = shets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim sheet1 As String = Nothing
            ' This line and the Add above sit outside the inner Try blocks. If the tab control has
            ' fewer pages than the index asks for, the exception reaches the method's outer Catch,
            ' which stops the export and skips Me.Close.
            sheet1 = "eCT_" & TabControl1.TabPages(0).Text

            Try
                ' ListOfSheetNames gives the name that is actually applied, and the same value is
                ' added to temp_sheetnames, so the list matches the names in the workbook. If any
                ' step here throws, the sheet keeps Excel's default name and nothing is recorded.
                Dim newName As String = ListOfSheetNames(sheet1)

                Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                temp_sheetnames.Add(newName)
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                ' Header text always comes from Ds.Tables(0), whichever grid the sheet holds. The
                ' i + 1 turns a zero-based column index into Excel's one-based column number, so
                ' table column 0 lands in A1.
                Dim Grid1ColumnCount As Integer = Ds.Tables(0).Columns.Count - 1
                For i = 0 To Grid1ColumnCount
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString()
                Next
                ' The two index lists are created fresh for each sheet. numCells1 collects Decimal
                ' columns and numCells collects other non-text columns, and both feed the
                ' alignment loops further down.
                Dim numCells As ArrayList = New ArrayList()
                Dim numCells1 As ArrayList = New ArrayList()
                Dim grdColType As Type
                Try
                    ' Sorts the grid columns by ValueType. String and Char columns go on neither
                    ' list and stay left-aligned. Decimal columns get right alignment plus the
                    ' Comma style, and every other type gets right alignment only. The stored
                    ' values are zero-based grid indices.
                    For columnIndex = 0 To DataGridView1.Columns.Count - 1
                        ' If a column has no ValueType, reading Name below throws. The Catch then
                        ' ends the scan, so later columns stay off both lists and keep the left
                        ' alignment.
                        grdColType = DataGridView1.Columns(columnIndex).ValueType
                        ' Under Option Compare Text these type-name comparisons ignore case. Or
                        ' evaluates both sides, which does no harm with plain string tests.
                        If grdColType.Name = "String" Or grdColType.Name = "Char" Then
                        ElseIf grdColType.Name = "Decimal" Then
                            numCells1.Add(DataGridView1.Columns(columnIndex).Index)
                        Else
                            numCells.Add(DataGridView1.Columns(columnIndex).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim xlRng1 As Object
                ' Missing.Value fills the optional second argument of the late-bound Range call,
                ' so Range("A1", Missing) refers to cell A1 alone.
                Dim xlRng2 As Object = Missing.Value

                xlRng1 = Globals.ThisAddIn.Application.ActiveSheet
                ' Bolds the whole header row before the paste. The same row is set bold again at
                ' the end, together with centring.
                xlRng1.Range("A1", xlRng2).EntireRow.Font.Bold = True

                ' Leaving out header text means the clipboard carries data rows only, which fits a
                ' paste target that starts at row 2, under the headers written above.
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                ' GetClipboardContent returns only the selected cells, so the whole grid has to be
                ' selected first. This also changes the selection the user sees on screen.
                DataGridView1.SelectAll()
                ' The UnicodeText format holds tab-separated columns and newline-separated rows.
                ' If the format is absent, TryCast yields Nothing, SetText then throws, and the
                ' outer Catch for this sheet skips the rest of its formatting.
                Dim str As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' The target runs from A2 across to the column ConvertToLetter returns for the
                ' grid's column count, and down to RowCount + 1 because row 1 holds the headers.
                ' For example, 25 grid rows fill rows 2 to 26.
                xlRng1.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & CStr(DataGridView1.RowCount + 1), xlRng2).Select()
                ' Worksheet.Paste puts the clipboard text into the current selection, and Excel
                ' splits tabs and line breaks into cells. That is why the Select above decides
                ' where the data lands.
                xlRng1.Paste()

                ' Empties the clipboard so the exported rows do not stay there. Anything the user
                ' had copied before the export is lost as well.
                Clipboard.Clear()

                ' xlRng1 is not used after this point; the steps that follow reach the sheet
                ' through ActiveSheet again.
                releaseObject1(xlRng1)

                ' Every sheet exported by this method gets the same tab colour index.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' After the paste, UsedRange covers the header row plus the data, so the alignment
                ' lines below apply to exactly those cells.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                ' Everything starts left-aligned. The numeric loops then override whole columns to
                ' the right, and this order is what leaves numbers right-aligned and text
                ' left-aligned.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' This covers all of column A, beyond the used range. The numeric loops run
                ' afterwards, so column A still turns right-aligned if the grid's first column is
                ' non-text.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Try
                    For i = 0 To numCells.Count - 1
                        ' numCells(i) + 1 converts a zero-based grid index to Excel's one-based
                        ' column number, so grid column 2 becomes column C. The alignment applies
                        ' to the whole column, including row 1 and the empty rows below the data.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    ' Moves the selection back to A1 so that the last whole-column select does not
                    ' stay highlighted.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                Try
                    For i = 0 To numCells1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells1(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        ' Comma is Excel's built-in number style with thousands separators and two
                        ' decimals. Only Decimal columns receive it.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try


                ' FreezePanes splits above the current selection, so row 2 has to be selected
                ' first for the header row to stay visible while scrolling. The property belongs
                ' to the active window, which is showing the new sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                ' Centring the header row comes after the column loops so that headers over
                ' right-aligned columns end up centred too. If it ran earlier, the whole-column
                ' alignment would override it.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


                ' Autofits a second time because the bold, centred headers and the Comma format
                ' can change the widths the columns need.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try



            'sheet 2
            shets = objExcel.ActiveWorkbook.Worksheets
            ' The second sheet uses DataGridView2 and tab page 1 and goes through the same steps.
            ' Because it is inserted at the same position after AVSheet, it ends up to the left of
            ' the first sheet.
            rng = shets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim sheet2 As String = Nothing
            ' With only one tab page this line throws past the inner handlers, so the export ends
            ' with just the first sheet built and the form still open.
            sheet2 = "eCT_" & TabControl1.TabPages(1).Text

            Try
                Dim newName As String = ListOfSheetNames(sheet2)

                ' If Excel rejects the name, this assignment throws. The sheet then keeps its
                ' default name and temp_sheetnames gets no entry for it.
                Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                temp_sheetnames.Add(newName)
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                ' The headers again come from Ds.Tables(0), so they line up with DataGridView2's
                ' pasted columns only when the grid and the table share the same column order.
                Dim Grid1ColumnCount As Integer = Ds.Tables(0).Columns.Count - 1
                For i = 0 To Grid1ColumnCount
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString()
                Next
                Dim numCells As ArrayList = New ArrayList()
                Dim numCells1 As ArrayList = New ArrayList()
                Dim grdColType As Type
                Try
                    ' Classification reads DataGridView2's own columns, so the numeric formatting
                    ' follows this grid's types rather than the table's.
                    For columnIndex = 0 To DataGridView2.Columns.Count - 1
                        grdColType = DataGridView2.Columns(columnIndex).ValueType
                        If grdColType.Name = "String" Or grdColType.Name = "Char" Then
                        ElseIf grdColType.Name = "Decimal" Then
                            numCells1.Add(DataGridView2.Columns(columnIndex).Index)
                        Else
                            numCells.Add(DataGridView2.Columns(columnIndex).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim xlRng1 As Object
                Dim xlRng2 As Object = Missing.Value

                xlRng1 = Globals.ThisAddIn.Application.ActiveSheet
                xlRng1.Range("A1", xlRng2).EntireRow.Font.Bold = True

                DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                DataGridView2.SelectAll()
                Dim str As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' The width of the pasted block comes from DataGridView2.ColumnCount and its
                ' height from DataGridView2.RowCount, independent of how many header cells were
                ' written.
                xlRng1.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & CStr(DataGridView2.RowCount + 1), xlRng2).Select()
                xlRng1.Paste()

                Clipboard.Clear()

                releaseObject1(xlRng1)

                ' The third and later sheets repeat this formatting sequence in the same order, so
                ' any change to the header or column styling has to be made in all nine blocks.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try

                    For i = 0 To numCells.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                Try

                    For i = 0 To numCells1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells1(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try


                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezing is a setting of the window view for the active sheet, so each sheet
                ' needs its own select-and-freeze step.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try



            'Sheet 3
            shets = objExcel.ActiveWorkbook.Worksheets
            ' The third sheet uses DataGridView3 and tab page 2. After this insertion the order to
            ' the right of AVSheet is the third, second and first sheets.
            rng = shets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim sheet3 As String = Nothing
            sheet3 = "eCT_" & TabControl1.TabPages(2).Text
            Try
                Dim newName As String = ListOfSheetNames(sheet3)

                Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                ' An entry is added only after the rename succeeds, so temp_sheetnames never holds
                ' a name that was not applied.
                temp_sheetnames.Add(newName)
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                Dim Grid1ColumnCount As Integer = Ds.Tables(0).Columns.Count - 1
                For i = 0 To Grid1ColumnCount
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString()
                Next
                Dim numCells As ArrayList = New ArrayList()
                Dim numCells1 As ArrayList = New ArrayList()
                Dim grdColType As Type
                Try
                    ' Lists built here are indexed by DataGridView3's column positions. If columns
                    ' are hidden or reordered in the grid, Index still gives the column's position
                    ' in the Columns collection.
                    For columnIndex = 0 To DataGridView3.Columns.Count - 1
                        grdColType = DataGridView3.Columns(columnIndex).ValueType
                        If grdColType.Name = "String" Or grdColType.Name = "Char" Then
                        ElseIf grdColType.Name = "Decimal" Then
                            numCells1.Add(DataGridView3.Columns(columnIndex).Index)
                        Else
                            numCells.Add(DataGridView3.Columns(columnIndex).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim xlRng1 As Object
                Dim xlRng2 As Object = Missing.Value

                xlRng1 = Globals.ThisAddIn.Application.ActiveSheet
                xlRng1.Range("A1", xlRng2).EntireRow.Font.Bold = True

                DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                DataGridView3.SelectAll()
                Dim str As String = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' For a grid of 4 columns and 7 rows, the address is "A2:" plus ConvertToLetter(4)
                ' plus "8".
                xlRng1.Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & CStr(DataGridView3.RowCount + 1), xlRng2).Select()
                xlRng1.Paste()

                Clipboard.Clear()

                releaseObject1(xlRng1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try

                    For i = 0 To numCells.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                ' Decimal columns are handled in their own loop because only they receive the
                ' Comma style on top of the right alignment.
                Try

                    For i = 0 To numCells1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells1(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"


                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try


                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Row 2 was selected on the line above, so row 1 is the part that stays frozen.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try


            '  Sheet 4
            shets = objExcel.ActiveWorkbook.Worksheets
            ' The fourth sheet uses DataGridView4 and tab page 3.
            rng = shets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim sheet4 As String = Nothing
            sheet4 = "eCT_" & TabControl1.TabPages(3).Text

            Try
                Dim newName As String = ListOfSheetNames(sheet4)

                Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                ' Each failed rename leaves no entry, so after this block temp_sheetnames can hold
                ' fewer than four names even though four sheets exist.
                temp_sheetnames.Add(newName)
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                Dim Grid1ColumnCount As Integer = Ds.Tables(0).Columns.Count - 1
                For i = 0 To Grid1ColumnCount
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString()
                Next
                Dim numCells As ArrayList = New ArrayList()
                Dim numCells1 As ArrayList = New ArrayList()
                Dim grdColType As Type
                Try
                    ' Types other than String, Char and Decimal, such as dates or integers, fall
                    ' to the Else branch and are right-aligned without a number style.
                    For columnIndex = 0 To DataGridView4.Columns.Count - 1
                        grdColType = DataGridView4.Columns(columnIndex).ValueType
                        If grdColType.Name = "String" Or grdColType.Name = "Char" Then
                        ElseIf grdColType.Name = "Decimal" Then
                            numCells1.Add(DataGridView4.Columns(columnIndex).Index)
                        Else
                            numCells.Add(DataGridView4.Columns(columnIndex).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim xlRng1 As Object
                Dim xlRng2 As Object = Missing.Value

                xlRng1 = Globals.ThisAddIn.Application.ActiveSheet
                xlRng1.Range("A1", xlRng2).EntireRow.Font.Bold = True

                DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                DataGridView4.SelectAll()
                Dim str As String = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' A pasted block narrower than the header row leaves the extra header cells with
                ' nothing beneath them. A wider block runs past the last header.
                xlRng1.Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & CStr(DataGridView4.RowCount + 1), xlRng2).Select()
                xlRng1.Paste()

                Clipboard.Clear()

                releaseObject1(xlRng1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                ' Column A is set left here; the loops below may still change it.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try

                    For i = 0 To numCells.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                Try

                    For i = 0 To numCells1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells1(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try


                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' The freeze is set after the alignment loops, which left A1 selected, so the row
                ' 2 select just above is what places the split.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            'Sheet 5
            shets = objExcel.ActiveWorkbook.Worksheets
            ' The fifth sheet uses DataGridView5 and tab page 4.
            rng = shets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim sheet5 As String = Nothing
            sheet5 = "eCT_" & TabControl1.TabPages(4).Text

            Try
                Dim newName As String = ListOfSheetNames(sheet5)

                Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                temp_sheetnames.Add(newName)
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                Dim Grid1ColumnCount As Integer = Ds.Tables(0).Columns.Count - 1
                For i = 0 To Grid1ColumnCount
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString()
                Next
                Dim numCells As ArrayList = New ArrayList()
                Dim numCells1 As ArrayList = New ArrayList()
                Dim grdColType As Type
                Try
                    For columnIndex = 0 To DataGridView5.Columns.Count - 1
                        grdColType = DataGridView5.Columns(columnIndex).ValueType
                        ' The empty branch is deliberate: text columns are placed on neither list,
                        ' so they keep the left alignment applied to the used range.
                        If grdColType.Name = "String" Or grdColType.Name = "Char" Then

                        ElseIf grdColType.Name = "Decimal" Then

                            numCells1.Add(DataGridView5.Columns(columnIndex).Index)
                        Else

                            numCells.Add(DataGridView5.Columns(columnIndex).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim xlRng1 As Object
                Dim xlRng2 As Object = Missing.Value

                xlRng1 = Globals.ThisAddIn.Application.ActiveSheet
                xlRng1.Range("A1", xlRng2).EntireRow.Font.Bold = True

                DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                DataGridView5.SelectAll()
                Dim str As String = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' The paste goes into the active sheet, which is still the one added at the top of
                ' this block because nothing in between activates another sheet.
                xlRng1.Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & CStr(DataGridView5.RowCount + 1), xlRng2).Select()
                xlRng1.Paste()

                Clipboard.Clear()

                releaseObject1(xlRng1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try

                    For i = 0 To numCells.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                Try

                    For i = 0 To numCells1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells1(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                        ' A column can never be on both lists, so no column receives the Comma
                        ' style without first being right-aligned in this loop.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try


                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' The header row keeps its freeze after the final autofit, since widths and panes
                ' are independent settings.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try
            'sheet 6
            shets = objExcel.ActiveWorkbook.Worksheets
            ' The sixth sheet uses DataGridView6 and tab page 5.
            rng = shets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim sheet6 As String = Nothing
            sheet6 = "eCT_" & TabControl1.TabPages(5).Text


            Try
                ' The name passes through ListOfSheetNames before use, so the applied name can
                ' differ from "eCT_" plus the tab text.
                Dim newName As String = ListOfSheetNames(sheet6)

                Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                temp_sheetnames.Add(newName)
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                Dim Grid1ColumnCount As Integer = Ds.Tables(0).Columns.Count - 1
                For i = 0 To Grid1ColumnCount
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString()
                Next
                Dim numCells As ArrayList = New ArrayList()
                Dim numCells1 As ArrayList = New ArrayList()
                Dim grdColType As Type
                Try
                    ' An empty grid with no columns skips this loop and leaves both lists empty,
                    ' so only the left alignment applies.
                    For columnIndex = 0 To DataGridView6.Columns.Count - 1
                        grdColType = DataGridView6.Columns(columnIndex).ValueType
                        If grdColType.Name = "String" Or grdColType.Name = "Char" Then
                        ElseIf grdColType.Name = "Decimal" Then
                            numCells1.Add(DataGridView6.Columns(columnIndex).Index)
                        Else
                            numCells.Add(DataGridView6.Columns(columnIndex).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim xlRng1 As Object
                Dim xlRng2 As Object = Missing.Value

                xlRng1 = Globals.ThisAddIn.Application.ActiveSheet
                xlRng1.Range("A1", xlRng2).EntireRow.Font.Bold = True

                DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                DataGridView6.SelectAll()
                Dim str As String = TryCast(DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' RowCount + 1 gives the last target row; a grid with a single row produces a
                ' one-row target at row 2.
                xlRng1.Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & CStr(DataGridView6.RowCount + 1), xlRng2).Select()
                xlRng1.Paste()

                Clipboard.Clear()

                releaseObject1(xlRng1)

                ' Tab colour is set before the autofit and alignment steps, but their order does
                ' not affect it.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try

                    For i = 0 To numCells.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                Try

                    For i = 0 To numCells1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells1(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try


                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Each sheet freezes independently, so a later sheet's freeze does not undo this
                ' one.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try
            'sheet 7
            shets = objExcel.ActiveWorkbook.Worksheets
            ' The seventh sheet uses DataGridView7 and tab page 6.
            rng = shets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim sheet7 As String = Nothing
            sheet7 = "eCT_" & TabControl1.TabPages(6).Text


            Try
                Dim newName As String = ListOfSheetNames(sheet7)

                Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                temp_sheetnames.Add(newName)
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                Dim Grid1ColumnCount As Integer = Ds.Tables(0).Columns.Count - 1
                For i = 0 To Grid1ColumnCount
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString()
                Next
                Dim numCells As ArrayList = New ArrayList()
                Dim numCells1 As ArrayList = New ArrayList()
                Dim grdColType As Type
                Try
                    ' The same type test as in the other blocks; a change to the classification
                    ' rules has to be copied into all nine.
                    For columnIndex = 0 To DataGridView7.Columns.Count - 1
                        grdColType = DataGridView7.Columns(columnIndex).ValueType
                        If grdColType.Name = "String" Or grdColType.Name = "Char" Then
                        ElseIf grdColType.Name = "Decimal" Then
                            numCells1.Add(DataGridView7.Columns(columnIndex).Index)
                        Else
                            numCells.Add(DataGridView7.Columns(columnIndex).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim xlRng1 As Object
                Dim xlRng2 As Object = Missing.Value

                xlRng1 = Globals.ThisAddIn.Application.ActiveSheet
                xlRng1.Range("A1", xlRng2).EntireRow.Font.Bold = True

                DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                DataGridView7.SelectAll()
                Dim str As String = TryCast(DataGridView7.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' The clipboard still holds nothing from the previous sheet, since each block
                ' clears it after pasting.
                xlRng1.Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & CStr(DataGridView7.RowCount + 1), xlRng2).Select()
                xlRng1.Paste()

                Clipboard.Clear()

                releaseObject1(xlRng1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                ' Left alignment over the used range is a baseline that the column loops override.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try

                    For i = 0 To numCells.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                Try

                    For i = 0 To numCells1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells1(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try


                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' The frozen header stays visible when the user scrolls the seventh sheet's data.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' Sheet 8
            shets = objExcel.ActiveWorkbook.Worksheets
            ' The eighth sheet uses DataGridView8 and tab page 7.
            rng = shets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim sheet8 As String = Nothing
            sheet8 = "eCT_" & TabControl1.TabPages(7).Text


            Try
                Dim newName As String = ListOfSheetNames(sheet8)

                Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                temp_sheetnames.Add(newName)
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                Dim Grid1ColumnCount As Integer = Ds.Tables(0).Columns.Count - 1
                For i = 0 To Grid1ColumnCount
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString()
                Next
                Dim numCells As ArrayList = New ArrayList()
                Dim numCells1 As ArrayList = New ArrayList()
                Dim grdColType As Type
                Try
                    ' Classification here uses DataGridView8's column value types; header text
                    ' still comes from Ds.Tables(0).
                    For columnIndex = 0 To DataGridView8.Columns.Count - 1
                        grdColType = DataGridView8.Columns(columnIndex).ValueType
                        If grdColType.Name = "String" Or grdColType.Name = "Char" Then
                        ElseIf grdColType.Name = "Decimal" Then
                            numCells1.Add(DataGridView8.Columns(columnIndex).Index)
                        Else
                            numCells.Add(DataGridView8.Columns(columnIndex).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim xlRng1 As Object
                Dim xlRng2 As Object = Missing.Value

                xlRng1 = Globals.ThisAddIn.Application.ActiveSheet
                xlRng1.Range("A1", xlRng2).EntireRow.Font.Bold = True

                DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                DataGridView8.SelectAll()
                Dim str As String = TryCast(DataGridView8.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' The number of rows pasted matches DataGridView8.RowCount, because the grid is
                ' selected in full before the copy.
                xlRng1.Range("A2:" & ConvertToLetter(DataGridView8.ColumnCount) & CStr(DataGridView8.RowCount + 1), xlRng2).Select()
                xlRng1.Paste()

                Clipboard.Clear()

                releaseObject1(xlRng1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try

                    For i = 0 To numCells.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                Try

                    For i = 0 To numCells1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells1(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        ' The Comma style is applied to the whole column, so cells below the data
                        ' also show the format if values are typed in later.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try


                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezes the header row of the eighth sheet in the active window.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' Sheet 9
            shets = objExcel.ActiveWorkbook.Worksheets
            ' The ninth and last sheet uses DataGridView9 and tab page 8. Because it is inserted
            ' last, it sits directly after AVSheet.
            rng = shets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim sheet9 As String = Nothing
            ' Tab page index 8 means the tab control needs at least nine pages for this block to
            ' run.
            sheet9 = "eCT_" & TabControl1.TabPages(8).Text


            Try
                Dim newName As String = ListOfSheetNames(sheet9)

                Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                temp_sheetnames.Add(newName)
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                Dim Grid1ColumnCount As Integer = Ds.Tables(0).Columns.Count - 1
                For i = 0 To Grid1ColumnCount
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString()
                Next
                Dim numCells As ArrayList = New ArrayList()
                Dim numCells1 As ArrayList = New ArrayList()
                Dim grdColType As Type
                Try
                    ' The last classification pass; with an empty grid the loop does nothing and
                    ' both lists stay empty.
                    For columnIndex = 0 To DataGridView9.Columns.Count - 1
                        grdColType = DataGridView9.Columns(columnIndex).ValueType
                        If grdColType.Name = "String" Or grdColType.Name = "Char" Then
                        ElseIf grdColType.Name = "Decimal" Then
                            numCells1.Add(DataGridView9.Columns(columnIndex).Index)
                        Else
                            numCells.Add(DataGridView9.Columns(columnIndex).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim xlRng1 As Object
                Dim xlRng2 As Object = Missing.Value

                xlRng1 = Globals.ThisAddIn.Application.ActiveSheet
                xlRng1.Range("A1", xlRng2).EntireRow.Font.Bold = True

                DataGridView9.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                DataGridView9.SelectAll()
                Dim str As String = TryCast(DataGridView9.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' The paste range is sized from DataGridView9; the row offset of 1 again leaves
                ' row 1 for the headers.
                xlRng1.Range("A2:" & ConvertToLetter(DataGridView9.ColumnCount) & CStr(DataGridView9.RowCount + 1), xlRng2).Select()
                xlRng1.Paste()

                Clipboard.Clear()

                releaseObject1(xlRng1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try

                    For i = 0 To numCells.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                Try

                    For i = 0 To numCells1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(numCells1(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        ' Only Decimal columns of DataGridView9 get the Comma style here.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try


                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' As in the other blocks, selecting row 2 before setting FreezePanes is what fixes
                ' the split below the headers.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


                ' The final autofit of the last sheet; after it the last sheet added is still the
                ' active one.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try
            ' Closing happens only once every block has run. Blocks whose inner steps failed still
            ' count, since their errors are caught, but an error from a tab lookup or sheet Add
            ' skips this line.
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub
End Class
