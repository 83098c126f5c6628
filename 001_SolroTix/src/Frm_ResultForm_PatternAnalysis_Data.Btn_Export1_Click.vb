' Exports this form's five result grids to Excel, one new worksheet per grid, and then closes the
' form. For each grid in turn it adds a sheet after the workbook sheet chosen by
' GlobalVariable1.AVSheet and names it from "Temp_" plus the matching tab page caption, recording
' the name in GlobalVariable1.temp_sheetnames. It then writes header captions from the first table
' of GlobalVariable1.Ds and pastes the grid's cells through the clipboard starting at row 2.
' Finally it formats alignment, number style, a frozen header and column widths. Every step goes
' through Excel's active sheet, so the sheet just added must stay active throughout, and Option
' Compare Text makes the type-name tests case-insensitive.
Option Compare Text

#Region "Imports"

Imports WINCER_Tab.CustomTabControl
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports WINCER_GRD

#End Region

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export in five near-identical sections, one per grid. Errors are swallowed at
    ''' three levels: single steps, the body of each sheet section, and the whole method. A failure
    ''' outside a section body, such as a missing tab page, jumps to the outermost Catch, which
    ''' skips every later sheet and the final Close.
    ''' </summary>
    Sub Btn_Export1_Click()
        Try
            ' Only DataGridView1 is tested for having rows. An empty first grid ends the export
            ' with a message before any worksheet exists, while grids 2 to 5 are exported whatever
            ' their row counts.
            If Me.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Worksheets.Add makes the new sheet Excel's active sheet, which is why the rest of
            ' this section addresses ActiveSheet rather than objSheet1. The sheet goes right after
            ' the one that GlobalVariable1.AVSheet selects in objWorkBook.
            Dim objSheet1 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim objSheetConsol1 As String = Nothing

            ' Tab page 0 pairs with DataGridView1, and later sections pair tab pages 1 to 4 with
            ' grids 2 to 5. TabControl1 therefore needs at least five pages, or the outer Catch
            ' ends the export at that section.
            objSheetConsol1 = "Temp_" & Me.TabControl1.TabPages(0).Text

            ' The name is recorded in temp_sheetnames only after the rename succeeds. If the
            ' lookup or the rename throws, the sheet keeps the name Excel gave it, nothing is
            ' recorded, and the empty Catch lets the export continue.
            Try
                Dim newString As String = GlobalVariable1.ListOfSheetNames(objSheetConsol1)
                Globals.ThisAddIn.Application.ActiveSheet.Name = newString 'Change the name of the Worksheet
                GlobalVariable1.temp_sheetnames.Add(newString)
            Catch

            End Try

            Try
                Dim i As Integer
                ' Writes header captions from the columns of GlobalVariable1.Ds.Tables(0) into row
                ' 1. Excel cells are one-based, so table column 0 lands in column A and column 3
                ' lands in column D.
                For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count() - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next

                Dim nonDecimalColumnIndexes As New ArrayList
                Dim decimalColumnIndexes As New ArrayList


                Try
                    ' Sorts the grid's columns by ValueType.Name into text, decimal and other
                    ' numeric-style types. String and Char columns go into neither list, so they
                    ' keep the left alignment set later. If a column has no ValueType, reading
                    ' Name throws and the empty Catch ends the scan, so only the columns sorted
                    ' before it are formatted.
                    For co As Integer = 0 To DataGridView1.Columns.Count - 1
                        Dim colType As System.Type = DataGridView1.Columns(co).ValueType

                        If colType.Name = "String" Or colType.Name = "Char" Then
                            Continue For
                        End If

                        ' For example, an Int32 column at grid index 2 goes to
                        ' nonDecimalColumnIndexes and a Decimal column at index 4 goes to
                        ' decimalColumnIndexes. They later become Excel columns 3 and 5.
                        If colType.Name = "Decimal" Then
                            decimalColumnIndexes.Add(DataGridView1.Columns(co).Index)
                        Else
                            nonDecimalColumnIndexes.Add(DataGridView1.Columns(co).Index)
                        End If

                    Next
                Catch ex As Exception

                End Try


                Dim newsheet
                newsheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing1 = System.Reflection.Missing.Value
                With newsheet
                    ' Bolds row 1 here. The header pass at the end of the section bolds it again,
                    ' after the column passes have run.
                    .Range("A1", missing1).EntireRow.Font.Bold = True

                    ' Copying without header text keeps the grid captions out of the pasted block,
                    ' because row 1 already holds the headers written above.
                    Me.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView1.SelectAll()
                    ' SelectAll plus GetClipboardContent returns the selected cells as a data
                    ' object whose Unicode text form holds tab-separated rows, which Excel splits
                    ' into cells on Paste. The text is placed on the system clipboard because
                    ' Worksheet.Paste reads its data from there.
                    Dim pasteString = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(pasteString, TextDataFormat.UnicodeText)

                    ' The paste target starts at A2, below the headers. Addition binds tighter
                    ' than &, so a grid with 10 rows gives a range ending in row 11. The end
                    ' column is whatever ConvertToLetter returns for the grid's column count.
                    .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, missing1).Select()
                    .Paste()
                    ' The clipboard is emptied once the paste is done, so the grid text does not
                    ' remain on it after the export.
                    Clipboard.Clear()
                End With

                ' After releaseObject1 receives newsheet, every later step reaches the sheet
                ' through Globals.ThisAddIn.Application.ActiveSheet instead of that variable.
                releaseObject1(newsheet)

                ' Every exported sheet gets tab colour index 33. Columns are autofitted once here
                ' after the paste, and again at the end after bolding and number styles have
                ' changed cell widths.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                ' Sets the whole used range to top and left alignment first. The column passes and
                ' the header pass below override parts of it, so this step must come before them.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


                Try
                    ' Right-aligns each listed non-text, non-decimal column as an entire column,
                    ' header cell included. The zero-based grid index plus one gives the Excel
                    ' column number.
                    For j As Integer = 0 To nonDecimalColumnIndexes.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(nonDecimalColumnIndexes(j) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    ' Puts the selection back on A1 after the column-by-column selects.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                Try
                    ' Decimal columns are right-aligned and given the workbook style named
                    ' "Comma". Any error inside the loop ends it, so later decimal columns stay
                    ' unformatted.
                    For j As Integer = 0 To decimalColumnIndexes.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(decimalColumnIndexes(j) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                ' FreezePanes acts on the active window at the current selection. Selecting row 2
                ' first freezes everything above it, so the header row stays visible while
                ' scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                ' Header formatting runs last so that it overrides the top/left and right
                ' alignment the earlier whole-range and whole-column passes also applied to row 1.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' Second sheet, for DataGridView2 and tab page 1. It is added after the same AVSheet
            ' sheet as the first, so each new sheet is inserted before the earlier ones and grid
            ' 5's sheet ends up nearest to it.
            Dim objSheet2 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim objSheetConsol2 As String = Nothing

            ' Tab page 1's caption names the sheet holding DataGridView2's rows.
            objSheetConsol2 = "Temp_" & Me.TabControl1.TabPages(1).Text

            Try
                Dim newString As String = GlobalVariable1.ListOfSheetNames(objSheetConsol2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = newString 'Change the name of the Worksheet
                GlobalVariable1.temp_sheetnames.Add(newString)
            Catch

            End Try

            Try
                Dim i As Integer
                ' Headers are again read from Ds.Tables(0), giving this sheet the same captions as
                ' the first.
                For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count() - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next

                Dim nonDecimalColumnIndexes As New ArrayList
                Dim decimalColumnIndexes As New ArrayList


                Try
                    ' Classifies DataGridView2's columns using the same type rules as the first
                    ' sheet.
                    For co As Integer = 0 To DataGridView2.Columns.Count - 1
                        Dim colType As System.Type = DataGridView2.Columns(co).ValueType

                        If colType.Name = "String" Or colType.Name = "Char" Then
                            Continue For
                        End If

                        If colType.Name = "Decimal" Then
                            decimalColumnIndexes.Add(DataGridView2.Columns(co).Index)
                        Else
                            nonDecimalColumnIndexes.Add(DataGridView2.Columns(co).Index)
                        End If

                    Next
                Catch ex As Exception

                End Try


                Dim newsheet
                newsheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing1 = System.Reflection.Missing.Value
                With newsheet
                    .Range("A1", missing1).EntireRow.Font.Bold = True

                    Me.DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView2.SelectAll()
                    ' DataGridView2 is copied with no row-count check, unlike DataGridView1 at the
                    ' top of the method.
                    Dim pasteString = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(pasteString, TextDataFormat.UnicodeText)

                    ' For example, with 3 rows in DataGridView2 the range string ends in row 4.
                    .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, missing1).Select()
                    .Paste()
                    Clipboard.Clear()
                End With

                ' The later steps again go through ActiveSheet, which is still the second sheet.
                releaseObject1(newsheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


                Try
                    For j As Integer = 0 To nonDecimalColumnIndexes.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(nonDecimalColumnIndexes(j) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                Try
                    For j As Integer = 0 To decimalColumnIndexes.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(decimalColumnIndexes(j) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                ' Freezes the header row of the second sheet the same way as the first.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' Third sheet, for DataGridView3 and tab page 2, inserted right after the AVSheet
            ' sheet ahead of the first two.
            Dim objSheet3 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim objSheetConsol3 As String = Nothing

            ' If ListOfSheetNames yields a name already used in the workbook, the rename below
            ' throws and this sheet keeps Excel's default name.
            objSheetConsol3 = "Temp_" & Me.TabControl1.TabPages(2).Text

            Try
                Dim newString As String = GlobalVariable1.ListOfSheetNames(objSheetConsol3)
                Globals.ThisAddIn.Application.ActiveSheet.Name = newString 'Change the name of the Worksheet
                GlobalVariable1.temp_sheetnames.Add(newString)
            Catch

            End Try

            Try
                Dim i As Integer
                For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count() - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next

                Dim nonDecimalColumnIndexes As New ArrayList
                Dim decimalColumnIndexes As New ArrayList


                Try
                    ' Sorts DataGridView3's columns into the two index lists.
                    For co As Integer = 0 To DataGridView3.Columns.Count - 1
                        Dim colType As System.Type = DataGridView3.Columns(co).ValueType

                        If colType.Name = "String" Or colType.Name = "Char" Then
                            Continue For
                        End If

                        If colType.Name = "Decimal" Then
                            decimalColumnIndexes.Add(DataGridView3.Columns(co).Index)
                        Else
                            nonDecimalColumnIndexes.Add(DataGridView3.Columns(co).Index)
                        End If

                    Next
                Catch ex As Exception

                End Try


                Dim newsheet
                newsheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing1 = System.Reflection.Missing.Value
                With newsheet
                    .Range("A1", missing1).EntireRow.Font.Bold = True

                    Me.DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView3.SelectAll()
                    ' Only DataGridView3's cells go to the clipboard; its captions come from row 1
                    ' instead.
                    Dim pasteString = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(pasteString, TextDataFormat.UnicodeText)

                    ' The paste range spans DataGridView3's rows plus one for the header offset.
                    .Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, missing1).Select()
                    .Paste()
                    Clipboard.Clear()
                End With

                releaseObject1(newsheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


                Try
                    For j As Integer = 0 To nonDecimalColumnIndexes.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(nonDecimalColumnIndexes(j) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                Try
                    For j As Integer = 0 To decimalColumnIndexes.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(decimalColumnIndexes(j) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                ' Freezes the header row of the third sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try


            ' Fourth sheet, for DataGridView4 and tab page 3. A failure in the third section's
            ' body is caught inside it, so execution still reaches this point.
            Dim objSheet4 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim objSheetConsol4 As String = Nothing

            ' An index error here, with fewer than four tab pages, goes to the outermost Catch and
            ' stops the export.
            objSheetConsol4 = "Temp_" & Me.TabControl1.TabPages(3).Text

            Try
                Dim newString As String = GlobalVariable1.ListOfSheetNames(objSheetConsol4)
                Globals.ThisAddIn.Application.ActiveSheet.Name = newString 'Change the name of the Worksheet
                GlobalVariable1.temp_sheetnames.Add(newString)
            Catch

            End Try

            Try
                Dim i As Integer
                For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count() - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next

                Dim nonDecimalColumnIndexes As New ArrayList
                Dim decimalColumnIndexes As New ArrayList


                Try
                    ' Sorts DataGridView4's columns by ValueType.Name.
                    For co As Integer = 0 To DataGridView4.Columns.Count - 1
                        Dim colType As System.Type = DataGridView4.Columns(co).ValueType

                        If colType.Name = "String" Or colType.Name = "Char" Then
                            Continue For
                        End If

                        If colType.Name = "Decimal" Then
                            decimalColumnIndexes.Add(DataGridView4.Columns(co).Index)
                        Else
                            nonDecimalColumnIndexes.Add(DataGridView4.Columns(co).Index)
                        End If

                    Next
                Catch ex As Exception

                End Try


                Dim newsheet
                newsheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing1 = System.Reflection.Missing.Value
                With newsheet
                    .Range("A1", missing1).EntireRow.Font.Bold = True

                    Me.DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView4.SelectAll()
                    Dim pasteString = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(pasteString, TextDataFormat.UnicodeText)

                    ' Sizes the paste range from DataGridView4's own column and row counts.
                    .Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, missing1).Select()
                    .Paste()
                    Clipboard.Clear()
                End With

                releaseObject1(newsheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


                Try
                    For j As Integer = 0 To nonDecimalColumnIndexes.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(nonDecimalColumnIndexes(j) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                Try
                    For j As Integer = 0 To decimalColumnIndexes.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(decimalColumnIndexes(j) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        ' Applies the "Comma" style to each decimal column of the fourth sheet.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' Fifth and last sheet, for DataGridView5 and tab page 4. Its sheet ends up directly
            ' after the AVSheet sheet.
            Dim objSheet5 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim objSheetConsol5 As String = Nothing

            ' Requires a fifth tab page; otherwise the outer Catch skips this sheet and the Close.
            objSheetConsol5 = "Temp_" & Me.TabControl1.TabPages(4).Text

            Try
                Dim newString As String = GlobalVariable1.ListOfSheetNames(objSheetConsol5)
                Globals.ThisAddIn.Application.ActiveSheet.Name = newString 'Change the name of the Worksheet
                GlobalVariable1.temp_sheetnames.Add(newString)
            Catch

            End Try

            Try
                Dim i As Integer
                For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count() - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next

                Dim nonDecimalColumnIndexes As New ArrayList
                Dim decimalColumnIndexes As New ArrayList


                Try
                    ' Sorts DataGridView5's columns, skipping text types as before.
                    For co As Integer = 0 To DataGridView5.Columns.Count - 1
                        Dim colType As System.Type = DataGridView5.Columns(co).ValueType

                        If colType.Name = "String" Or colType.Name = "Char" Then
                            Continue For
                        End If

                        If colType.Name = "Decimal" Then
                            decimalColumnIndexes.Add(DataGridView5.Columns(co).Index)
                        Else
                            nonDecimalColumnIndexes.Add(DataGridView5.Columns(co).Index)
                        End If

                    Next
                Catch ex As Exception

                End Try


                Dim newsheet
                newsheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing1 = System.Reflection.Missing.Value
                With newsheet
                    .Range("A1", missing1).EntireRow.Font.Bold = True

                    Me.DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView5.SelectAll()
                    Dim pasteString = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(pasteString, TextDataFormat.UnicodeText)

                    ' Pastes DataGridView5's rows starting at row 2.
                    .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, missing1).Select()
                    .Paste()
                    Clipboard.Clear()
                End With

                releaseObject1(newsheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


                Try
                    For j As Integer = 0 To nonDecimalColumnIndexes.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(nonDecimalColumnIndexes(j) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                Try
                    For j As Integer = 0 To decimalColumnIndexes.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(decimalColumnIndexes(j) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' The final autofit accounts for the bold header and the number styles applied to
                ' this sheet.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' Reached only when nothing escaped the section bodies. Otherwise the outermost Catch
            ' swallows the error and the form stays open.
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub

End Class
