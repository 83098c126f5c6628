' Copies the ten result grids of this form into Excel, one new worksheet per grid, pairing
' DataGridView1 to DataGridView10 with TabPages(0) to TabPages(9) and running the same steps for
' each pair. Each run adds a sheet after objWorkBook.Sheets(AVSheet), names it from the tab text
' through ListOfSheetNames, records the name in temp_sheetnames, writes a header row from
' Ds.Tables(0), and pastes the grid's cells from A2 by way of the clipboard. It then aligns,
' styles and freezes the sheet. All cell work goes through
' Globals.ThisAddIn.Application.ActiveSheet, so every step depends on the sheet just added still
' being active.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the ten exports one after another, with the system clipboard carrying each grid's cells
    ''' to its sheet. Errors are swallowed at two levels. A failure inside a sheet's fill and format
    ''' block leaves that sheet partly built, and the export moves on to the next grid. A failure in
    ''' Worksheets.Add, in a TabPages index or in the opening row check falls through to the
    ''' outermost Catch, which skips every remaining sheet and also Me.Close. No message is shown
    ''' for either kind of failure.
    ''' </summary>
    Sub Btn_Export1()
        Try
            ' Only DataGridView1 is tested for rows. When it is empty the user sees a message and
            ' no sheet is added at all, even if other grids hold rows. The other nine grids go
            ' through the export without any row check.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Worksheets.Add makes the inserted sheet the active one, which is what lets every
            ' later ActiveSheet call reach it. Every block inserts after the same sheet,
            ' objWorkBook.Sheets(AVSheet), so each new sheet lands directly to its right and
            ' pushes the earlier export sheets along.
            Dim objSheet As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim SheetNm As String = Nothing
            ' TabPages(0) must exist. An out-of-range index throws here, outside the naming Try,
            ' and ends the whole export through the outer Catch. With a tab text of Summary, the
            ' requested name is Temp_Summary.
            SheetNm = "Temp_" & TabControl1.TabPages(0).Text
            Try
                ' The name actually used is whatever ListOfSheetNames returns for the requested
                ' one. If that call or the rename throws, the empty Catch leaves the sheet under
                ' the name Excel gave it and adds nothing to temp_sheetnames, while the sheet is
                ' still filled below.
                Dim Newsheet = ListOfSheetNames(SheetNm)
                Globals.ThisAddIn.Application.ActiveSheet.Name = Newsheet
                ' temp_sheetnames receives only names that were applied without error, so it holds
                ' the renamed export sheets of this run in the order they were created.
                temp_sheetnames.Add(Newsheet)
            Catch ex As Exception
            End Try

            Try
                Dim i As Integer
                'Insert Column Header
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    ' Header texts come from Ds.Tables(0), not from DataGridView1. Table column i
                    ' goes to row 1, column i + 1, because DataTable columns count from 0 and
                    ' Excel cells from 1: table column 0 lands in A1 and column 2 in C1. The call
                    ' is late bound on the Object that ActiveSheet returns, which is why lowercase
                    ' member names such as cells resolve.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                Next
                ' strArray collects the grid indices of columns that are only right-aligned, and
                ' strArray1 those that are right-aligned and given the Comma style. Columns of a
                ' text type go into neither list and keep the left alignment set later for the
                ' whole used range.
                Dim strArray As ArrayList
                strArray = New ArrayList
                Dim strArray1 As ArrayList
                strArray1 = New ArrayList
                Try
                    For j As Integer = 0 To DataGridView1.Columns.Count - 1
                        ' If ValueType is Nothing, reading its Name throws. The Catch below then
                        ' ends the loop at that column, so only the columns before it get
                        ' classified.
                        Dim type As Type = DataGridView1.Columns(j).ValueType
                        ' Option Compare Text makes these string comparisons case-insensitive.
                        ' Type.Name carries no namespace, so System.String gives String and
                        ' System.Char gives Char, and such columns are skipped.
                        If type.Name = "String" Or type.Name = "Char" Then
                            Continue For
                        End If
                        ' Only Decimal columns go to strArray1; every other non-text type, for
                        ' example Int32, Double or DateTime, goes to strArray. A grid whose column
                        ' 0 is String, column 1 Int32 and column 2 Decimal yields strArray {1} and
                        ' strArray1 {2}.
                        If type.Name = "Decimal" Then
                            ' Index is the column's position in the Columns collection, which
                            ' equals j here. The ArrayList stores it as a boxed Integer, and the
                            ' formatting loops below add 1 to it.
                            strArray1.Add(DataGridView1.Columns(j).Index)
                        Else
                            strArray.Add(DataGridView1.Columns(j).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' Holding the active sheet in a local lets the paste steps run inside one With
                ' block, and gives releaseObject1 a single reference to free once they finish.
                Dim objSheet11 As Object = Globals.ThisAddIn.Application.ActiveSheet
                ' Missing.Value fills the optional second cell argument of Range, so the call
                ' refers to A1 alone.
                Dim misValue As Object = System.Reflection.Missing.Value
                With objSheet11
                    ' Bolding row 1 here makes the header bold before the first autofit measures
                    ' column widths.
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    ' The grid's own header text is left out of the copy because row 1 already
                    ' holds the header written from Ds.Tables(0); including it would put a second
                    ' header in row 2.
                    DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ' GetClipboardContent covers only selected cells, so the whole grid must be
                    ' selected first. The grid stays fully selected afterwards.
                    DataGridView1.SelectAll()
                    Dim dataobj As DataObject = DataGridView1.GetClipboardContent()
                    ' The data object holds the selected cells as text, with a tab between columns
                    ' and a line break between rows. TryCast yields Nothing when no Unicode text
                    ' is present. Clipboard.SetText then throws, which skips the rest of this
                    ' sheet's steps.
                    Dim xs As String = TryCast(dataobj.GetData(DataFormats.UnicodeText), String)
                    ' Putting only the plain Unicode text on the clipboard means the paste below
                    ' gets tab-separated text, which Excel splits into one cell per value, instead
                    ' of any other format the grid's data object may carry. Whatever the user had
                    ' on the clipboard is replaced here.
                    Clipboard.SetText(xs, TextDataFormat.UnicodeText)
                    ' The range runs from A2 to the column given by ConvertToLetter(ColumnCount)
                    ' and row RowCount + 1, because row 1 holds the header. The + operator binds
                    ' tighter than &, so the sum is formed first: with RowCount 10 the string ends
                    ' in 11, not in 101.
                    .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, misValue).Select()
                    ' With no destination argument, Worksheet.Paste puts the clipboard contents
                    ' into the current selection, which is why the range is selected on the line
                    ' before.
                    .Paste()
                    ' Clearing right after the paste keeps this grid's text from staying on the
                    ' clipboard once its sheet is filled; the next grid puts its own text there.
                    System.Windows.Forms.Clipboard.Clear()
                End With

                ' objSheet11 is not touched after this call. The following steps reach the same
                ' sheet through fresh ActiveSheet calls.
                releaseObject1(objSheet11)

                ' Palette index 33 is set on the tab of each export sheet that reaches this step,
                ' so those sheets share one tab color.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' This first autofit sizes columns to the pasted values. A second autofit at the
                ' end measures them again after alignment and number styles have changed.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                ' Top and left alignment over the used range is the baseline. The column loops
                ' below then right-align numeric columns, and row 1 is centered last, overriding
                ' both.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                ' Column A is set to left here. If column A is numeric, meaning index 0 is in
                ' either list, the loops below still right-align it afterwards.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try
                    ' Grid indices count from 0 and Excel columns from 1, hence the + 1. With
                    ' strArray {0, 3}, columns 1 and 4 are right-aligned, that is A and D.
                    For k As Integer = 0 To strArray.Count - 1
                        ' Following columns(n).select with Selection.entirecolumn.select goes
                        ' through the application-wide Selection. That Selection refers to this
                        ' sheet only while this sheet is the active one.
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    ' Selecting A1 again leaves no full column selected. An exception anywhere in
                    ' the loop jumps past this line, and the remaining listed columns stay
                    ' left-aligned.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    ' Decimal columns get the same right alignment plus the built-in Comma style,
                    ' a number format with thousands separators.
                    For k As Integer = 0 To strArray1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray1(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        ' The style is looked up by the name Comma in the workbook. If that lookup
                        ' or any step in the loop throws, the empty Catch ends the loop, and the
                        ' later Decimal columns keep their default format.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                ' Freezing panes splits the window above and left of the selection. Selecting row
                ' 2 puts the split under row 1, so only the header stays in view while scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' ActiveSheet.Application is the same Excel application, so ActiveWindow is the
                ' window showing this sheet, and the freeze takes effect on this sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' Centering row 1 runs after the column loops, so the header is centered even
                ' above columns that were just right-aligned. Row 1 was already bolded before the
                ' paste, so bolding it again on the next lines does not change how it looks.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' The closing autofit sees the final number formats and header styling, so values
                ' in the Comma style, which can display wider than before, are not cut off.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' This sheet is inserted after the same objWorkBook.Sheets(AVSheet) as the first one,
            ' so it sits between that sheet and the first export sheet. After all ten adds, the
            ' sheet for TabPages(9) comes first to the right of that sheet and the one for
            ' TabPages(0) comes last.
            Dim objSheet1 As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim SheetNm1 As String = Nothing
            ' From here on, TabPages(n) is paired with the grid numbered n + 1: tab 1 with
            ' DataGridView2, and so on up to tab 9 with DataGridView10.
            SheetNm1 = "Temp_" & TabControl1.TabPages(1).Text
            Try
                Dim Newsheet = ListOfSheetNames(SheetNm1)
                ' The rename targets whatever sheet is active, which is still the one just added.
                ' If renames fail in several blocks, each affected sheet keeps the default name
                ' Excel gave it.
                Globals.ThisAddIn.Application.ActiveSheet.Name = Newsheet
                temp_sheetnames.Add(Newsheet)
            Catch
            End Try

            Try
                Dim i As Integer
                'Insert Column Header
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    ' The second sheet's header also comes from Ds.Tables(0), so its labels are
                    ' that table's column names whatever DataGridView2 shows. A grid with more
                    ' columns than that table gets data in columns that have no header text.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                Next

                Dim strArray As ArrayList
                ' The two index lists are declared inside this sheet's Try, so each sheet starts
                ' with empty lists and no indices carry over from DataGridView1.
                strArray = New ArrayList
                Dim strArray1 As ArrayList
                strArray1 = New ArrayList
                Try
                    ' Classification runs over DataGridView2's own columns, so a Decimal column at
                    ' a different position than in DataGridView1 is styled at its own position
                    ' here.
                    For j As Integer = 0 To DataGridView2.Columns.Count - 1
                        Dim type As Type = DataGridView2.Columns(j).ValueType
                        If type.Name = "String" Or type.Name = "Char" Then
                            Continue For
                        End If
                        If type.Name = "Decimal" Then
                            strArray1.Add(DataGridView2.Columns(j).Index)
                        Else
                            strArray.Add(DataGridView2.Columns(j).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet11 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With objSheet11
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView2.SelectAll()
                    ' When DataGridView2 has no rows, SelectAll selects nothing and
                    ' GetClipboardContent returns Nothing, so the GetData call throws. The sheet
                    ' then keeps only its header row, and the export moves on to the next grid.
                    Dim dataobj As DataObject = DataGridView2.GetClipboardContent()
                    Dim xs As String = TryCast(dataobj.GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(xs, TextDataFormat.UnicodeText)
                    ' Here too the last row is RowCount + 1: 5 grid rows with data starting at row
                    ' 2 give a range ending at row 6.
                    .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, misValue).Select()
                    .Paste()
                    System.Windows.Forms.Clipboard.Clear()
                End With

                ' Each block declares its own objSheet11 and releases it here, before the rest of
                ' the formatting runs.
                releaseObject1(objSheet11)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For k As Integer = 0 To strArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For k As Integer = 0 To strArray1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray1(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Each sheet carries its own frozen panes, so the freeze has to be set separately
                ' for every export sheet while that sheet is active.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' The same steps run for DataGridView3 and TabPages(2), with the paste range ending at
            ' row RowCount + 1.
            Dim objSheet2 As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim SheetNm2 As String = Nothing
            ' TabPages(2) names the third export sheet; the fill and format steps of this block
            ' work on DataGridView3.
            SheetNm2 = "Temp_" & TabControl1.TabPages(2).Text
            Try
                Dim Newsheet = ListOfSheetNames(SheetNm2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = Newsheet
                temp_sheetnames.Add(Newsheet)
            Catch
            End Try

            Try
                Dim i As Integer
                'Insert Column Header
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    ' The third sheet's header row is written before the paste, so it is present
                    ' even when the paste or later formatting throws.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                Next

                Dim strArray As ArrayList
                strArray = New ArrayList
                Dim strArray1 As ArrayList
                strArray1 = New ArrayList
                Try
                    ' The index lists follow DataGridView3's column types position by position,
                    ' while the header labels came from Ds.Tables(0). Alignment is therefore
                    ' decided by the grid, not by the table.
                    For j As Integer = 0 To DataGridView3.Columns.Count - 1
                        Dim type As Type = DataGridView3.Columns(j).ValueType
                        If type.Name = "String" Or type.Name = "Char" Then
                            Continue For
                        End If
                        If type.Name = "Decimal" Then
                            strArray1.Add(DataGridView3.Columns(j).Index)
                        Else
                            strArray.Add(DataGridView3.Columns(j).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet11 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With objSheet11
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ' SelectAll changes DataGridView3's visible selection on the form, and that
                    ' selection stays until the form closes at the end.
                    DataGridView3.SelectAll()
                    Dim dataobj As DataObject = DataGridView3.GetClipboardContent()
                    Dim xs As String = TryCast(dataobj.GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(xs, TextDataFormat.UnicodeText)
                    ' For DataGridView3 with 4 columns and 20 rows, the paste range ends at the
                    ' column that ConvertToLetter gives for 4, and at row 21.
                    .Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, misValue).Select()
                    .Paste()
                    System.Windows.Forms.Clipboard.Clear()
                End With

                releaseObject1(objSheet11)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For k As Integer = 0 To strArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For k As Integer = 0 To strArray1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray1(k) + 1)).select()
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
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' The same steps run for DataGridView4 and TabPages(3), with the paste range ending at
            ' row RowCount + 1.
            Dim objSheet3 As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim SheetNm3 As String = Nothing
            ' The sheet for this block was already added on the line above. If the form has fewer
            ' than four tab pages, this index throws and the outer Catch ends the export, leaving
            ' that new sheet blank under its default name next to the three sheets already filled.
            SheetNm3 = "Temp_" & TabControl1.TabPages(3).Text
            Try
                Dim Newsheet = ListOfSheetNames(SheetNm3)
                Globals.ThisAddIn.Application.ActiveSheet.Name = Newsheet
                temp_sheetnames.Add(Newsheet)
            Catch
            End Try

            Try
                Dim i As Integer
                'Insert Column Header
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    ' The fourth sheet's header is again written cell by cell, one late-bound call
                    ' per column of Ds.Tables(0).
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                Next

                Dim strArray As ArrayList
                strArray = New ArrayList
                Dim strArray1 As ArrayList
                strArray1 = New ArrayList
                Try
                    For j As Integer = 0 To DataGridView4.Columns.Count - 1
                        Dim type As Type = DataGridView4.Columns(j).ValueType
                        If type.Name = "String" Or type.Name = "Char" Then
                            Continue For
                        End If
                        If type.Name = "Decimal" Then
                            strArray1.Add(DataGridView4.Columns(j).Index)
                        Else
                            strArray.Add(DataGridView4.Columns(j).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet11 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With objSheet11
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView4.SelectAll()
                    Dim dataobj As DataObject = DataGridView4.GetClipboardContent()
                    Dim xs As String = TryCast(dataobj.GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(xs, TextDataFormat.UnicodeText)
                    ' For DataGridView4 with 3 columns and 7 rows, the range ends at the column
                    ' that ConvertToLetter gives for 3, and at row 8.
                    .Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, misValue).Select()
                    .Paste()
                    System.Windows.Forms.Clipboard.Clear()
                End With

                releaseObject1(objSheet11)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For k As Integer = 0 To strArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For k As Integer = 0 To strArray1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray1(k) + 1)).select()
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
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' The same steps run for DataGridView5 and TabPages(4), with the paste range ending at
            ' row RowCount + 1.
            Dim objSheet4 As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim SheetNm4 As String = Nothing
            SheetNm4 = "Temp_" & TabControl1.TabPages(4).Text
            Try
                ' Two tabs with the same text request the same sheet name. The name each sheet
                ' ends up with comes from ListOfSheetNames, and if Excel refuses a name that is
                ' already in use, the rename falls into the empty Catch.
                Dim Newsheet = ListOfSheetNames(SheetNm4)
                Globals.ThisAddIn.Application.ActiveSheet.Name = Newsheet
                temp_sheetnames.Add(Newsheet)
            Catch
            End Try

            Try
                Dim i As Integer
                'Insert Column Header
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                Next

                Dim strArray As ArrayList
                strArray = New ArrayList
                Dim strArray1 As ArrayList
                strArray1 = New ArrayList
                Try
                    For j As Integer = 0 To DataGridView5.Columns.Count - 1
                        Dim type As Type = DataGridView5.Columns(j).ValueType
                        If type.Name = "String" Or type.Name = "Char" Then
                            Continue For
                        End If
                        If type.Name = "Decimal" Then
                            strArray1.Add(DataGridView5.Columns(j).Index)
                        Else
                            strArray.Add(DataGridView5.Columns(j).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet11 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With objSheet11
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    ' Setting ClipboardCopyMode right before each copy keeps the header out,
                    ' whatever mode the grid had before. The changed mode stays on the grid after
                    ' the export.
                    DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView5.SelectAll()
                    Dim dataobj As DataObject = DataGridView5.GetClipboardContent()
                    Dim xs As String = TryCast(dataobj.GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(xs, TextDataFormat.UnicodeText)
                    .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, misValue).Select()
                    .Paste()
                    System.Windows.Forms.Clipboard.Clear()
                End With

                releaseObject1(objSheet11)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For k As Integer = 0 To strArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For k As Integer = 0 To strArray1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray1(k) + 1)).select()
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
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' The same steps run for DataGridView6 and TabPages(5), with the paste range ending at
            ' row RowCount + 1.
            Dim objSheet5 As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim SheetNm5 As String = Nothing
            ' TabPages(5) names the sixth export sheet. By this point five export sheets already
            ' sit to the right of the AVSheet sheet, newest first.
            SheetNm5 = "Temp_" & TabControl1.TabPages(5).Text
            Try
                Dim Newsheet = ListOfSheetNames(SheetNm5)
                Globals.ThisAddIn.Application.ActiveSheet.Name = Newsheet
                temp_sheetnames.Add(Newsheet)
            Catch
            End Try

            Try
                Dim i As Integer
                'Insert Column Header
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                Next

                Dim strArray As ArrayList
                strArray = New ArrayList
                Dim strArray1 As ArrayList
                strArray1 = New ArrayList
                Try
                    For j As Integer = 0 To DataGridView6.Columns.Count - 1
                        Dim type As Type = DataGridView6.Columns(j).ValueType
                        If type.Name = "String" Or type.Name = "Char" Then
                            Continue For
                        End If
                        If type.Name = "Decimal" Then
                            strArray1.Add(DataGridView6.Columns(j).Index)
                        Else
                            strArray.Add(DataGridView6.Columns(j).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' A separate objSheet11 is taken for DataGridView6 because the one from the
                ' previous block was released.
                Dim objSheet11 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With objSheet11
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView6.SelectAll()
                    Dim dataobj As DataObject = DataGridView6.GetClipboardContent()
                    Dim xs As String = TryCast(dataobj.GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(xs, TextDataFormat.UnicodeText)
                    ' For DataGridView6 with 12 rows, the range stops at row 13, the last row that
                    ' receives pasted data.
                    .Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & DataGridView6.RowCount + 1, misValue).Select()
                    .Paste()
                    System.Windows.Forms.Clipboard.Clear()
                End With

                releaseObject1(objSheet11)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For k As Integer = 0 To strArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For k As Integer = 0 To strArray1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray1(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                ' Selecting row 2 for the freeze replaces the A1 selection left by the column
                ' loops, and A1 is selected again two lines below.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' The same steps run for DataGridView7 and TabPages(6), with the paste range ending at
            ' row RowCount + 1.
            Dim objSheet6 As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim SheetNm6 As String = Nothing
            ' TabPages(6) names the seventh export sheet. A failed rename here does not stop
            ' DataGridView7 from being pasted into the unnamed sheet.
            SheetNm6 = "Temp_" & TabControl1.TabPages(6).Text
            Try
                Dim Newsheet = ListOfSheetNames(SheetNm6)
                Globals.ThisAddIn.Application.ActiveSheet.Name = Newsheet
                temp_sheetnames.Add(Newsheet)
            Catch
            End Try

            Try
                Dim i As Integer
                'Insert Column Header
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                Next

                Dim strArray As ArrayList
                strArray = New ArrayList
                Dim strArray1 As ArrayList
                strArray1 = New ArrayList
                Try
                    For j As Integer = 0 To DataGridView7.Columns.Count - 1
                        Dim type As Type = DataGridView7.Columns(j).ValueType
                        If type.Name = "String" Or type.Name = "Char" Then
                            Continue For
                        End If
                        If type.Name = "Decimal" Then
                            strArray1.Add(DataGridView7.Columns(j).Index)
                        Else
                            strArray.Add(DataGridView7.Columns(j).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet11 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With objSheet11
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    ' DataGridView7 gets the same copy mode and full selection as the earlier
                    ' grids before its cells are read.
                    DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView7.SelectAll()
                    Dim dataobj As DataObject = DataGridView7.GetClipboardContent()
                    Dim xs As String = TryCast(dataobj.GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(xs, TextDataFormat.UnicodeText)
                    .Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & DataGridView7.RowCount + 1, misValue).Select()
                    .Paste()
                    System.Windows.Forms.Clipboard.Clear()
                End With

                releaseObject1(objSheet11)

                ' The tab color, autofit and used-range alignment below apply to the seventh sheet
                ' only while it is still the active one.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For k As Integer = 0 To strArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For k As Integer = 0 To strArray1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray1(k) + 1)).select()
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
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' The same steps run for DataGridView8 and TabPages(7), with the paste range ending at
            ' row RowCount + 1.
            Dim objSheet7 As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim SheetNm7 As String = Nothing
            ' TabPages(7) supplies the eighth sheet's requested name, again prefixed with Temp_.
            SheetNm7 = "Temp_" & TabControl1.TabPages(7).Text
            Try
                Dim Newsheet = ListOfSheetNames(SheetNm7)
                Globals.ThisAddIn.Application.ActiveSheet.Name = Newsheet
                temp_sheetnames.Add(Newsheet)
            Catch
            End Try

            Try
                Dim i As Integer
                'Insert Column Header
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                Next

                Dim strArray As ArrayList
                strArray = New ArrayList
                Dim strArray1 As ArrayList
                strArray1 = New ArrayList
                Try
                    For j As Integer = 0 To DataGridView8.Columns.Count - 1
                        Dim type As Type = DataGridView8.Columns(j).ValueType
                        If type.Name = "String" Or type.Name = "Char" Then
                            Continue For
                        End If
                        If type.Name = "Decimal" Then
                            strArray1.Add(DataGridView8.Columns(j).Index)
                        Else
                            strArray.Add(DataGridView8.Columns(j).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet11 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With objSheet11
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView8.SelectAll()
                    Dim dataobj As DataObject = DataGridView8.GetClipboardContent()
                    Dim xs As String = TryCast(dataobj.GetData(DataFormats.UnicodeText), String)
                    ' The text placed on the clipboard here is DataGridView8's alone, because the
                    ' previous block cleared the clipboard after its paste.
                    Clipboard.SetText(xs, TextDataFormat.UnicodeText)
                    .Range("A2:" & ConvertToLetter(DataGridView8.ColumnCount) & DataGridView8.RowCount + 1, misValue).Select()
                    .Paste()
                    System.Windows.Forms.Clipboard.Clear()
                End With

                releaseObject1(objSheet11)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For k As Integer = 0 To strArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For k As Integer = 0 To strArray1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray1(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' The eighth sheet keeps row 1 frozen, like every export sheet that reaches this
                ' step.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' The same steps run for DataGridView9 and TabPages(8), with the paste range ending at
            ' row RowCount + 1.
            Dim objSheet8 As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim SheetNm8 As String = Nothing
            ' TabPages(8) names the ninth export sheet, which is filled from DataGridView9.
            SheetNm8 = "Temp_" & TabControl1.TabPages(8).Text
            Try
                Dim Newsheet = ListOfSheetNames(SheetNm8)
                Globals.ThisAddIn.Application.ActiveSheet.Name = Newsheet
                temp_sheetnames.Add(Newsheet)
            Catch
            End Try

            Try
                Dim i As Integer
                'Insert Column Header
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                Next

                Dim strArray As ArrayList
                strArray = New ArrayList
                Dim strArray1 As ArrayList
                strArray1 = New ArrayList
                Try
                    For j As Integer = 0 To DataGridView9.Columns.Count - 1
                        Dim type As Type = DataGridView9.Columns(j).ValueType
                        If type.Name = "String" Or type.Name = "Char" Then
                            Continue For
                        End If
                        If type.Name = "Decimal" Then
                            strArray1.Add(DataGridView9.Columns(j).Index)
                        Else
                            strArray.Add(DataGridView9.Columns(j).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet11 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With objSheet11
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    DataGridView9.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ' DataGridView9 is left fully selected by this call, as are the other grids
                    ' after their export.
                    DataGridView9.SelectAll()
                    Dim dataobj As DataObject = DataGridView9.GetClipboardContent()
                    Dim xs As String = TryCast(dataobj.GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(xs, TextDataFormat.UnicodeText)
                    .Range("A2:" & ConvertToLetter(DataGridView9.ColumnCount) & DataGridView9.RowCount + 1, misValue).Select()
                    .Paste()
                    System.Windows.Forms.Clipboard.Clear()
                End With

                releaseObject1(objSheet11)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For k As Integer = 0 To strArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    ' After the right-align loop for DataGridView9's numeric columns, A1 is
                    ' selected again before the Decimal columns are styled.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For k As Integer = 0 To strArray1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray1(k) + 1)).select()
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
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' The same steps run for DataGridView10 and TabPages(9), with the paste range ending
            ' at row RowCount + 1.
            Dim objSheet9 As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim SheetNm9 As String = Nothing
            ' TabPages(9) is the last tab page used. Tab pages after index 9 get no sheet, and
            ' DataGridView10 is the last grid exported.
            SheetNm9 = "Temp_" & TabControl1.TabPages(9).Text
            Try
                Dim Newsheet = ListOfSheetNames(SheetNm9)
                Globals.ThisAddIn.Application.ActiveSheet.Name = Newsheet
                temp_sheetnames.Add(Newsheet)
            Catch
            End Try

            Try
                Dim i As Integer
                'Insert Column Header
                For i = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                Next

                Dim strArray As ArrayList
                strArray = New ArrayList
                Dim strArray1 As ArrayList
                strArray1 = New ArrayList
                Try
                    For j As Integer = 0 To DataGridView10.Columns.Count - 1
                        Dim type As Type = DataGridView10.Columns(j).ValueType
                        If type.Name = "String" Or type.Name = "Char" Then
                            Continue For
                        End If
                        If type.Name = "Decimal" Then
                            strArray1.Add(DataGridView10.Columns(j).Index)
                        Else
                            strArray.Add(DataGridView10.Columns(j).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet11 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With objSheet11
                    .Range("A1", misValue).EntireRow.Font.Bold = True
                    DataGridView10.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView10.SelectAll()
                    Dim dataobj As DataObject = DataGridView10.GetClipboardContent()
                    Dim xs As String = TryCast(dataobj.GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(xs, TextDataFormat.UnicodeText)
                    ' The last paste range for DataGridView10 ends at row RowCount + 1, like the
                    ' others; its header was written in row 1 just above.
                    .Range("A2:" & ConvertToLetter(DataGridView10.ColumnCount) & DataGridView10.RowCount + 1, misValue).Select()
                    .Paste()
                    System.Windows.Forms.Clipboard.Clear()
                End With

                releaseObject1(objSheet11)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For k As Integer = 0 To strArray.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray(k) + 1)).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For k As Integer = 0 To strArray1.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns((strArray1(k) + 1)).select()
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
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' This autofit is the last change made to the tenth sheet before the form closes.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
            End Try

            ' Me.Close runs once all ten blocks have been passed, even if some sheets were left
            ' partly formatted by a swallowed error. An exception at a sheet add or a tab index
            ' skips this line, and the form then stays open.
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Releases one COM reference held for a worksheet and then forces a garbage collection; any
    ''' error from the release is ignored.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' ReleaseComObject lowers the count of references that the runtime wrapper holds on
            ' the Excel object. It throws for an object that is not a COM wrapper, and the Catch
            ' absorbs that.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            ' obj is passed ByVal, so setting it to Nothing clears only this parameter; the
            ' caller's variable still refers to the released wrapper.
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' The Finally block runs GC.Collect on every call, whether or not the release threw,
            ' so a full export of ten sheets forces ten collections.
            GC.Collect()
        End Try
    End Sub
End Class
