' Exports the ten result grids on this form into the active Excel workbook, one new worksheet per
' grid, and then closes the form. Btn_Export1 runs the same block ten times, pairing
' TabControl1.TabPages(k) with DataGridView(k+1). Each block inserts a sheet after
' objWorkBook.Sheets(AVSheet), names it from the tab caption through ListOfSheetNames, writes a
' header row from Ds.Tables(0), pastes the grid's cells through the Windows clipboard, and then
' formats the sheet. Every step after the insert works on Excel's ActiveSheet, so the code depends
' on the newly added sheet becoming active and staying active until its block ends. Each name it
' assigns is collected in temp_sheetnames, and failures are swallowed by nested Try blocks instead
' of being reported.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32.TaskScheduler
Imports SolroTix.Utility
Imports Newtonsoft.Json

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; its inputs are form state. That state is the ten
    ''' grids, TabControl1 with at least ten pages, the Ds data set, and the Excel objects objExcel,
    ''' objWorkBook and AVSheet, all of which must be set before the call. Its output is up to ten
    ''' new sheets and the names appended to temp_sheetnames, followed by Close().
    ''' </summary>
    Public Sub Btn_Export1()
        ' The outer Try catches whatever the inner blocks do not, such as a missing tab page or a
        ' failing Worksheets.Add. Such an error ends the whole export silently at that point and
        ' skips Close(), so the form stays open with only the sheets added so far.
        Try
            ' Only DataGridView1 is checked. If it has no rows, the user is told and nothing is
            ' exported. The other nine grids are exported whatever their row counts, even when
            ' they are empty.
            If DataGridView1.RowCount = 0 Then
                ' This message box is the only feedback the method ever gives; every later failure
                ' is caught without a message.
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, _
               MessageBoxIcon.Information)
                Return
            End If

            Dim objSheets As Object
            Dim strTabNAMe As String
            ' Worksheets.Add makes the new sheet the active sheet in Excel. That is what lets
            ' every following line address it as ActiveSheet instead of holding a reference to it.
            objSheets = objExcel.ActiveWorkbook.Worksheets
            ' Each of the ten blocks inserts directly after AVSheet, so later sheets push earlier
            ' ones to the right. After all ten blocks the order is AVSheet, then the sheet for tab
            ' 9, then tab 8, and so on down to tab 0 last.
            objSheets.Add(After:=objWorkBook.Sheets(AVSheet))
            ' The sheet name starts from the caption of the first tab with a Temp_ prefix. For
            ' example, a tab captioned Summary gives Temp_Summary, which is then passed to
            ' ListOfSheetNames.
            strTabNAMe = "Temp_" + TabControl1.TabPages(0).Text
            ' Renaming has its own empty Catch. If ListOfSheetNames or the Name assignment throws,
            ' the sheet keeps the name Excel gave it and is not added to temp_sheetnames, but its
            ' data is still written below.
            Try

                Dim NewWorksheetName As String = ListOfSheetNames(strTabNAMe)
                ' The insert went through objExcel.ActiveWorkbook while the rename goes through
                ' the add-in's Application. Both must refer to the same Excel instance for the
                ' sheet renamed here to be the one just added.
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
                ' temp_sheetnames gets the name only after the rename succeeded, so each entry
                ' matches a sheet that carries that name at this point.
                temp_sheetnames.Add(NewWorksheetName)
            Catch
            End Try
            ' This Try covers the header, copy, paste and formatting for this sheet. An exception
            ' anywhere inside abandons this sheet's remaining steps and moves on to the next tab's
            ' block.
            Try
                ' The column names of Ds.Tables(0) go into row 1, shifted by one because DataTable
                ' columns count from 0 and Excel cells from 1. So column index 0 lands in cell (1,
                ' 1), which is A1.
                For iCont = 0 To Ds.Tables(0).Columns.Count - 1
                    ' Assigning to a late-bound cell sets its default Value property; ToString on
                    ' a DataColumn yields the column name as the header text.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCont + 1) = Ds.Tables(0).Columns(iCont).ToString
                Next iCont
                ' list collects grid column indexes that get right alignment only. list_book
                ' collects Decimal columns, which get right alignment plus the Comma style. Text
                ' columns go into neither list and keep the left alignment set later.
                Dim list As New ArrayList
                Dim list_book As New ArrayList
                ' Classification runs in its own Try. A column whose ValueType is Nothing makes
                ' dataType.Name throw, so the loop stops there. Every later column is then left
                ' out of both lists and keeps left alignment.
                Try
                    Dim intRows, intCols As Integer
                    ' intRows actually holds the last column index, ColumnCount - 1. For a grid of
                    ' 6 columns the loop runs intCols from 0 to 5.
                    intRows = DataGridView1.Columns.Count - 1
                    For intCols = 0 To intRows
                        Dim dataType As Type = DataGridView1.Columns(intCols).ValueType
                        ' Option Compare Text makes these name comparisons case-insensitive.
                        ' Type.Name is the short type name, so a Nullable(Of Decimal) column
                        ' reports Nullable`1 and falls into list: it is right-aligned but does not
                        ' get the Comma style.
                        If dataType.Name = "String" Or dataType.Name = "Char" Then
                            Continue For
                        Else
                            If dataType.Name = "Decimal" Then
                                ' The stored value is the column's Index, which equals intCols
                                ' here because columns are fetched by position.
                                list_book.Add(DataGridView1.Columns(intCols).Index)
                            Else
                                ' Every other non-text type, for example Int32, Double, DateTime
                                ' or Boolean, ends up here.
                                list.Add(DataGridView1.Columns(intCols).Index)
                            End If
                        End If

                    Next
                Catch ex As Exception
                End Try

                ' ActiveSheet is typed Object, so every member call on it is late-bound and
                ' resolved at run time. A misspelt member fails only when its line runs, inside
                ' the surrounding Try.
                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                ' Missing.Value fills the optional second argument of Range, so Range("A1",
                ' misValue) is the single cell A1, and its EntireRow is the header row.
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True

                    ' EnableWithoutHeaderText leaves the grid's column headers out of the copied
                    ' text, because row 1 already holds headers. What gets copied is the selected
                    ' cells as tab-separated lines.
                    Me.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ' SelectAll changes the grid's visible selection as a side effect.
                    ' GetClipboardContent returns only selected cells, so without this step only
                    ' what the user had selected would be exported.
                    Me.DataGridView1.SelectAll()
                    Dim result As String
                    ' GetClipboardContent builds a DataObject without touching the system
                    ' clipboard. The UnicodeText format is taken out of it as a String, and
                    ' TryCast gives Nothing if that format is absent.
                    result = TryCast(Me.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ' SetText puts the text on the Windows clipboard for Excel's Paste to read. It
                    ' throws on Nothing or an empty string, which ends this block through the
                    ' Catch with only the header written.
                    System.Windows.Forms.Clipboard.SetText(result, TextDataFormat.UnicodeText)
                    ' The target selection starts at A2, below the header, and ends at the grid's
                    ' last column on row RowCount + 1. For example, 250 grid rows end on row 251.
                    ' Worksheet.Paste then writes into the current selection.
                    .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & (DataGridView1.RowCount + 1), misValue).Select()
                    .Paste()
                    ' Clearing removes the grid text from the clipboard after the paste. It also
                    ' means anything the user had copied before the export is gone.
                    Windows.Forms.Clipboard.Clear()
                End With
                ' From here on the code no longer uses xlWorkSheet; it reaches the sheet again
                ' through Globals.ThisAddIn.Application.ActiveSheet.
                releaseObject1(xlWorkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' This first AutoFit sizes columns to the pasted data. A second one at the end of
                ' the block runs after the header has been made bold and centred.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                ' The whole used range is set to top and left alignment first. This blanket
                ' alignment must come before the per-column loops below, or it would undo their
                ' right alignment.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                ' Each loop has its own Try, so a failure here does not prevent the Decimal
                ' columns from being formatted.
                Try
                    For i = 0 To list.Count - 1
                        ' The stored 0-based grid index becomes Excel's 1-based column number, so
                        ' grid index 2 becomes column 3, which is C. Select works only on the
                        ' active sheet, which holds because this sheet was just added.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list(i) + 1).select()
                        ' EntireColumn of a selected column is that same column. This second
                        ' Select keeps the selection on one column before alignment is set through
                        ' Selection.
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                ' Decimal columns are handled in a separate Try, so a failure in the previous loop
                ' does not stop them.
                Try
                    For i = 0 To list_book.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list_book(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        ' Each Decimal column is right-aligned and then given Excel's built-in
                        ' Comma style, assigned by its name as a string, which shows thousands
                        ' separators.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try

                ' FreezePanes freezes the rows above the selected row. Selecting row 2 first
                ' therefore keeps the header row visible while scrolling. The freeze applies to
                ' Excel's active window, which shows this sheet because it is the active one.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                ' The header row is formatted after the data alignment. As a result, row 1 ends up
                ' centred both ways instead of top-left, even above the right-aligned numeric
                ' columns.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' This second AutoFit widens the columns for the header text, which is now bold.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Catch ex As Exception


            End Try
            ' The second block repeats the same steps for TabControl1.TabPages(1) and
            ' DataGridView2. Its sheet is inserted after AVSheet, so it lands before the sheet
            ' from the first block.
            objSheets = objExcel.ActiveWorkbook.Worksheets
            objSheets.Add(After:=objWorkBook.Sheets(AVSheet))
            ' TabPages(1) is read outside any inner Try. A tab control with only one page throws
            ' here, and the outer Catch ends the export before this sheet and all later ones.
            strTabNAMe = "Temp_" + TabControl1.TabPages(1).Text
            Try

                Dim NewWorksheetName As String = ListOfSheetNames(strTabNAMe)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
                temp_sheetnames.Add(NewWorksheetName)
            Catch
            End Try
            Try
                ' As in the first block, the header comes from Ds.Tables(0), not from
                ' DataGridView2's own columns. The header row lines up with the pasted data only
                ' when both have the same column order.
                For iCont = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCont + 1) = Ds.Tables(0).Columns(iCont).ToString
                Next iCont
                Dim list As New ArrayList
                Dim list_book As New ArrayList
                Try
                    Dim intRows, intCols As Integer
                    ' The classification reads DataGridView2's column types, so alignment follows
                    ' this grid's columns even though the header text came from Ds.Tables(0).
                    intRows = DataGridView2.Columns.Count - 1
                    For intCols = 0 To intRows
                        Dim dataType As Type = DataGridView2.Columns(intCols).ValueType
                        If dataType.Name = "String" Or dataType.Name = "Char" Then
                            Continue For
                        Else
                            If dataType.Name = "Decimal" Then
                                list_book.Add(DataGridView2.Columns(intCols).Index)
                            Else
                                list.Add(DataGridView2.Columns(intCols).Index)
                            End If
                        End If

                    Next
                Catch ex As Exception
                End Try

                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True

                    ' ClipboardCopyMode is set on DataGridView2 itself and stays at
                    ' EnableWithoutHeaderText after the export.
                    Me.DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView2.SelectAll()
                    Dim result As String
                    result = TryCast(Me.DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(result, TextDataFormat.UnicodeText)
                    ' The paste range is sized from DataGridView2's own ColumnCount and RowCount,
                    ' not from the first grid. For example, 30 rows give a range ending on row 31.
                    .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & (DataGridView2.RowCount + 1), misValue).Select()
                    .Paste()
                    Windows.Forms.Clipboard.Clear()
                End With
                releaseObject1(xlWorkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try
                    For i = 0 To list.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To list_book.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list_book(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Catch ex As Exception


            End Try

            ' The third block handles TabPages(2) and DataGridView3. After it, the order to the
            ' right of AVSheet is the tab 2 sheet, then the tab 1 sheet, then the tab 0 sheet.
            objSheets = objExcel.ActiveWorkbook.Worksheets
            objSheets.Add(After:=objWorkBook.Sheets(AVSheet))
            strTabNAMe = "Temp_" + TabControl1.TabPages(2).Text
            ' When a rename fails, temp_sheetnames ends up holding fewer entries than the number
            ' of sheets added. Its count therefore does not show how many sheets this export
            ' created.
            Try

                Dim NewWorksheetName As String = ListOfSheetNames(strTabNAMe)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
                temp_sheetnames.Add(NewWorksheetName)
            Catch
            End Try
            Try
                For iCont = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCont + 1) = Ds.Tables(0).Columns(iCont).ToString
                Next iCont
                Dim list As New ArrayList
                Dim list_book As New ArrayList
                Try
                    Dim intRows, intCols As Integer
                    intRows = DataGridView3.Columns.Count - 1
                    For intCols = 0 To intRows
                        Dim dataType As Type = DataGridView3.Columns(intCols).ValueType
                        If dataType.Name = "String" Or dataType.Name = "Char" Then
                            Continue For
                        Else
                            If dataType.Name = "Decimal" Then
                                ' A Decimal column at grid index 4 is stored here, so Excel column
                                ' 5, which is E, gets the Comma style below.
                                list_book.Add(DataGridView3.Columns(intCols).Index)
                            Else
                                list.Add(DataGridView3.Columns(intCols).Index)
                            End If
                        End If

                    Next
                Catch ex As Exception
                End Try

                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True

                    Me.DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ' SelectAll on DataGridView3 replaces any selection the user had made on that
                    ' grid before the export.
                    Me.DataGridView3.SelectAll()
                    Dim result As String
                    result = TryCast(Me.DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(result, TextDataFormat.UnicodeText)
                    .Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & (DataGridView3.RowCount + 1), misValue).Select()
                    .Paste()
                    Windows.Forms.Clipboard.Clear()
                End With
                releaseObject1(xlWorkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try
                    For i = 0 To list.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To list_book.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list_book(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Catch ex As Exception


            End Try

            ' The fourth block handles TabPages(3) and DataGridView4. objSheets is fetched again
            ' from objExcel.ActiveWorkbook before each insert, while the anchor sheet comes from
            ' objWorkBook.
            objSheets = objExcel.ActiveWorkbook.Worksheets
            objSheets.Add(After:=objWorkBook.Sheets(AVSheet))
            strTabNAMe = "Temp_" + TabControl1.TabPages(3).Text
            Try

                Dim NewWorksheetName As String = ListOfSheetNames(strTabNAMe)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
                temp_sheetnames.Add(NewWorksheetName)
            Catch
            End Try
            Try
                For iCont = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCont + 1) = Ds.Tables(0).Columns(iCont).ToString
                Next iCont
                Dim list As New ArrayList
                Dim list_book As New ArrayList
                Try
                    Dim intRows, intCols As Integer
                    intRows = DataGridView4.Columns.Count - 1
                    For intCols = 0 To intRows
                        Dim dataType As Type = DataGridView4.Columns(intCols).ValueType
                        If dataType.Name = "String" Or dataType.Name = "Char" Then
                            Continue For
                        Else
                            If dataType.Name = "Decimal" Then
                                list_book.Add(DataGridView4.Columns(intCols).Index)
                            Else
                                list.Add(DataGridView4.Columns(intCols).Index)
                            End If
                        End If

                    Next
                Catch ex As Exception
                End Try

                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True

                    Me.DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView4.SelectAll()
                    Dim result As String
                    result = TryCast(Me.DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(result, TextDataFormat.UnicodeText)
                    .Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & (DataGridView4.RowCount + 1), misValue).Select()
                    .Paste()
                    Windows.Forms.Clipboard.Clear()
                End With
                releaseObject1(xlWorkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                ' An empty list skips the loop body because For i = 0 To -1 never runs, but the
                ' deselect line still executes, so A1 ends up selected either way.
                Try
                    For i = 0 To list.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To list_book.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list_book(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Catch ex As Exception


            End Try

            ' The fifth block handles TabPages(4) and DataGridView5.
            objSheets = objExcel.ActiveWorkbook.Worksheets
            objSheets.Add(After:=objWorkBook.Sheets(AVSheet))
            strTabNAMe = "Temp_" + TabControl1.TabPages(4).Text
            Try

                Dim NewWorksheetName As String = ListOfSheetNames(strTabNAMe)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
                temp_sheetnames.Add(NewWorksheetName)
            Catch
            End Try
            Try
                For iCont = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCont + 1) = Ds.Tables(0).Columns(iCont).ToString
                Next iCont
                Dim list As New ArrayList
                Dim list_book As New ArrayList
                Try
                    Dim intRows, intCols As Integer
                    ' A grid with no columns gives intRows = -1, so the loop body never runs and
                    ' both lists stay empty.
                    intRows = DataGridView5.Columns.Count - 1
                    For intCols = 0 To intRows
                        Dim dataType As Type = DataGridView5.Columns(intCols).ValueType
                        If dataType.Name = "String" Or dataType.Name = "Char" Then
                            Continue For
                        Else
                            If dataType.Name = "Decimal" Then
                                list_book.Add(DataGridView5.Columns(intCols).Index)
                            Else
                                list.Add(DataGridView5.Columns(intCols).Index)
                            End If
                        End If

                    Next
                Catch ex As Exception
                End Try

                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True

                    Me.DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView5.SelectAll()
                    Dim result As String
                    result = TryCast(Me.DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(result, TextDataFormat.UnicodeText)
                    ' RowCount + 1 allows for the header in row 1. Grid row 0 goes to sheet row 2,
                    ' so the last grid row, RowCount - 1, goes to row RowCount + 1.
                    .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & (DataGridView5.RowCount + 1), misValue).Select()
                    .Paste()
                    Windows.Forms.Clipboard.Clear()
                End With
                releaseObject1(xlWorkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try
                    For i = 0 To list.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To list_book.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list_book(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Catch ex As Exception


            End Try

            ' The sixth block handles TabPages(5) and DataGridView6.
            objSheets = objExcel.ActiveWorkbook.Worksheets
            objSheets.Add(After:=objWorkBook.Sheets(AVSheet))
            strTabNAMe = "Temp_" + TabControl1.TabPages(5).Text
            Try

                ' ListOfSheetNames receives the Temp_ name for this tab, and whatever it returns
                ' is assigned directly to the sheet's Name.
                Dim NewWorksheetName As String = ListOfSheetNames(strTabNAMe)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
                temp_sheetnames.Add(NewWorksheetName)
            Catch
            End Try
            Try
                For iCont = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCont + 1) = Ds.Tables(0).Columns(iCont).ToString
                Next iCont
                ' Both lists are created fresh for each grid, so the column types of one grid
                ' never affect another sheet's formatting.
                Dim list As New ArrayList
                Dim list_book As New ArrayList
                Try
                    Dim intRows, intCols As Integer
                    intRows = DataGridView6.Columns.Count - 1
                    For intCols = 0 To intRows
                        Dim dataType As Type = DataGridView6.Columns(intCols).ValueType
                        If dataType.Name = "String" Or dataType.Name = "Char" Then
                            ' Char columns are skipped along with String columns, so
                            ' single-character columns stay left-aligned.
                            Continue For
                        Else
                            If dataType.Name = "Decimal" Then
                                list_book.Add(DataGridView6.Columns(intCols).Index)
                            Else
                                list.Add(DataGridView6.Columns(intCols).Index)
                            End If
                        End If

                    Next
                Catch ex As Exception
                End Try

                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True

                    Me.DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView6.SelectAll()
                    Dim result As String
                    result = TryCast(Me.DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(result, TextDataFormat.UnicodeText)
                    .Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & (DataGridView6.RowCount + 1), misValue).Select()
                    .Paste()
                    Windows.Forms.Clipboard.Clear()
                End With
                releaseObject1(xlWorkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try
                    For i = 0 To list.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To list_book.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list_book(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Catch ex As Exception


            End Try

            ' The seventh block handles TabPages(6) and DataGridView7.
            objSheets = objExcel.ActiveWorkbook.Worksheets
            objSheets.Add(After:=objWorkBook.Sheets(AVSheet))
            strTabNAMe = "Temp_" + TabControl1.TabPages(6).Text
            Try

                Dim NewWorksheetName As String = ListOfSheetNames(strTabNAMe)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
                temp_sheetnames.Add(NewWorksheetName)
            Catch
            End Try
            Try
                For iCont = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCont + 1) = Ds.Tables(0).Columns(iCont).ToString
                Next iCont
                Dim list As New ArrayList
                Dim list_book As New ArrayList
                Try
                    Dim intRows, intCols As Integer
                    intRows = DataGridView7.Columns.Count - 1
                    For intCols = 0 To intRows
                        Dim dataType As Type = DataGridView7.Columns(intCols).ValueType
                        If dataType.Name = "String" Or dataType.Name = "Char" Then
                            Continue For
                        Else
                            If dataType.Name = "Decimal" Then
                                list_book.Add(DataGridView7.Columns(intCols).Index)
                            Else
                                list.Add(DataGridView7.Columns(intCols).Index)
                            End If
                        End If

                    Next
                Catch ex As Exception
                End Try

                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True

                    Me.DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView7.SelectAll()
                    Dim result As String
                    result = TryCast(Me.DataGridView7.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(result, TextDataFormat.UnicodeText)
                    .Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & (DataGridView7.RowCount + 1), misValue).Select()
                    .Paste()
                    Windows.Forms.Clipboard.Clear()
                End With
                releaseObject1(xlWorkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                ' Right alignment is set on whole columns, so it also covers that column's header
                ' cell until row 1 is re-centred a few lines later.
                Try
                    For i = 0 To list.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To list_book.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list_book(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Catch ex As Exception


            End Try

            ' The eighth block handles TabPages(7) and DataGridView8.
            objSheets = objExcel.ActiveWorkbook.Worksheets
            objSheets.Add(After:=objWorkBook.Sheets(AVSheet))
            strTabNAMe = "Temp_" + TabControl1.TabPages(7).Text
            Try

                Dim NewWorksheetName As String = ListOfSheetNames(strTabNAMe)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
                temp_sheetnames.Add(NewWorksheetName)
            Catch
            End Try
            Try
                For iCont = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCont + 1) = Ds.Tables(0).Columns(iCont).ToString
                Next iCont
                Dim list As New ArrayList
                Dim list_book As New ArrayList
                Try
                    Dim intRows, intCols As Integer
                    intRows = DataGridView8.Columns.Count - 1
                    For intCols = 0 To intRows
                        Dim dataType As Type = DataGridView8.Columns(intCols).ValueType
                        If dataType.Name = "String" Or dataType.Name = "Char" Then
                            Continue For
                        Else
                            If dataType.Name = "Decimal" Then
                                list_book.Add(DataGridView8.Columns(intCols).Index)
                            Else
                                list.Add(DataGridView8.Columns(intCols).Index)
                            End If
                        End If

                    Next
                Catch ex As Exception
                End Try

                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True

                    Me.DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView8.SelectAll()
                    Dim result As String
                    result = TryCast(Me.DataGridView8.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(result, TextDataFormat.UnicodeText)
                    .Range("A2:" & ConvertToLetter(DataGridView8.ColumnCount) & (DataGridView8.RowCount + 1), misValue).Select()
                    .Paste()
                    Windows.Forms.Clipboard.Clear()
                End With
                ' After the release, the remaining formatting for this sheet again goes through
                ' the add-in's Application.ActiveSheet.
                releaseObject1(xlWorkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try
                    For i = 0 To list.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To list_book.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list_book(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Catch ex As Exception


            End Try

            ' The ninth block handles TabPages(8) and DataGridView9.
            objSheets = objExcel.ActiveWorkbook.Worksheets
            objSheets.Add(After:=objWorkBook.Sheets(AVSheet))
            strTabNAMe = "Temp_" + TabControl1.TabPages(8).Text
            Try

                Dim NewWorksheetName As String = ListOfSheetNames(strTabNAMe)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
                temp_sheetnames.Add(NewWorksheetName)
            Catch
            End Try
            Try
                For iCont = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCont + 1) = Ds.Tables(0).Columns(iCont).ToString
                Next iCont
                Dim list As New ArrayList
                Dim list_book As New ArrayList
                Try
                    Dim intRows, intCols As Integer
                    intRows = DataGridView9.Columns.Count - 1
                    For intCols = 0 To intRows
                        Dim dataType As Type = DataGridView9.Columns(intCols).ValueType
                        If dataType.Name = "String" Or dataType.Name = "Char" Then
                            Continue For
                        Else
                            If dataType.Name = "Decimal" Then
                                list_book.Add(DataGridView9.Columns(intCols).Index)
                            Else
                                list.Add(DataGridView9.Columns(intCols).Index)
                            End If
                        End If

                    Next
                Catch ex As Exception
                End Try

                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True

                    Me.DataGridView9.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView9.SelectAll()
                    Dim result As String
                    result = TryCast(Me.DataGridView9.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(result, TextDataFormat.UnicodeText)
                    ' If DataGridView9 has more rows than the other grids, only this sheet's range
                    ' grows; each block sizes its paste from its own grid.
                    .Range("A2:" & ConvertToLetter(DataGridView9.ColumnCount) & (DataGridView9.RowCount + 1), misValue).Select()
                    .Paste()
                    Windows.Forms.Clipboard.Clear()
                End With
                releaseObject1(xlWorkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try
                    For i = 0 To list.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To list_book.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list_book(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Catch ex As Exception


            End Try

            ' The last block handles TabPages(9) and DataGridView10. Its sheet is inserted last,
            ' so it sits directly after AVSheet.
            objSheets = objExcel.ActiveWorkbook.Worksheets
            objSheets.Add(After:=objWorkBook.Sheets(AVSheet))
            strTabNAMe = "Temp_" + TabControl1.TabPages(9).Text
            Try

                Dim NewWorksheetName As String = ListOfSheetNames(strTabNAMe)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
                temp_sheetnames.Add(NewWorksheetName)
            Catch
            End Try
            Try
                For iCont = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCont + 1) = Ds.Tables(0).Columns(iCont).ToString
                Next iCont
                Dim list As New ArrayList
                Dim list_book As New ArrayList
                Try
                    Dim intRows, intCols As Integer
                    intRows = DataGridView10.Columns.Count - 1
                    For intCols = 0 To intRows
                        Dim dataType As Type = DataGridView10.Columns(intCols).ValueType
                        If dataType.Name = "String" Or dataType.Name = "Char" Then
                            Continue For
                        Else
                            If dataType.Name = "Decimal" Then
                                list_book.Add(DataGridView10.Columns(intCols).Index)
                            Else
                                list.Add(DataGridView10.Columns(intCols).Index)
                            End If
                        End If

                    Next
                Catch ex As Exception
                End Try

                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlWorkSheet
                    .Range("A1", misValue).EntireRow.Font.Bold = True

                    Me.DataGridView10.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView10.SelectAll()
                    Dim result As String
                    result = TryCast(Me.DataGridView10.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    System.Windows.Forms.Clipboard.SetText(result, TextDataFormat.UnicodeText)
                    .Range("A2:" & ConvertToLetter(DataGridView10.ColumnCount) & (DataGridView10.RowCount + 1), misValue).Select()
                    .Paste()
                    Windows.Forms.Clipboard.Clear()
                End With
                releaseObject1(xlWorkSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Try
                    For i = 0 To list.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To list_book.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(list_book(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select() 'Deselect first
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Catch ex As Exception


            End Try

            ' Close() runs only when no exception reached the outer Catch. Failures inside
            ' individual sheet blocks do not prevent it, so the form closes even if some sheets
            ' were left with only a header row.
            Close()
        Catch ex As Exception

        End Try
    End Sub


End Class
