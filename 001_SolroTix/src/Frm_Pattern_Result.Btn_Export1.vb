' Copies the rows of the form's result grids into Excel through the Windows clipboard, giving each
' grid a new worksheet with a formatted header row, and includes a helper that releases a COM
' wrapper. Data moves from a DataGridView into tab-separated clipboard text, which is pasted at A2
' of the sheet just added, while row 1 is filled from the column names of the first table in the
' shared GlobalVariable1.Ds. Every step reaches the new sheet only as the application's
' ActiveSheet, so each Worksheets.Add must come before the writes for its tab and nothing may
' activate another sheet in between. Sheet names come from GlobalVariable1.ListOfSheetNames and
' are recorded in GlobalVariable1.temp_sheetnames. Option Compare Text makes the type-name tests
' below case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System
Imports WINCER_PF
Imports WINCERGRD
Imports Wincer_HtmlTextEditor

Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exports the ten result tabs into the active workbook, one new worksheet per tab, then closes
    ''' the form. Each tab runs the same steps and pairs TabPages(n) with DataGridView(n + 1). Every
    ''' tab has its own Try blocks that swallow errors, so a failing tab leaves a partly built sheet
    ''' and the next tab still runs. Lines outside those inner blocks, such as Worksheets.Add or
    ''' TabPages(n), fall to the outer Catch instead. That skips every remaining tab and leaves the
    ''' form open; the error is shown, except a TabPages(n) past the last page left by Load.
    ''' </summary>
    Public Sub Btn_Export1()
        Try
            ' Only the first grid is checked here. If it has no rows, nothing is added to the
            ' workbook, no sheet is renamed and the form stays open. Grids 2 to 10 are exported
            ' even when they are empty.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Worksheets.Add makes the new sheet the active one, and every ActiveSheet reference
            ' for this tab depends on that. Each tab inserts its sheet directly after the sheet
            ' that GlobalVariable1.AVSheet selects, so each later tab pushes the earlier sheets to
            ' the right. After all ten tabs, the order after that sheet runs from tab 9's sheet
            ' back to tab 0's.
            Dim NewWorkSheet As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim NewTab As String
            NewTab = Nothing
            ' The lookup key is the tab caption with a Temp_ prefix; a tab captioned Totals gives
            ' the key Temp_Totals.
            NewTab = "Temp_" & TabControl1.TabPages(0).Text()
            Try
                ' If the lookup or the rename throws, the empty Catch leaves the sheet under
                ' Excel's default name and records nothing in temp_sheetnames. Excel refuses a
                ' name already used in the workbook, and that case ends up the same way.
                Dim sheetname As String = GlobalVariable1.ListOfSheetNames(NewTab)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                ' The name is added only after the rename succeeds, so temp_sheetnames lists just
                ' the sheets that actually carry a looked-up name.
                GlobalVariable1.temp_sheetnames.Add(sheetname)
            Catch
            End Try

            ' The header write, paste and formatting share this one Catch. A failed paste, for
            ' example, also skips the freeze-panes and alignment steps for this sheet, but the
            ' next tab still runs.
            Try
                ' Row 1 takes its labels from Ds.Tables(0), one Excel column per DataColumn
                ' starting at column 1 (k = 0 writes A1). The count follows that table, not this
                ' grid: if the grid shows 5 columns and the table has 4, the fifth pasted column
                ' has no label.
                For k = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    ' The late-bound assignment puts the text of DataColumn.ToString into the
                    ' cell's value.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.Ds.Tables(0).Columns(k).ToString
                Next

                ' Decimal columns go into coltype and every other non-text column into colname,
                ' both stored as grid column indexes.
                Dim colname As ArrayList = New ArrayList()
                Dim coltype As ArrayList = New ArrayList()

                ' A column whose ValueType is Nothing makes columnType.Name throw. The empty Catch
                ' then ends the classification early, and the export carries on.
                Try
                    For c As Integer = 0 To DataGridView1.Columns.Count - 1
                        Dim columnType As Type = DataGridView1.Columns(c).ValueType
                        ' The test uses the short type name and, under Option Compare Text,
                        ' ignores case. A Nullable(Of Decimal) column has the name Nullable`1, so
                        ' it falls into colname rather than coltype.
                        If (columnType.Name = "String" Or columnType.Name = "Char") Then
                            Continue For
                        ElseIf (columnType.Name = "Decimal") Then
                            coltype.Add(DataGridView1.Columns(c).Index)
                        Else
                            colname.Add(DataGridView1.Columns(c).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim newsheet As Object
                newsheet = Globals.ThisAddIn.Application.ActiveSheet
                ' Missing.Value fills Range's optional second argument, so the range is just the
                ' single reference given first.
                Dim missing As Object = System.Reflection.Missing.Value
                With newsheet
                    .Range("A1", missing).EntireRow.Font.Bold = True

                    ' Without header text the clipboard holds only cell values, tab-separated per
                    ' column with one line per row. The paste therefore starts at the first data
                    ' row and leaves the row 1 labels in place.
                    DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ' GetClipboardContent copies only the selected cells, so every cell must be
                    ' selected first; this also changes the visible selection in the grid on the
                    ' form.
                    DataGridView1.SelectAll()
                    ' If the grid yields no clipboard content, GetData is called on Nothing and
                    ' throws. The tab's Catch absorbs that before any data reaches the sheet.
                    Dim copyText As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ' This replaces whatever the user had on the Windows clipboard.
                    ' Clipboard.SetText throws on a null or empty string, which also ends this
                    ' tab's export without a message.
                    Clipboard.SetText(copyText, TextDataFormat.UnicodeText)

                    ' The paste target starts at A2, one row below the labels, and covers
                    ' ColumnCount columns by RowCount rows. Addition binds tighter than &, so
                    ' RowCount + 1 is evaluated before the concatenation. A grid with 3 rows and 4
                    ' columns gives A2 through row 4 of the column that ConvertToLetter(4)
                    ' returns.
                    .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, missing).Select()
                    ' Paste with no destination writes into the current selection, so the Select
                    ' on the previous line must come first. Excel splits the tab-separated text
                    ' across the cells.
                    .Paste()
                    ' The clipboard is left empty after the paste; the user's earlier contents are
                    ' not put back.
                    Clipboard.Clear()
                End With
                ' This drops the method's hold on the sheet's COM wrapper. The formatting below
                ' reaches the sheet again through Application.ActiveSheet and does not use
                ' newsheet.
                releaseObject1(newsheet)

                ' The tab colour and all the formatting below apply to whichever sheet is active.
                ' That is still this tab's new sheet, because nothing since the Add has activated
                ' another one.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' This first autofit sizes the columns to the pasted data. The autofit at the end
                ' of the block runs again after the header row has been centred and bolded.
                ' Late-bound COM calls resolve member names without regard to case, so lowercase
                ' forms such as autofit work.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                ' UsedRange covers both the labels and the pasted cells, so every value is aligned
                ' top-left before row 1 is recentred further down.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Selecting row 2 before setting FreezePanes pins everything above it, so the row
                ' 1 labels stay visible while scrolling. FreezePanes acts on the active window,
                ' which is showing this sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                ' The selection moves back to A1, so the sheet is left with the cursor at the top
                ' instead of on the whole of row 2.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' These header settings override the top and left alignment that UsedRange gave
                ' row 1 a few lines earlier, so they must run after it.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' The second tab pairs TabPages(1) with DataGridView2. Its sheet is also inserted
            ' directly after the AVSheet sheet, which puts it between that sheet and tab 0's
            ' sheet.
            Dim NewWorkSheet1 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim NewTab1 As String
            NewTab1 = Nothing
            ' If Load left only one page, TabPages(1) throws ArgumentOutOfRangeException here,
            ' outside every inner Try, and the workbook keeps only tab 0's sheet plus this unnamed
            ' new one.
            NewTab1 = "Temp_" & TabControl1.TabPages(1).Text()
            Try
                ' The lookup and rename follow the same rules as the first tab; a caption that
                ' maps to a name already used by tab 0's sheet leaves this sheet under its default
                ' name.
                Dim sheetname1 As String = GlobalVariable1.ListOfSheetNames(NewTab1)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname1
                GlobalVariable1.temp_sheetnames.Add(sheetname1)
            Catch
            End Try

            Try
                ' The labels again come from Ds.Tables(0), the same table used for the first tab,
                ' and not from any table linked to DataGridView2.
                For k = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.Ds.Tables(0).Columns(k).ToString
                Next

                Dim colname1 As ArrayList = New ArrayList()
                Dim coltype1 As ArrayList = New ArrayList()

                Try
                    For c As Integer = 0 To DataGridView2.Columns.Count - 1
                        Dim columnType As Type = DataGridView2.Columns(c).ValueType
                        If (columnType.Name = "String" Or columnType.Name = "Char") Then
                            Continue For
                        ElseIf (columnType.Name = "Decimal") Then
                            coltype1.Add(DataGridView2.Columns(c).Index)
                        Else
                            colname1.Add(DataGridView2.Columns(c).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim newsheet1 As Object
                newsheet1 = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing1 As Object = System.Reflection.Missing.Value
                With newsheet1
                    .Range("A1", missing1).EntireRow.Font.Bold = True

                    DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView2.SelectAll()
                    ' The text is built from DataGridView2 alone; the first tab already cleared
                    ' the clipboard after its paste.
                    Dim copyText1 As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(copyText1, TextDataFormat.UnicodeText)

                    ' A grid with 10 rows and 2 columns gives a target that ends at row 11 of the
                    ' column that ConvertToLetter(2) returns.
                    .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, missing1).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(newsheet1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freeze panes are set per window. Setting them here applies to the newly active
                ' sheet and leaves the first tab's frozen header unchanged.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' The third tab pairs TabPages(2) with DataGridView3. Its sheet goes directly after
            ' the AVSheet sheet, ahead of the two sheets already added.
            Dim NewWorkSheet2 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim NewTab2 As String
            NewTab2 = Nothing
            NewTab2 = "Temp_" & TabControl1.TabPages(2).Text()
            Try
                ' A key missing from ListOfSheetNames, or a name taken by an earlier tab's sheet,
                ' leaves this sheet under Excel's default name; the later tabs still run.
                Dim sheetname2 As String = GlobalVariable1.ListOfSheetNames(NewTab2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname2
                GlobalVariable1.temp_sheetnames.Add(sheetname2)
            Catch
            End Try

            Try
                For k = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.Ds.Tables(0).Columns(k).ToString
                Next

                Dim colname2 As ArrayList = New ArrayList()
                Dim coltype2 As ArrayList = New ArrayList()

                Try
                    ' The classification loop goes through DataGridView3's own columns, even
                    ' though the header labels above come from the shared table.
                    For c As Integer = 0 To DataGridView3.Columns.Count - 1
                        Dim columnType As Type = DataGridView3.Columns(c).ValueType
                        If (columnType.Name = "String" Or columnType.Name = "Char") Then
                            Continue For
                        ElseIf (columnType.Name = "Decimal") Then
                            coltype2.Add(DataGridView3.Columns(c).Index)
                        Else
                            colname2.Add(DataGridView3.Columns(c).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim newsheet2 As Object
                newsheet2 = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing2 As Object = System.Reflection.Missing.Value
                With newsheet2
                    .Range("A1", missing2).EntireRow.Font.Bold = True

                    DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView3.SelectAll()
                    Dim copyText2 As String = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(copyText2, TextDataFormat.UnicodeText)

                    ' A grid with a single row gives a target on row 2 only, from A2 to the grid's
                    ' last column.
                    .Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, missing2).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(newsheet2)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' The fourth tab pairs TabPages(3) with DataGridView4 and needs at least four pages to
            ' remain after Load.
            Dim NewWorkSheet3 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim NewTab3 As String
            NewTab3 = Nothing
            NewTab3 = "Temp_" & TabControl1.TabPages(3).Text()
            Try
                Dim sheetname3 As String = GlobalVariable1.ListOfSheetNames(NewTab3)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname3
                GlobalVariable1.temp_sheetnames.Add(sheetname3)
            Catch
            End Try

            Try
                For k = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.Ds.Tables(0).Columns(k).ToString
                Next

                Dim colname3 As ArrayList = New ArrayList()
                Dim coltype3 As ArrayList = New ArrayList()

                Try
                    For c As Integer = 0 To DataGridView4.Columns.Count - 1
                        Dim columnType As Type = DataGridView4.Columns(c).ValueType
                        If (columnType.Name = "String" Or columnType.Name = "Char") Then
                            Continue For
                        ElseIf (columnType.Name = "Decimal") Then
                            coltype3.Add(DataGridView4.Columns(c).Index)
                        Else
                            colname3.Add(DataGridView4.Columns(c).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim newsheet3 As Object
                newsheet3 = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing3 As Object = System.Reflection.Missing.Value
                With newsheet3
                    .Range("A1", missing3).EntireRow.Font.Bold = True

                    DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView4.SelectAll()
                    ' No text from an earlier tab can be pasted here, because SetText either
                    ' replaces the clipboard with this grid's cells or throws before the paste is
                    ' reached.
                    Dim copyText3 As String = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(copyText3, TextDataFormat.UnicodeText)

                    ' RowCount counts every row the grid holds; this range is sized from it, so
                    ' the target matches the pasted block row for row.
                    .Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, missing3).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                ' Each call to releaseObject1 also forces a full garbage collection, so every tab
                ' pays for one collection.
                releaseObject1(newsheet3)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' The fifth tab pairs TabPages(4) with DataGridView5; everything from here on is
            ' skipped if fewer than five pages remain.
            Dim NewWorkSheet4 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim NewTab4 As String
            NewTab4 = Nothing
            NewTab4 = "Temp_" & TabControl1.TabPages(4).Text()
            Try
                Dim sheetname4 As String = GlobalVariable1.ListOfSheetNames(NewTab4)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname4
                ' Names are appended in tab order, so temp_sheetnames lists tabs 0 to 9 even
                ' though the sheets end up in reverse order in the workbook.
                GlobalVariable1.temp_sheetnames.Add(sheetname4)
            Catch
            End Try

            Try
                For k = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.Ds.Tables(0).Columns(k).ToString
                Next

                Dim colname4 As ArrayList = New ArrayList()
                Dim coltype4 As ArrayList = New ArrayList()

                Try
                    For c As Integer = 0 To DataGridView5.Columns.Count - 1
                        Dim columnType As Type = DataGridView5.Columns(c).ValueType
                        If (columnType.Name = "String" Or columnType.Name = "Char") Then
                            Continue For
                        ElseIf (columnType.Name = "Decimal") Then
                            coltype4.Add(DataGridView5.Columns(c).Index)
                        Else
                            colname4.Add(DataGridView5.Columns(c).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim newsheet4 As Object
                newsheet4 = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing4 As Object = System.Reflection.Missing.Value
                With newsheet4
                    .Range("A1", missing4).EntireRow.Font.Bold = True

                    DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView5.SelectAll()
                    Dim copyText4 As String = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(copyText4, TextDataFormat.UnicodeText)

                    ' The target is sized from this grid's RowCount and ColumnCount, so it can
                    ' differ in width from the row 1 labels taken from Ds.Tables(0).
                    .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, missing4).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(newsheet4)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' The sixth tab pairs TabPages(5) with DataGridView6.
            Dim NewWorkSheet5 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim NewTab5 As String
            NewTab5 = Nothing
            NewTab5 = "Temp_" & TabControl1.TabPages(5).Text()
            Try
                Dim sheetname5 As String = GlobalVariable1.ListOfSheetNames(NewTab5)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname5
                GlobalVariable1.temp_sheetnames.Add(sheetname5)
            Catch
            End Try

            Try
                For k = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.Ds.Tables(0).Columns(k).ToString
                Next

                Dim colname5 As ArrayList = New ArrayList()
                Dim coltype5 As ArrayList = New ArrayList()

                Try
                    For c As Integer = 0 To DataGridView6.Columns.Count - 1
                        Dim columnType As Type = DataGridView6.Columns(c).ValueType
                        If (columnType.Name = "String" Or columnType.Name = "Char") Then
                            Continue For
                        ElseIf (columnType.Name = "Decimal") Then
                            coltype5.Add(DataGridView6.Columns(c).Index)
                        Else
                            colname5.Add(DataGridView6.Columns(c).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim newsheet5 As Object
                newsheet5 = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing5 As Object = System.Reflection.Missing.Value
                With newsheet5
                    .Range("A1", missing5).EntireRow.Font.Bold = True

                    DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView6.SelectAll()
                    ' A grid whose selection produces no text is absorbed by this tab's Catch,
                    ' leaving a sheet with labels and no data.
                    Dim copyText5 As String = TryCast(DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(copyText5, TextDataFormat.UnicodeText)

                    .Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & DataGridView6.RowCount + 1, missing5).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(newsheet5)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' The seventh tab pairs TabPages(6) with DataGridView7. By now six sheets sit after
            ' the AVSheet sheet, and this one is inserted in front of them all.
            Dim NewWorkSheet6 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim NewTab6 As String
            NewTab6 = Nothing
            NewTab6 = "Temp_" & TabControl1.TabPages(6).Text()
            Try
                Dim sheetname6 As String = GlobalVariable1.ListOfSheetNames(NewTab6)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname6
                GlobalVariable1.temp_sheetnames.Add(sheetname6)
            Catch
            End Try

            Try
                For k = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.Ds.Tables(0).Columns(k).ToString
                Next

                Dim colname6 As ArrayList = New ArrayList()
                Dim coltype6 As ArrayList = New ArrayList()

                Try
                    For c As Integer = 0 To DataGridView7.Columns.Count - 1
                        Dim columnType As Type = DataGridView7.Columns(c).ValueType
                        If (columnType.Name = "String" Or columnType.Name = "Char") Then
                            Continue For
                        ElseIf (columnType.Name = "Decimal") Then
                            coltype6.Add(DataGridView7.Columns(c).Index)
                        Else
                            colname6.Add(DataGridView7.Columns(c).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim newsheet6 As Object
                newsheet6 = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing6 As Object = System.Reflection.Missing.Value
                With newsheet6
                    .Range("A1", missing6).EntireRow.Font.Bold = True

                    DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView7.SelectAll()
                    Dim copyText6 As String = TryCast(DataGridView7.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(copyText6, TextDataFormat.UnicodeText)

                    ' The target row is RowCount + 1 because the data starts on row 2: 25 grid
                    ' rows end on row 26.
                    .Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & DataGridView7.RowCount + 1, missing6).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(newsheet6)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' The eighth tab pairs TabPages(7) with DataGridView8.
            Dim NewWorkSheet7 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim NewTab7 As String
            NewTab7 = Nothing
            NewTab7 = "Temp_" & TabControl1.TabPages(7).Text()
            Try
                Dim sheetname7 As String = GlobalVariable1.ListOfSheetNames(NewTab7)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname7
                GlobalVariable1.temp_sheetnames.Add(sheetname7)
            Catch
            End Try

            Try
                For k = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.Ds.Tables(0).Columns(k).ToString
                Next

                Dim colname7 As ArrayList = New ArrayList()
                Dim coltype7 As ArrayList = New ArrayList()

                Try
                    For c As Integer = 0 To DataGridView8.Columns.Count - 1
                        Dim columnType As Type = DataGridView8.Columns(c).ValueType
                        If (columnType.Name = "String" Or columnType.Name = "Char") Then
                            Continue For
                        ElseIf (columnType.Name = "Decimal") Then
                            coltype7.Add(DataGridView8.Columns(c).Index)
                        Else
                            colname7.Add(DataGridView8.Columns(c).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim newsheet7 As Object
                newsheet7 = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing7 As Object = System.Reflection.Missing.Value
                With newsheet7
                    .Range("A1", missing7).EntireRow.Font.Bold = True

                    DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView8.SelectAll()
                    Dim copyText7 As String = TryCast(DataGridView8.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(copyText7, TextDataFormat.UnicodeText)

                    ' The paste range depends on this grid's dimensions only, so an empty
                    ' DataGridView8 leads to a failing clipboard step, not a shorter sheet.
                    .Range("A2:" & ConvertToLetter(DataGridView8.ColumnCount) & DataGridView8.RowCount + 1, missing7).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(newsheet7)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' The ninth tab pairs TabPages(8) with DataGridView9.
            Dim NewWorkSheet8 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim NewTab8 As String
            NewTab8 = Nothing
            NewTab8 = "Temp_" & TabControl1.TabPages(8).Text()
            Try
                Dim sheetname8 As String = GlobalVariable1.ListOfSheetNames(NewTab8)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname8
                GlobalVariable1.temp_sheetnames.Add(sheetname8)
            Catch
            End Try

            Try
                For k = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.Ds.Tables(0).Columns(k).ToString
                Next

                Dim colname8 As ArrayList = New ArrayList()
                Dim coltype8 As ArrayList = New ArrayList()

                Try
                    For c As Integer = 0 To DataGridView9.Columns.Count - 1
                        Dim columnType As Type = DataGridView9.Columns(c).ValueType
                        If (columnType.Name = "String" Or columnType.Name = "Char") Then
                            Continue For
                        ElseIf (columnType.Name = "Decimal") Then
                            coltype8.Add(DataGridView9.Columns(c).Index)
                        Else
                            colname8.Add(DataGridView9.Columns(c).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim newsheet8 As Object
                newsheet8 = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing8 As Object = System.Reflection.Missing.Value
                With newsheet8
                    .Range("A1", missing8).EntireRow.Font.Bold = True

                    DataGridView9.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView9.SelectAll()
                    Dim copyText8 As String = TryCast(DataGridView9.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(copyText8, TextDataFormat.UnicodeText)

                    .Range("A2:" & ConvertToLetter(DataGridView9.ColumnCount) & DataGridView9.RowCount + 1, missing8).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(newsheet8)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' After this call, the window showing this sheet keeps row 1 frozen even when the
                ' user later switches between the exported sheets.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' The last tab pairs TabPages(9) with DataGridView10 and needs all ten pages to exist.
            ' Its sheet ends up immediately after the AVSheet sheet, first in the run of ten.
            Dim NewWorkSheet9 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim NewTab9 As String
            NewTab9 = Nothing
            ' On a form whose Load removed any page, this index is past the end, so this line is
            ' the most common place for the export to stop.
            NewTab9 = "Temp_" & TabControl1.TabPages(9).Text()
            Try
                Dim sheetname9 As String = GlobalVariable1.ListOfSheetNames(NewTab9)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname9
                GlobalVariable1.temp_sheetnames.Add(sheetname9)
            Catch
            End Try

            Try
                For k = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = GlobalVariable1.Ds.Tables(0).Columns(k).ToString
                Next

                Dim colname9 As ArrayList = New ArrayList()
                Dim coltype9 As ArrayList = New ArrayList()

                Try
                    For c As Integer = 0 To DataGridView10.Columns.Count - 1
                        Dim columnType As Type = DataGridView10.Columns(c).ValueType
                        If (columnType.Name = "String" Or columnType.Name = "Char") Then
                            Continue For
                        ElseIf (columnType.Name = "Decimal") Then
                            coltype9.Add(DataGridView10.Columns(c).Index)
                        Else
                            colname9.Add(DataGridView10.Columns(c).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim newsheet9 As Object
                newsheet9 = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing9 As Object = System.Reflection.Missing.Value
                With newsheet9
                    .Range("A1", missing9).EntireRow.Font.Bold = True

                    DataGridView10.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView10.SelectAll()
                    Dim copyText9 As String = TryCast(DataGridView10.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(copyText9, TextDataFormat.UnicodeText)

                    .Range("A2:" & ConvertToLetter(DataGridView10.ColumnCount) & DataGridView10.RowCount + 1, missing9).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(newsheet9)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' This line is reached only when all ten tab pages existed. Failures swallowed inside
            ' the tabs do not stop the form from closing.
            Me.Close()
        Catch ex As ArgumentOutOfRangeException
            ' TabPages(n) past the last page: Load removed the pages of empty grids, so the export ends here.
        Catch ex As Exception
            ' Only the exception's message is shown. Sheets already added for earlier tabs stay in
            ' the workbook, along with any names recorded in temp_sheetnames.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub



    ''' <summary>
    ''' Releases a COM wrapper and then forces a garbage collection. Marshal.ReleaseComObject
    ''' decrements the reference count of the runtime-callable wrapper. Setting obj to Nothing
    ''' clears only this ByVal copy, so the caller's variable still refers to the released wrapper.
    ''' Exceptions from the release are swallowed, and the Finally block runs GC.Collect on every
    ''' call.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' If obj is not a COM object, ReleaseComObject throws, and the Catch below absorbs it
            ' without telling the caller.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' This runs after every release attempt, successful or not, so each exported tab
            ' triggers a full collection.
            GC.Collect()
        End Try
    End Sub
End Class
