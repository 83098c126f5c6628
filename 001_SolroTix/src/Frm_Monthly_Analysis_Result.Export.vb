' Exports the form's eight result grids into Excel, one new worksheet per grid, and then closes
' the form. Export repeats one sequence for each grid: add a sheet after the sheet chosen by
' GlobalVariable1.AVSheet, rename it from the tab caption through GlobalVariable1.ListOfSheetNames
' and record that name in temp_sheetnames, write header names from the first table of
' GlobalVariable1.Ds, paste the grid's rows through the Windows clipboard, then align, style and
' freeze the sheet. Every step works through Excel's ActiveSheet and Selection, so the order of
' the Add, Select and format calls matters. Option Compare Text makes the Select Case on type
' names case-insensitive.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each grid block sits in its own Try with an empty Catch, so a failure skips the rest of that
    ''' block and moves on to the next grid. Errors outside those blocks, such as a tab index past
    ''' the last page or a failing Worksheets.Add, fall to the outer Catch. That Catch ends the
    ''' method silently and leaves the form open.
    ''' </summary>
    Public Sub Export()
        Try
            ' Only DataGridView1 is checked. If it has rows, all eight blocks run even when
            ' another grid is empty.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Worksheets.Add makes the new sheet the active sheet, and every step below reaches it
            ' through Application.ActiveSheet rather than through this variable. Every block
            ' inserts directly after the sheet that AVSheet selects. While AVSheet keeps selecting
            ' the same sheet, later sheets push earlier ones to the right, so the sheet for tab
            ' page 7 ends nearest AVSheet and this one ends farthest.
            Dim mysheet As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim namex1 As String = Nothing
            ' The lookup key is "Temp_" plus the caption of tab page 0; a caption of Summary gives
            ' the key Temp_Summary. TabPages.Item throws when the control has fewer pages than the
            ' index, and because this line is outside the inner Try, that exception goes to the
            ' outer Catch.
            namex1 = "Temp_" + TabControl1.TabPages.Item(0).Text
            Try
                ' If the lookup or the rename throws, the empty Catch swallows it. The sheet then
                ' keeps the name Excel gave it and nothing is added to temp_sheetnames, so that
                ' list holds only names that were actually applied.
                Dim rdx11 As String = GlobalVariable1.ListOfSheetNames(namex1)
                Globals.ThisAddIn.Application.ActiveSheet.Name = rdx11
                GlobalVariable1.temp_sheetnames.Add(rdx11)
            Catch
            End Try
            Try
                ' Header texts come from the columns of GlobalVariable1.Ds.Tables(0), not from the
                ' grid. They go into row 1 using Excel's 1-based columns, so table column 0 lands
                ' in cell (1,1) and table column 2 in cell (1,3).
                For s As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, s + 1) = GlobalVariable1.Ds.Tables(0).Columns.Item(s).ToString()
                Next
                ' typeColumns collects grid indexes that will be right-aligned. typeColumns2
                ' collects Decimal columns, which are right-aligned and also given the Comma
                ' style. String and Char columns go into neither list and keep the left alignment
                ' applied later.
                Dim typeColumns = New ArrayList
                Dim typeColumns2 = New ArrayList
                Dim colval As Type
                Try
                    For x1 As Integer = 0 To DataGridView1.Columns.Count - 1
                        colval = DataGridView1.Columns.Item(x1).ValueType
                        ' Matching uses Type.Name, the short name, so System.Decimal matches
                        ' "Decimal" while Int32, Double, DateTime and Boolean fall to Case Else. A
                        ' column whose ValueType is Nothing throws here, and the Catch then stops
                        ' classification, leaving that column and every later one out of both
                        ' lists.
                        Select Case colval.Name
                            Case "String", "Char"
                            Case "Decimal"
                                ' Index is the column's zero-based position in the grid's Columns
                                ' collection. The formatting loops add 1 to turn it into an Excel
                                ' column number.
                                typeColumns2.Add(DataGridView1.Columns.Item(x1).Index)
                            Case Else
                                typeColumns.Add(DataGridView1.Columns.Item(x1).Index)
                        End Select
                    Next
                Catch ex As Exception
                End Try
                Dim currentSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = Type.Missing
                ' Type.Missing fills Range's optional second argument, so only A1 is addressed.
                ' EntireRow then widens the bold to the whole header row.
                Dim pRange4 = currentSheet.Range("A1", missing)
                pRange4.EntireRow.Font.Bold = True
                ' Without header text the copied block holds only data rows. That matches a paste
                ' area that starts at row 2, under the headers already written to row 1.
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


                ' GetClipboardContent returns only the selected cells, so SelectAll must come
                ' first. With no cells it returns Nothing, and the next line then throws into this
                ' block's Catch.
                DataGridView1.SelectAll()
                ' The UnicodeText form of a DataGridView copy separates columns with tabs and rows
                ' with line breaks, which Excel splits back into cells when it pastes.
                Dim dataString2 As String = TryCast(DataGridView1.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
                ' This replaces whatever the user had on the clipboard, and the Clear after the
                ' paste leaves the clipboard empty. Clipboard.SetText throws if it is given
                ' Nothing or an empty string.
                Clipboard.SetText(dataString2, TextDataFormat.UnicodeText)
                ' The range starts at A2, below the header. Its right-hand column comes from
                ' ConvertToLetter applied to ColumnCount, and its last row is RowCount + 1 because
                ' the header shifts the data down one row. For a 4-row grid the range ends at row
                ' 5.
                currentSheet.Range("A2:" + ConvertToLetter(DataGridView1.ColumnCount) + CStr(DataGridView1.RowCount + 1), missing).Select()
                ' Worksheet.Paste with no destination pastes at the current selection, which is
                ' why the range is selected just before this call.
                currentSheet.Paste()
                Clipboard.Clear()
                ' After this call the block never touches currentSheet again and reaches the sheet
                ' only through Application.ActiveSheet.
                releaseObject1(currentSheet)
                ' ColorIndex picks an entry from the workbook's colour palette, and all eight
                ' exported sheets get the same tab colour.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' This first autofit sizes the columns to the pasted data before any alignment or
                ' number style is applied.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                ' UsedRange includes the header row, so these two lines also make row 1 top- and
                ' left-aligned. The header's centred alignment is set again after the typed-column
                ' loops.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' Column A is left-aligned here, but the loops below run afterwards. If grid
                ' column 0 is neither String nor Char, column A ends up right-aligned.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Try
                    ' Each column is selected so that Application.Selection points at it.
                    ' typeColumns(n4) + 1 maps a grid index to an Excel column, so grid index 2
                    ' becomes column 3 (C). The list items are Objects, so the addition and the
                    ' columns call are resolved late-bound.
                    For n4 As Integer = 0 To typeColumns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns(n4) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    ' Selecting A1 moves the selection off the last formatted column. If an
                    ' exception occurs partway through the loop, this line and the remaining
                    ' columns in the list are skipped.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    ' This loop runs after the previous one, but the two lists never share an
                    ' index because the Select Case places each column in at most one of them.
                    For n5 As Integer = 0 To typeColumns2.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns2(n5) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        ' Comma is Excel's built-in number style, which shows thousands
                        ' separators. Here it is applied only to columns whose grid ValueType is
                        ' Decimal.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                ' With row 2 selected, FreezePanes freezes everything above it, so the header row
                ' stays visible while scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                ' FreezePanes belongs to the active window, not to the sheet, so it works only
                ' because Add made this sheet the one shown in that window.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' These lines run after the UsedRange alignment, so the header row ends up centred
                ' both ways. Moving them before that step would leave the header top- and
                ' left-aligned.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' The last autofit recalculates widths now that the header is bold and centred.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try
            'DGV1 End
            'DGV2
            Dim mysheet1 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' This block repeats the steps above for tab page 1 and DataGridView2. Its sheet is
            ' also inserted directly after AVSheet, so it sits to the left of the sheet for tab
            ' page 0.
            Dim namex2 As String = Nothing
            namex2 = "Temp_" + TabControl1.TabPages.Item(1).Text
            Try
                ' A failed lookup for this caption leaves Excel's default sheet name and records
                ' nothing in temp_sheetnames. The other blocks are not affected.
                Dim rdx12 As String = GlobalVariable1.ListOfSheetNames(namex2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = rdx12
                GlobalVariable1.temp_sheetnames.Add(rdx12)
            Catch
            End Try
            Try
                ' The headers again come from GlobalVariable1.Ds.Tables(0), the same table used
                ' for tab page 0, while the rows pasted below come from DataGridView2. Header
                ' cells line up with the pasted columns only when DataGridView2's column order
                ' matches that table.
                For s1 As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, s1 + 1) = GlobalVariable1.Ds.Tables(0).Columns.Item(s1).ToString()
                Next
                ' typeColumns3 receives the indexes of columns that are neither string nor
                ' Decimal, and typeColumns4 receives the Decimal ones. They play the same roles as
                ' typeColumns and typeColumns2.
                Dim typeColumns3 = New ArrayList
                Dim typeColumns4 = New ArrayList
                Dim colval2 As Type
                Try
                    For x2 As Integer = 0 To DataGridView2.Columns.Count - 1
                        colval2 = DataGridView2.Columns.Item(x2).ValueType
                        Select Case colval2.Name
                            Case "String", "Char"
                            Case "Decimal"
                                typeColumns4.Add(DataGridView2.Columns.Item(x2).Index)
                            Case Else
                                typeColumns3.Add(DataGridView2.Columns.Item(x2).Index)
                        End Select
                    Next
                Catch ex As Exception
                End Try
                ' currentSheet and missing are declared again inside this block's Try, so they are
                ' separate variables from those of the same names in the first block.
                Dim currentSheet As Object
                currentSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = Type.Missing
                Dim pRange5 = currentSheet.Range("A1", missing)
                pRange5.EntireRow.Font.Bold = True
                DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


                DataGridView2.SelectAll()
                ' If DataGridView2 has no rows, GetClipboardContent returns Nothing and the block
                ' stops here. The sheet then keeps only its header row with no alignment, freeze
                ' or tab colour.
                Dim dataString3 As String = TryCast(DataGridView2.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(dataString3, TextDataFormat.UnicodeText)
                ' The paste area ends at row RowCount + 1, so 10 grid rows end the range at row 11.
                currentSheet.Range("A2:" + ConvertToLetter(DataGridView2.ColumnCount) + CStr(DataGridView2.RowCount + 1), missing).Select()
                currentSheet.Paste()
                Clipboard.Clear()
                releaseObject1(currentSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Try
                    For n4 As Integer = 0 To typeColumns3.Count - 1
                        ' The loop variables n4 and n5 reuse the first block's names, but each For
                        ' declares its own, so nothing carries over between blocks.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns3(n4) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For n5 As Integer = 0 To typeColumns4.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns4(n5) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        ' Decimal columns of DataGridView2 get right alignment plus the Comma
                        ' style, in the same way as the first grid's Decimal columns.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                ' The freeze point is again row 2, and it applies only while this newly added
                ' sheet is the active one.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try
            'DGV3
            Dim mysheet11 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The third grid uses tab page 2 and DataGridView3. Because it is inserted after
            ' AVSheet like the others, its sheet ends up to the left of the sheets for tab pages 0
            ' and 1.
            Dim namex3 As String = Nothing
            namex3 = "Temp_" + TabControl1.TabPages.Item(2).Text
            Try
                ' The key here is "Temp_" plus tab page 2's caption. The name that comes back is
                ' applied to the active sheet, which at this moment is the sheet just added for
                ' DataGridView3.
                Dim rdx13 As String = GlobalVariable1.ListOfSheetNames(namex3)
                Globals.ThisAddIn.Application.ActiveSheet.Name = rdx13
                GlobalVariable1.temp_sheetnames.Add(rdx13)
            Catch
            End Try
            Try
                ' Header row 1 is filled from the first table of GlobalVariable1.Ds, not from
                ' DataGridView3's own header texts.
                For s2 As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, s2 + 1) = GlobalVariable1.Ds.Tables(0).Columns.Item(s2).ToString()
                Next
                Dim typeColumns5 = New ArrayList
                Dim typeColumns6 = New ArrayList
                Dim colval3 As Type
                Try
                    For x3 As Integer = 0 To DataGridView3.Columns.Count - 1
                        colval3 = DataGridView3.Columns.Item(x3).ValueType
                        ' Because of Option Compare Text, these case labels are compared without
                        ' regard to case. For example, a type name spelled "decimal" would still
                        ' pick the Decimal branch.
                        Select Case colval3.Name
                            Case "String", "Char"
                            Case "Decimal"
                                typeColumns6.Add(DataGridView3.Columns.Item(x3).Index)
                            Case Else
                                typeColumns5.Add(DataGridView3.Columns.Item(x3).Index)
                        End Select
                    Next
                Catch ex As Exception
                End Try
                Dim currentSheet As Object
                currentSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = Type.Missing
                Dim pRange6 = currentSheet.Range("A1", missing)
                pRange6.EntireRow.Font.Bold = True
                ' ClipboardCopyMode is set on each grid separately before copying, because the
                ' setting belongs to the grid object and not to the clipboard.
                DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


                DataGridView3.SelectAll()
                Dim dataString4 As String = TryCast(DataGridView3.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(dataString4, TextDataFormat.UnicodeText)
                ' The paste area ends at row RowCount + 1 of DataGridView3.
                currentSheet.Range("A2:" + ConvertToLetter(DataGridView3.ColumnCount) + CStr(DataGridView3.RowCount + 1), missing).Select()
                ' Paste drops the tab-separated block at the selected A2 range, so the data begins
                ' directly under the headers.
                currentSheet.Paste()
                Clipboard.Clear()
                releaseObject1(currentSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Try
                    For n4 As Integer = 0 To typeColumns5.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns5(n4) + 1).select()
                        ' EntireColumn of a full-column selection is the same column. Selecting it
                        ' keeps Selection as a whole-column range before the alignment is set.
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For n5 As Integer = 0 To typeColumns6.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns6(n5) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                ' FreezePanes needs this sheet to be the one shown in the active window. Selecting
                ' row 2 just before it sets the split line under the header.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try
            'DGV4
            Dim mysheet12 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The fourth grid uses tab page 3 and DataGridView4. Tab page 3 must exist, otherwise
            ' TabPages.Item throws outside the inner Try and the whole export ends without closing
            ' the form.
            Dim namex4 As String = Nothing
            namex4 = "Temp_" + TabControl1.TabPages.Item(3).Text
            Try
                ' A name is added to temp_sheetnames only after the rename succeeds, so a sheet
                ' that kept its default name is never listed.
                Dim rdx14 As String = GlobalVariable1.ListOfSheetNames(namex4)
                Globals.ThisAddIn.Application.ActiveSheet.Name = rdx14
                GlobalVariable1.temp_sheetnames.Add(rdx14)
            Catch
            End Try
            Try
                For s3 As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, s3 + 1) = GlobalVariable1.Ds.Tables(0).Columns.Item(s3).ToString()
                Next
                Dim typeColumns7 = New ArrayList
                Dim typeColumns8 = New ArrayList
                Dim colval4 As Type
                Try
                    ' Columns are read in collection order, so each index stored in typeColumns7
                    ' or typeColumns8 is the grid column's position, not its DisplayIndex.
                    For x4 As Integer = 0 To DataGridView4.Columns.Count - 1
                        colval4 = DataGridView4.Columns.Item(x4).ValueType
                        Select Case colval4.Name
                            Case "String", "Char"
                            Case "Decimal"
                                typeColumns8.Add(DataGridView4.Columns.Item(x4).Index)
                            Case Else
                                typeColumns7.Add(DataGridView4.Columns.Item(x4).Index)
                        End Select
                    Next
                Catch ex As Exception
                End Try
                Dim currentSheet As Object
                currentSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = Type.Missing
                Dim pRange7 = currentSheet.Range("A1", missing)
                pRange7.EntireRow.Font.Bold = True
                DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


                DataGridView4.SelectAll()
                Dim dataString5 As String = TryCast(DataGridView4.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
                ' Whatever DataGridView3's block left on the clipboard was cleared after its
                ' paste, so only DataGridView4's text is pasted here.
                Clipboard.SetText(dataString5, TextDataFormat.UnicodeText)
                currentSheet.Range("A2:" + ConvertToLetter(DataGridView4.ColumnCount) + CStr(DataGridView4.RowCount + 1), missing).Select()
                currentSheet.Paste()
                Clipboard.Clear()
                releaseObject1(currentSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                ' As in the other blocks, this left alignment of column A can be overridden by the
                ' right-alignment loop when grid column 0 is not text.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Try
                    For n4 As Integer = 0 To typeColumns7.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns7(n4) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For n5 As Integer = 0 To typeColumns8.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns8(n5) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        ' Comma style is applied after the right alignment, and these
                        ' DataGridView4 columns keep that alignment as long as the style does not
                        ' change it.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                ' The freeze is set per window view, so each of the eight sheets gets its own
                ' frozen header row while it is active.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try
            'DGV5
            Dim mysheet13 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The fifth grid uses tab page 4 and DataGridView5, with its sheet placed directly
            ' after AVSheet and so to the left of the four sheets already added.
            Dim namex5 As String = Nothing
            namex5 = "Temp_" + TabControl1.TabPages.Item(4).Text
            Try
                Dim rdx15 As String = GlobalVariable1.ListOfSheetNames(namex5)
                Globals.ThisAddIn.Application.ActiveSheet.Name = rdx15
                GlobalVariable1.temp_sheetnames.Add(rdx15)
            Catch
            End Try
            Try
                For s4 As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    ' The header loop writes every column of Ds.Tables(0), even when DataGridView5
                    ' has fewer columns. Any extra header cells sit past the pasted data.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, s4 + 1) = GlobalVariable1.Ds.Tables(0).Columns.Item(s4).ToString()
                Next
                Dim typeColumns9 = New ArrayList
                Dim typeColumns10 = New ArrayList
                Dim colval5 As Type
                Try
                    For x5 As Integer = 0 To DataGridView5.Columns.Count - 1
                        colval5 = DataGridView5.Columns.Item(x5).ValueType
                        Select Case colval5.Name
                            Case "String", "Char"
                            Case "Decimal"
                                ' Decimal columns of DataGridView5 are collected in typeColumns10,
                                ' and all other non-text columns in typeColumns9.
                                typeColumns10.Add(DataGridView5.Columns.Item(x5).Index)
                            Case Else
                                typeColumns9.Add(DataGridView5.Columns.Item(x5).Index)
                        End Select
                    Next
                Catch ex As Exception
                End Try
                Dim currentSheet As Object
                currentSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = Type.Missing
                Dim pRange8 = currentSheet.Range("A1", missing)
                pRange8.EntireRow.Font.Bold = True
                DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


                DataGridView5.SelectAll()
                Dim dataString6 As String = TryCast(DataGridView5.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(dataString6, TextDataFormat.UnicodeText)
                ' The range's right edge comes from DataGridView5.ColumnCount, not from the header
                ' table, so paste width follows the grid.
                currentSheet.Range("A2:" + ConvertToLetter(DataGridView5.ColumnCount) + CStr(DataGridView5.RowCount + 1), missing).Select()
                currentSheet.Paste()
                Clipboard.Clear()
                releaseObject1(currentSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' Autofit runs here on the pasted values and again at the end of the block, after
                ' the header formatting.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Try
                    For n4 As Integer = 0 To typeColumns9.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns9(n4) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For n5 As Integer = 0 To typeColumns10.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns10(n5) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        ' Only typeColumns10 receives the Comma style. Columns in typeColumns9 are
                        ' right-aligned but keep their pasted number format.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' Final autofit for DataGridView5's sheet, using the bold, centred header row.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try
            ' The sixth grid uses tab page 5 and DataGridView6. This Add is outside any inner Try,
            ' so if it fails, control goes to the outer Catch and the remaining grids are not
            ' exported.
            Dim mysheet14 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim namex6 As String = Nothing
            namex6 = "Temp_" + TabControl1.TabPages.Item(5).Text
            Try
                ' The key is "Temp_" plus tab page 5's caption, and the rename targets the sheet
                ' that Add just activated.
                Dim rdx16 As String = GlobalVariable1.ListOfSheetNames(namex6)
                Globals.ThisAddIn.Application.ActiveSheet.Name = rdx16
                GlobalVariable1.temp_sheetnames.Add(rdx16)
            Catch
            End Try
            Try
                For s5 As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, s5 + 1) = GlobalVariable1.Ds.Tables(0).Columns.Item(s5).ToString()
                Next
                Dim typeColumns11 = New ArrayList
                Dim typeColumns12 = New ArrayList
                Dim colval6 As Type
                Try
                    ' A ValueType of Nothing on any DataGridView6 column ends this loop early
                    ' through the Catch, and the columns from that one on are left unaligned.
                    For x6 As Integer = 0 To DataGridView6.Columns.Count - 1
                        colval6 = DataGridView6.Columns.Item(x6).ValueType
                        Select Case colval6.Name
                            Case "String", "Char"
                            Case "Decimal"
                                typeColumns12.Add(DataGridView6.Columns.Item(x6).Index)
                            Case Else
                                typeColumns11.Add(DataGridView6.Columns.Item(x6).Index)
                        End Select
                    Next
                Catch ex As Exception
                End Try
                Dim currentSheet As Object
                currentSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = Type.Missing
                Dim pRange9 = currentSheet.Range("A1", missing)
                pRange9.EntireRow.Font.Bold = True
                DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


                DataGridView6.SelectAll()
                ' The text taken here is tab-separated and holds only the data rows, because
                ' ClipboardCopyMode was just set to leave out headers.
                Dim dataString7 As String = TryCast(DataGridView6.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(dataString7, TextDataFormat.UnicodeText)
                ' For DataGridView6, the pasted block spans RowCount rows starting at row 2 and
                ' ColumnCount columns starting at column A.
                currentSheet.Range("A2:" + ConvertToLetter(DataGridView6.ColumnCount) + CStr(DataGridView6.RowCount + 1), missing).Select()
                currentSheet.Paste()
                Clipboard.Clear()
                releaseObject1(currentSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Try
                    For n4 As Integer = 0 To typeColumns11.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns11(n4) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    ' typeColumns12 holds DataGridView6's Decimal columns, which get right
                    ' alignment and the Comma style.
                    For n5 As Integer = 0 To typeColumns12.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns12(n5) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                ' Freezing at row 2 keeps header row 1 fixed on this sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try
            'DGV7
            Dim mysheet15 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The seventh grid uses tab page 6 and DataGridView7.
            Dim namex7 As String = Nothing
            namex7 = "Temp_" + TabControl1.TabPages.Item(6).Text
            Try
                ' If tab page 6's caption has no entry the lookup can use, the empty Catch leaves
                ' the sheet with its default name.
                Dim rdx17 As String = GlobalVariable1.ListOfSheetNames(namex7)
                Globals.ThisAddIn.Application.ActiveSheet.Name = rdx17
                GlobalVariable1.temp_sheetnames.Add(rdx17)
            Catch
            End Try
            Try
                For s6 As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, s6 + 1) = GlobalVariable1.Ds.Tables(0).Columns.Item(s6).ToString()
                Next
                Dim typeColumns13 = New ArrayList
                Dim typeColumns14 = New ArrayList
                Dim colval7 As Type
                Try
                    ' Each DataGridView7 column is put into typeColumns13 or typeColumns14 unless
                    ' it is String or Char.
                    For x7 As Integer = 0 To DataGridView7.Columns.Count - 1
                        colval7 = DataGridView7.Columns.Item(x7).ValueType
                        Select Case colval7.Name
                            Case "String", "Char"
                            Case "Decimal"
                                typeColumns14.Add(DataGridView7.Columns.Item(x7).Index)
                            Case Else
                                typeColumns13.Add(DataGridView7.Columns.Item(x7).Index)
                        End Select
                    Next
                Catch ex As Exception
                End Try
                Dim currentSheet As Object
                currentSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = Type.Missing
                Dim pRange10 = currentSheet.Range("A1", missing)
                pRange10.EntireRow.Font.Bold = True
                DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


                DataGridView7.SelectAll()
                ' Any failure from here to the end of the Try, such as an empty grid, skips the
                ' remaining steps for DataGridView7 only.
                Dim dataString8 As String = TryCast(DataGridView7.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(dataString8, TextDataFormat.UnicodeText)
                currentSheet.Range("A2:" + ConvertToLetter(DataGridView7.ColumnCount) + CStr(DataGridView7.RowCount + 1), missing).Select()
                currentSheet.Paste()
                Clipboard.Clear()
                ' Later lines address the sheet again through Application.ActiveSheet, which is
                ' still the sheet added for this grid.
                releaseObject1(currentSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Try
                    For n4 As Integer = 0 To typeColumns13.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns13(n4) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For n5 As Integer = 0 To typeColumns14.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns14(n5) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                ' The header row of DataGridView7's sheet is frozen in the same way as the others.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try
            'DG8
            Dim mysheet16 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The eighth and last grid uses tab page 7 and DataGridView8. Because it is inserted
            ' last, directly after AVSheet, its sheet sits next to AVSheet, ahead of the other
            ' seven.
            Dim namex8 As String = Nothing
            namex8 = "Temp_" + TabControl1.TabPages.Item(7).Text
            Try
                ' A successful rename adds this name as the last entry that Export adds to
                ' temp_sheetnames.
                Dim rdx18 As String = GlobalVariable1.ListOfSheetNames(namex8)
                Globals.ThisAddIn.Application.ActiveSheet.Name = rdx18
                GlobalVariable1.temp_sheetnames.Add(rdx18)
            Catch
            End Try
            Try
                For s7 As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, s7 + 1) = GlobalVariable1.Ds.Tables(0).Columns.Item(s7).ToString()
                Next
                Dim typeColumns15 = New ArrayList
                Dim typeColumns16 = New ArrayList
                Dim colval8 As Type
                Try
                    ' Classification of DataGridView8's columns into typeColumns15 and
                    ' typeColumns16 follows the same type-name rules as for the other grids.
                    For x8 As Integer = 0 To DataGridView8.Columns.Count - 1
                        colval8 = DataGridView8.Columns.Item(x8).ValueType
                        Select Case colval8.Name
                            Case "String", "Char"
                            Case "Decimal"
                                typeColumns16.Add(DataGridView8.Columns.Item(x8).Index)
                            Case Else
                                typeColumns15.Add(DataGridView8.Columns.Item(x8).Index)
                        End Select
                    Next
                Catch ex As Exception
                End Try
                Dim currentSheet As Object
                currentSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing = Type.Missing
                Dim pRange11 = currentSheet.Range("A1", missing)
                pRange11.EntireRow.Font.Bold = True
                DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText


                DataGridView8.SelectAll()
                ' GetClipboardContent reflects the SelectAll just above, so every DataGridView8
                ' cell is copied without header text.
                Dim dataString9 As String = TryCast(DataGridView8.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(dataString9, TextDataFormat.UnicodeText)
                currentSheet.Range("A2:" + ConvertToLetter(DataGridView8.ColumnCount) + CStr(DataGridView8.RowCount + 1), missing).Select()
                currentSheet.Paste()
                Clipboard.Clear()
                ' From here on the DataGridView8 sheet is reached only through
                ' Application.ActiveSheet.
                releaseObject1(currentSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Try
                    For n4 As Integer = 0 To typeColumns15.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns15(n4) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For n5 As Integer = 0 To typeColumns16.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(typeColumns16(n5) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                ' The header row of the final sheet is frozen here.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try
            ' Close runs after all eight blocks, whether or not each block succeeded, because
            ' their own Catches keep block failures from reaching here. An exception outside those
            ' blocks skips Close.
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub
End Class
