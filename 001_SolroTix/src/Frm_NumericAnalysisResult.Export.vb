' Copies nine result grids from this form into nine new Excel worksheets, one per tab page, then
' closes the form. Export repeats one sequence for each pair of TabControl1.TabPages(n) and
' DataGridView(n+1): add a sheet, rename it through GlobalVariable1.ListOfSheetNames, write row 1
' from Ds.Tables(0), paste the grid body through the Windows clipboard, then align, style, freeze
' and autofit. Every step writes to Globals.ThisAddIn.Application.ActiveSheet, so it depends on
' Worksheets.Add leaving the new sheet active. releaseObject1 drops the COM reference held for the
' paste step and forces a collection. Option Compare Text makes the type-name tests below
' case-insensitive.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each sheet's filling and formatting sits in its own Try with an empty Catch, so a failure
    ''' there leaves that sheet partly done and moves on to the next tab. A failure outside those
    ''' blocks, such as in Worksheets.Add or a tab page lookup, goes to the outer Catch. That Catch
    ''' abandons the remaining sheets and skips Close, leaving the form open. No error is shown to
    ''' the user in either case.
    ''' </summary>
    Public Sub Export()
        Try
            ' Only DataGridView1 is tested. When it is empty, no sheet is created and the form
            ' stays open. Once it has rows, the other eight grids are exported whether or not they
            ' hold any rows.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            ' Worksheets.Add inserts the sheet directly after objWorkBook.Sheets(AVSheet) and
            ' makes it the active sheet, which every ActiveSheet call below relies on. All nine
            ' blocks insert at that same spot, so each new sheet pushes the earlier ones to the
            ' right. After three blocks the order is AVSheet, tab 2, tab 1, tab 0.
            Dim newSheet As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            'eCT_SheetName=eCt_ReportName)_TabName
            Dim SheetName As String
            SheetName = Nothing
            ' The lookup key is "eCT_" followed by the caption of tab page 0. TabPages(0) is read
            ' outside the inner Try, so a missing tab page ends the whole export in the outer
            ' Catch.
            SheetName = "eCT_" & TabControl1.TabPages(0).Text
            Try
                ' If the lookup or the rename throws, the empty Catch swallows it. Excel, for
                ' example, refuses a sheet name already used in the workbook. The sheet then keeps
                ' the default name Excel gave it, and temp_sheetnames is not extended, so
                ' temp_sheetnames only records sheets that were renamed.
                Dim getSheetName As String = GlobalVariable1.ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = getSheetName
                temp_sheetnames.Add(getSheetName)
            Catch
            End Try

            Try
                Dim i As Integer
                ' Row 1 takes its text from the columns of Ds.Tables(0). Excel cells are 1-based,
                ' hence i + 1: table column 0 goes to A1 and column 2 to C1.
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns.Item(i).ToString
                Next


                ' FldNoArray collects the zero-based grid indexes of columns that are neither text
                ' nor Decimal (integers, doubles, dates, booleans and the like) so they can be
                ' right-aligned. DecFldNoArray collects Decimal columns, which are also given the
                ' Comma style.
                Dim FldNoArray As New ArrayList
                Dim DecFldNoArray As New ArrayList


                Try
                    Dim ColCount As Integer
                    ' Classification compares only the short Type.Name. If a column's ValueType is
                    ' Nothing, .Name throws and the Catch ends the loop at that column. The
                    ' indexes gathered before it are kept, and later columns keep the left
                    ' alignment.
                    For ColCount = 0 To DataGridView1.Columns.Count - 1 Step 1
                        Dim ValueType As Type = DataGridView1.Columns.Item(ColCount).ValueType
                        If ValueType.Name = "String" Or ValueType.Name = "Char" Then
                            'Do nothing

                        Else

                            If ValueType.Name = "Decimal" Then
                                DecFldNoArray.Add(DataGridView1.Columns(ColCount).Index)
                            Else
                                FldNoArray.Add(DataGridView1.Columns(ColCount).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' appSheet is a late-bound reference to the new sheet, used only for the paste. It
                ' is released right afterwards, and every later step fetches ActiveSheet again
                ' instead of reusing it.
                Dim appSheet = Globals.ThisAddIn.Application.ActiveSheet
                ' Missing.Value stands for an omitted optional argument, so Range("A1", missing)
                ' refers to cell A1 alone.
                Dim missing = System.Reflection.Missing.Value
                With appSheet
                    ' This bolds the header row before the data arrives. The same row is bolded
                    ' again near the end, after the other formatting.
                    .Range("A1", missing).EntireRow.Font.Bold = True
                    ' EnableWithoutHeaderText keeps the grid's own column headers out of the
                    ' copied text, so only data rows reach the sheet under the row 1 written from
                    ' Ds. SelectAll is needed because GetClipboardContent copies only selected
                    ' cells.
                    DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView1.SelectAll()
                    ' The UnicodeText form of grid clipboard content separates columns with tabs
                    ' and rows with line breaks. Excel splits this back into cells when pasting.
                    Dim data = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ' Placing the text on the Windows clipboard replaces whatever the user had
                    ' copied. The Clipboard.Clear after the paste leaves the clipboard empty.
                    Clipboard.SetText(data, TextDataFormat.UnicodeText)
                    ' The paste target starts at A2 because row 1 holds the headers. With 4
                    ' columns and 25 rows, the address is "A2:" & ConvertToLetter(4) & "26", where
                    ' 26 is the row count plus the header row.
                    .Range("A2:" + ConvertToLetter(DataGridView1.ColumnCount) + CStr(DataGridView1.RowCount + 1), missing).Select()
                    ' Worksheet.Paste without a destination pastes into the current selection, so
                    ' the Select on the previous line decides where the grid body lands.
                    .Paste()
                    Clipboard.Clear()
                End With

                ' Releasing here frees only this .NET wrapper; the sheet stays open and active in
                ' Excel. The lines below obtain a fresh reference through ActiveSheet.
                releaseObject1(appSheet)
                ' This first autofit sizes columns to the pasted data. A second autofit at the end
                ' of the block takes the restyled header row and the Comma style into account.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 : Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                ' Top and left alignment are applied to every used cell as a baseline. The loops
                ' below override it for numeric columns, and the header row is re-centred near the
                ' end.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Column A is forced left here, but the loops below run later. If grid column 0 is
                ' numeric, its index is in one of the lists, and column A ends up right-aligned
                ' after all.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Try
                    ' i reuses the counter declared for the header loop. Each grid index is
                    ' shifted by 1 to an Excel column number, so grid column 2 becomes sheet
                    ' column 3 (C). Selecting the column and then its EntireColumn makes
                    ' Application.Selection the formatting target, which works only while the new
                    ' sheet is active.
                    For i = 0 To FldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(FldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    ' Puts the selection back on A1 once the right-aligned columns are done.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    ' Decimal columns get the same right alignment plus the workbook's "Comma"
                    ' cell style. An exception on one column ends this loop; columns already
                    ' handled keep their formatting, and the rest stay left-aligned.
                    For i = 0 To DecFldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecFldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                ' Selecting row 2 before setting FreezePanes makes Excel freeze everything above
                ' that row, so the header stays visible while scrolling. FreezePanes belongs to
                ' the active window, not the sheet, which again assumes the new sheet is the one
                ' displayed.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' The header row is restyled last. Centring it both ways and bolding it overrides
                ' the top/left baseline and the right alignment the column loops gave its numeric
                ' header cells.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' The final autofit accounts for the bold header text and the wider
                ' Comma-formatted numbers.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch s As Exception
            End Try


            ' The same sequence follows for tab page 1 and DataGridView2. This sheet is again
            ' inserted right after Sheets(AVSheet), so it lands between AVSheet and the sheet made
            ' for tab page 0.
            newSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            'eCT_SheetName=eCt_ReportName)_TabName
            SheetName = Nothing
            ' TabPages(1) is read outside any inner Try. If the control has fewer than two tab
            ' pages, the exception ends the export in the outer Catch, and Close is never reached.
            SheetName = "eCT_" & TabControl1.TabPages(1).Text
            Try
                ' A failed lookup or rename leaves this sheet with Excel's default name and keeps
                ' it out of temp_sheetnames, exactly as for the first sheet.
                Dim getSheetName As String = GlobalVariable1.ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = getSheetName
                temp_sheetnames.Add(getSheetName)
            Catch
            End Try
            Try
                Dim i As Integer
                ' The header text again comes from Ds.Tables(0), the same source as the first
                ' sheet's row 1. It does not come from DataGridView2.
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns.Item(i).ToString
                Next


                ' Both lists are declared anew inside this block's Try, so no column index from
                ' DataGridView1 carries over into this sheet's formatting.
                Dim FldNoArray As New ArrayList
                Dim DecFldNoArray As New ArrayList


                Try
                    Dim ColCount As Integer
                    ' DataGridView2's columns are classified by their ValueType names, using the
                    ' same String/Char, Decimal and other split as for the first grid.
                    For ColCount = 0 To DataGridView2.Columns.Count - 1 Step 1
                        Dim ValueType As Type = DataGridView2.Columns.Item(ColCount).ValueType
                        If ValueType.Name = "String" Or ValueType.Name = "Char" Then
                            'Do nothing
                        Else
                            If ValueType.Name = "Decimal" Then
                                DecFldNoArray.Add(DataGridView2.Columns(ColCount).Index)
                            Else
                                FldNoArray.Add(DataGridView2.Columns(ColCount).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                Dim appSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = System.Reflection.Missing.Value
                With appSheet
                    .Range("A1", missing).EntireRow.Font.Bold = True
                    DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ' If DataGridView2 has no rows, SelectAll selects nothing and
                    ' GetClipboardContent returns Nothing. The GetData call then throws, and this
                    ' block's Catch skips the paste and all formatting, leaving a sheet with
                    ' headers only.
                    DataGridView2.SelectAll()
                    Dim data = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(data, TextDataFormat.UnicodeText)
                    ' With 6 rows in DataGridView2, the last target row is 7: row 1 holds the
                    ' headers and rows 2 to 7 hold the data.
                    .Range("A2:" + ConvertToLetter(DataGridView2.ColumnCount) + CStr(DataGridView2.RowCount + 1), missing).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                ' The wrapper is released before the formatting steps, which work only through
                ' fresh ActiveSheet lookups.
                releaseObject1(appSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 : Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For i = 0 To FldNoArray.Count - 1
                        ' Grid index plus 1 gives the Excel column, as on the first sheet. Right
                        ' alignment is applied through the selection, so this sheet must still be
                        ' active.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(FldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To DecFldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecFldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        ' This step gives Decimal columns of DataGridView2 the Comma style after
                        ' right-aligning them.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                ' Freezes the rows above row 2 on this sheet's window, keeping the header in view.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch s As Exception
            End Try

            ' Third block, for tab page 2 and DataGridView3. Inserted right after AVSheet again,
            ' this sheet now precedes those for tabs 1 and 0.
            newSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            'eCT_SheetName=eCt_ReportName)_TabName
            SheetName = Nothing
            ' The sheet name key is built from tab page 2's caption; a missing tab page ends the
            ' export in the outer Catch.
            SheetName = "eCT_" & TabControl1.TabPages(2).Text
            Try
                Dim getSheetName As String = GlobalVariable1.ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = getSheetName
                temp_sheetnames.Add(getSheetName)
            Catch
            End Try

            Try
                Dim i As Integer
                ' Row 1 is written from Ds.Tables(0) on this sheet too.
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns.Item(i).ToString
                Next


                Dim FldNoArray As New ArrayList
                Dim DecFldNoArray As New ArrayList


                Try
                    Dim ColCount As Integer
                    ' A Nothing ValueType in DataGridView3 stops classification at that column
                    ' without affecting the rest of the block.
                    For ColCount = 0 To DataGridView3.Columns.Count - 1 Step 1
                        Dim ValueType As Type = DataGridView3.Columns.Item(ColCount).ValueType
                        If ValueType.Name = "String" Or ValueType.Name = "Char" Then
                            'Do nothing

                        Else

                            If ValueType.Name = "Decimal" Then
                                DecFldNoArray.Add(DataGridView3.Columns(ColCount).Index)
                            Else
                                FldNoArray.Add(DataGridView3.Columns(ColCount).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                Dim appSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = System.Reflection.Missing.Value
                With appSheet
                    .Range("A1", missing).EntireRow.Font.Bold = True
                    DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView3.SelectAll()
                    ' Grid text goes through the clipboard here as well, overwriting the clipboard
                    ' again just before the paste.
                    Dim data = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(data, TextDataFormat.UnicodeText)
                    ' The target range's end is computed from DataGridView3's own column and row
                    ' counts, not from the header table's column count.
                    .Range("A2:" + ConvertToLetter(DataGridView3.ColumnCount) + CStr(DataGridView3.RowCount + 1), missing).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                ' Each block releases its own appSheet reference, so there is one release and one
                ' forced collection per sheet.
                releaseObject1(appSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 : Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' As on the earlier sheets, column A is set left before the numeric loops can set
                ' it right again.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


                Try
                    For i = 0 To FldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(FldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                Try
                    For i = 0 To DecFldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecFldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        ' Applying the Comma style through Selection means an exception here ends
                        ' the loop for DataGridView3's remaining Decimal columns.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try


                ' Row 2 is selected so that FreezePanes pins the header row of this sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch s As Exception
            End Try

            ' Fourth block, for tab page 3 and DataGridView4, inserted again right after AVSheet,
            ' ahead of the three sheets made so far.
            newSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            'eCT_SheetName=eCt_ReportName)_TabName
            SheetName = Nothing
            ' The caption of tab page 3 forms the lookup key "eCT_" plus that text.
            SheetName = "eCT_" & TabControl1.TabPages(3).Text
            Try
                Dim getSheetName As String = GlobalVariable1.ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = getSheetName
                temp_sheetnames.Add(getSheetName)
            Catch
            End Try

            Try
                Dim i As Integer
                ' The header loop's counter i is declared in this block's Try and reused by the
                ' two formatting loops below.
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns.Item(i).ToString
                Next


                Dim FldNoArray As New ArrayList
                Dim DecFldNoArray As New ArrayList

                Try
                    Dim ColCount As Integer
                    ' DataGridView4's String and Char columns stay out of both lists and keep the
                    ' left baseline alignment.
                    For ColCount = 0 To DataGridView4.Columns.Count - 1 Step 1
                        Dim ValueType As Type = DataGridView4.Columns.Item(ColCount).ValueType
                        If ValueType.Name = "String" Or ValueType.Name = "Char" Then
                            'Do nothing

                        Else

                            If ValueType.Name = "Decimal" Then
                                DecFldNoArray.Add(DataGridView4.Columns(ColCount).Index)
                            Else
                                FldNoArray.Add(DataGridView4.Columns(ColCount).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                Dim appSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = System.Reflection.Missing.Value
                With appSheet
                    .Range("A1", missing).EntireRow.Font.Bold = True
                    DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView4.SelectAll()
                    ' GetClipboardContent reflects the SelectAll just made on DataGridView4;
                    ' without it, only cells the user had selected would be copied.
                    Dim data = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(data, TextDataFormat.UnicodeText)
                    ' The paste range starts at A2 so that the Ds headers in row 1 are not
                    ' overwritten.
                    .Range("A2:" + ConvertToLetter(DataGridView4.ColumnCount) + CStr(DataGridView4.RowCount + 1), missing).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                ' After this release, appSheet is not touched again in this block.
                releaseObject1(appSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 : Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For i = 0 To FldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(FldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                Try
                    ' The Decimal columns of DataGridView4 are right-aligned and given the Comma
                    ' style, each through its own column selection.
                    For i = 0 To DecFldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecFldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' This freeze belongs to the window showing the fourth sheet, so the other sheets
                ' keep their own frozen headers.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch s As Exception

            End Try
            ' Fifth block, for tab page 4 and DataGridView5. Its sheet takes the position
            ' immediately after AVSheet, pushing the four earlier sheets right.
            newSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            'eCT_SheetName=eCt_ReportName)_TabName
            SheetName = Nothing
            ' An exception from TabPages(4) escapes to the outer Catch, so no sheets for tabs 4 to
            ' 8 are made.
            SheetName = "eCT_" & TabControl1.TabPages(4).Text
            Try
                Dim getSheetName As String = GlobalVariable1.ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = getSheetName
                temp_sheetnames.Add(getSheetName)
            Catch
            End Try

            Try
                Dim i As Integer
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns.Item(i).ToString
                Next


                Dim FldNoArray As New ArrayList
                Dim DecFldNoArray As New ArrayList

                Try
                    Dim ColCount As Integer
                    ' Only the short type name decides whether a DataGridView5 column is left
                    ' alone, given the Comma style, or just right-aligned.
                    For ColCount = 0 To DataGridView5.Columns.Count - 1 Step 1
                        Dim ValueType As Type = DataGridView5.Columns.Item(ColCount).ValueType
                        If ValueType.Name = "String" Or ValueType.Name = "Char" Then
                            'Do nothing

                        Else

                            If ValueType.Name = "Decimal" Then
                                DecFldNoArray.Add(DataGridView5.Columns(ColCount).Index)
                            Else
                                FldNoArray.Add(DataGridView5.Columns(ColCount).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                Dim appSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = System.Reflection.Missing.Value
                With appSheet
                    .Range("A1", missing).EntireRow.Font.Bold = True
                    DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView5.SelectAll()
                    ' The TryCast gives Nothing if the grid content lacks a UnicodeText entry.
                    ' SetText then receives Nothing and throws, which ends this sheet's block in
                    ' its Catch.
                    Dim data = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(data, TextDataFormat.UnicodeText)
                    ' With 3 columns and 10 rows, the range is "A2:" & ConvertToLetter(3) & "11".
                    .Range("A2:" + ConvertToLetter(DataGridView5.ColumnCount) + CStr(DataGridView5.RowCount + 1), missing).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                ' Only the wrapper is released; Excel's sheet remains the active one for the steps
                ' that follow.
                releaseObject1(appSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 : Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For i = 0 To FldNoArray.Count - 1
                        ' Each FldNoArray entry becomes an Excel column by adding 1, so grid
                        ' column 0 affects column A.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(FldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Try
                    For i = 0 To DecFldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecFldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                ' As on every sheet, row 2 is selected first so that FreezePanes fixes only the
                ' header row.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch s As Exception

            End Try
            ' Sixth block, for tab page 5 and DataGridView6, again inserted right after AVSheet.
            newSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            'eCT_SheetName=eCt_ReportName)_TabName
            SheetName = Nothing
            ' Sheet naming for tab page 5 follows the same "eCT_" plus caption lookup.
            SheetName = "eCT_" & TabControl1.TabPages(5).Text
            Try
                Dim getSheetName As String = GlobalVariable1.ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = getSheetName
                temp_sheetnames.Add(getSheetName)
            Catch
            End Try

            Try
                Dim i As Integer
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns.Item(i).ToString
                Next


                Dim FldNoArray As New ArrayList
                Dim DecFldNoArray As New ArrayList

                Try
                    Dim ColCount As Integer
                    ' DataGridView6's columns fill fresh FldNoArray and DecFldNoArray lists local
                    ' to this block.
                    For ColCount = 0 To DataGridView6.Columns.Count - 1 Step 1
                        Dim ValueType As Type = DataGridView6.Columns.Item(ColCount).ValueType
                        If ValueType.Name = "String" Or ValueType.Name = "Char" Then
                            'Do nothing
                        Else
                            If ValueType.Name = "Decimal" Then
                                DecFldNoArray.Add(DataGridView6.Columns(ColCount).Index)
                            Else
                                FldNoArray.Add(DataGridView6.Columns(ColCount).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                Dim appSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = System.Reflection.Missing.Value
                With appSheet
                    .Range("A1", missing).EntireRow.Font.Bold = True
                    DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView6.SelectAll()
                    ' The copied text has no header line because ClipboardCopyMode was set on the
                    ' previous line's grid just before selecting.
                    Dim data = TryCast(DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(data, TextDataFormat.UnicodeText)
                    ' For DataGridView6, the row count plus one gives the last sheet row, because
                    ' data begins at row 2.
                    .Range("A2:" + ConvertToLetter(DataGridView6.ColumnCount) + CStr(DataGridView6.RowCount + 1), missing).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                ' One forced collection runs here through releaseObject1's Finally, as for each
                ' sheet.
                releaseObject1(appSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 : Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For i = 0 To FldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(FldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Try
                    For i = 0 To DecFldNoArray.Count - 1
                        ' The Comma style and right alignment are applied column by column through
                        ' the active selection.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecFldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' The freeze is applied only after the column formatting, once row 2 has been
                ' selected.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch s As Exception

            End Try

            ' Seventh block, for tab page 6 and DataGridView7; it ends up ahead of the six earlier
            ' sheets, right after AVSheet.
            newSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            'eCT_SheetName=eCt_ReportName)_TabName
            SheetName = Nothing
            ' Tab page 6's caption keys the rename. A failed rename leaves the default sheet name
            ' and adds nothing to temp_sheetnames.
            SheetName = "eCT_" & TabControl1.TabPages(6).Text
            Try
                Dim getSheetName As String = GlobalVariable1.ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = getSheetName
                temp_sheetnames.Add(getSheetName)
            Catch
            End Try

            Try
                Dim i As Integer
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns.Item(i).ToString
                Next


                Dim FldNoArray As New ArrayList
                Dim DecFldNoArray As New ArrayList

                Try
                    Dim ColCount As Integer
                    ' A DataGridView7 column typed Decimal goes to DecFldNoArray; any other
                    ' non-text type goes to FldNoArray.
                    For ColCount = 0 To DataGridView7.Columns.Count - 1 Step 1
                        Dim ValueType As Type = DataGridView7.Columns.Item(ColCount).ValueType
                        If ValueType.Name = "String" Or ValueType.Name = "Char" Then
                            'Do nothing

                        Else

                            If ValueType.Name = "Decimal" Then
                                DecFldNoArray.Add(DataGridView7.Columns(ColCount).Index)
                            Else
                                FldNoArray.Add(DataGridView7.Columns(ColCount).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
                Dim appSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = System.Reflection.Missing.Value
                With appSheet
                    .Range("A1", missing).EntireRow.Font.Bold = True
                    DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView7.SelectAll()
                    ' Grid text is taken as UnicodeText for the paste into the seventh sheet.
                    Dim data = TryCast(DataGridView7.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(data, TextDataFormat.UnicodeText)
                    ' The paste range for DataGridView7 spans from A2 to its last column and its
                    ' row count plus one.
                    .Range("A2:" + ConvertToLetter(DataGridView7.ColumnCount) + CStr(DataGridView7.RowCount + 1), missing).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(appSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 : Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Column A is set left first; a numeric grid column 0 is turned right again by the
                ' loops below.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For i = 0 To FldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(FldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                Try
                    For i = 0 To DecFldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecFldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        ' This step gives DataGridView7's Decimal columns the Comma style after
                        ' right-aligning them.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' FreezePanes on the active window pins row 1 of the seventh sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch s As Exception

            End Try

            ' Eighth block, for tab page 7 and DataGridView8, inserted right after AVSheet like
            ' the rest.
            newSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            'eCT_SheetName=eCt_ReportName)_TabName
            SheetName = Nothing
            ' The key for tab page 7 is built the same way; the tab lookup runs outside the inner
            ' Try.
            SheetName = "eCT_" & TabControl1.TabPages(7).Text
            Try
                Dim getSheetName As String = GlobalVariable1.ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = getSheetName
                temp_sheetnames.Add(getSheetName)
            Catch
            End Try

            Try
                Dim i As Integer
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns.Item(i).ToString
                Next


                Dim FldNoArray As New ArrayList
                Dim DecFldNoArray As New ArrayList

                Try
                    Dim ColCount As Integer
                    ' DataGridView8's columns are classified into the two lists for this sheet
                    ' only.
                    For ColCount = 0 To DataGridView8.Columns.Count - 1 Step 1
                        Dim ValueType As Type = DataGridView8.Columns.Item(ColCount).ValueType
                        If ValueType.Name = "String" Or ValueType.Name = "Char" Then
                            'Do nothing

                        Else
                            If ValueType.Name = "Decimal" Then
                                DecFldNoArray.Add(DataGridView8.Columns(ColCount).Index)
                            Else
                                FldNoArray.Add(DataGridView8.Columns(ColCount).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
                Dim appSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = System.Reflection.Missing.Value
                With appSheet
                    .Range("A1", missing).EntireRow.Font.Bold = True
                    DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView8.SelectAll()
                    ' If DataGridView8 has no rows, nothing is selected and the
                    ' GetClipboardContent result is Nothing. The block then drops into its Catch
                    ' before pasting.
                    Dim data = TryCast(DataGridView8.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(data, TextDataFormat.UnicodeText)
                    ' The last target row is DataGridView8's row count plus one; 12 rows end at
                    ' row 13.
                    .Range("A2:" + ConvertToLetter(DataGridView8.ColumnCount) + CStr(DataGridView8.RowCount + 1), missing).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                ' The reference is released per sheet; later lines fetch the active sheet afresh.
                releaseObject1(appSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 : Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For i = 0 To FldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(FldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                Try
                    For i = 0 To DecFldNoArray.Count - 1
                        ' Decimal column indexes are shifted by 1 to Excel's 1-based columns
                        ' before formatting.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecFldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' The header row of the eighth sheet is frozen through the active window.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter


                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch s As Exception

            End Try

            ' Ninth and last block, for tab page 8 and DataGridView9. Its sheet ends up
            ' immediately after AVSheet, before the eight sheets made earlier.
            newSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            'eCT_SheetName=eCt_ReportName)_TabName
            SheetName = Nothing
            ' A form with fewer than nine tab pages fails here and leaves the export in the outer
            ' Catch, without calling Close.
            SheetName = "eCT_" & TabControl1.TabPages(8).Text
            Try
                Dim getSheetName As String = GlobalVariable1.ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = getSheetName
                temp_sheetnames.Add(getSheetName)
            Catch
            End Try

            Try
                Dim i As Integer
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns.Item(i).ToString
                Next


                Dim FldNoArray As New ArrayList
                Dim DecFldNoArray As New ArrayList
                Try
                    Dim ColCount As Integer
                    ' DataGridView9's columns are classified by type name into the two formatting
                    ' lists.
                    For ColCount = 0 To DataGridView9.Columns.Count - 1 Step 1
                        Dim ValueType As Type = DataGridView9.Columns.Item(ColCount).ValueType
                        If ValueType.Name = "String" Or ValueType.Name = "Char" Then
                            'Do nothing
                        Else
                            If ValueType.Name = "Decimal" Then
                                DecFldNoArray.Add(DataGridView9.Columns(ColCount).Index)
                            Else
                                FldNoArray.Add(DataGridView9.Columns(ColCount).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
                Dim appSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = System.Reflection.Missing.Value
                With appSheet
                    .Range("A1", missing).EntireRow.Font.Bold = True
                    DataGridView9.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView9.SelectAll()
                    ' The grid content for DataGridView9 is copied without headers, as for the
                    ' others.
                    Dim data = TryCast(DataGridView9.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(data, TextDataFormat.UnicodeText)
                    ' The range runs from A2 to DataGridView9's last column and its row count plus
                    ' one.
                    .Range("A2:" + ConvertToLetter(DataGridView9.ColumnCount) + CStr(DataGridView9.RowCount + 1), missing).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                ' This is the last of the nine releases and forced collections in Export.
                releaseObject1(appSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 : Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Try
                    For i = 0 To FldNoArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(FldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                Try
                    For i = 0 To DecFldNoArray.Count - 1
                        ' The last sheet's Decimal columns are right-aligned and given the Comma
                        ' style.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecFldNoArray(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' This freeze applies to the window showing the ninth sheet, which remains active
                ' after Export.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch s As Exception

            End Try
            ' Close is reached only if no exception escaped to the outer Catch. It closes this
            ' form, leaving the sheet for tab page 8, the last one added, active in Excel.
            Close()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Calls ReleaseComObject to drop the runtime wrapper's reference to obj. Setting obj to
    ''' Nothing clears only this ByVal parameter, so the caller's variable still points at the
    ''' released wrapper and must not be used afterwards. A non-COM argument makes ReleaseComObject
    ''' throw, and the Catch ignores it.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' This runs in Finally after every call, whether the release succeeded or not. It
            ' forces a full collection so unreferenced COM wrappers can be reclaimed now rather
            ' than at the next natural collection.
            GC.Collect()
        End Try
    End Sub
End Class
