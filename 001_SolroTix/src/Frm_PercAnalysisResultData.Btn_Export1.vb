' Exports eleven result grids into new Excel worksheets, one sheet per tab, through the add-in's
' Excel application. For each grid it adds a sheet after AVSheet, names it from the tab caption
' with a Temp_ prefix through ListOfSheetNames, and records that name in temp_sheetnames. It then
' writes a header row from cDs.Tables(0), copies the grid's cells as tab-separated text over the
' Windows clipboard and pastes them from row 2. All later formatting reaches the sheet through
' Application.ActiveSheet, which works only because adding a sheet activates it. Option Compare
' Text makes the type-name tests on the first grid ignore case.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export in one pass and closes the form at the end. objExcel, objWorkBook,
    ''' AVSheet, cDs and temp_sheetnames must refer to live objects before the call. Because it uses
    ''' the Windows clipboard, it has to run on the form's STA UI thread. Any exception that escapes
    ''' the inner catches, such as a missing tab page or a failed Worksheets.Add, is shown in a
    ''' message box and leaves the form open, since Me.Close is then skipped.
    ''' </summary>
    Public Sub Btn_Export1()
        Try
            ' Only the first grid's row count decides whether anything is exported. When it is
            ' empty, no sheet is added for any tab and the form just closes. When it has rows, all
            ' eleven sheets are created even if the other grids are empty.
            If (DataGridView1.RowCount <> 0) Then

                ' Worksheets.Add with After inserts the new sheet directly after AVSheet and makes
                ' it the active sheet, which is what lets every later step reach it through
                ' ActiveSheet. Every block inserts after the same AVSheet, so each new sheet
                ' pushes the earlier ones right. After all eleven blocks the order following
                ' AVSheet is the tab 10 sheet, then tab 9, down to the tab 0 sheet last.
                Dim oSheet = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))

                Dim CloneToExcel As String = Nothing
                ' Pages 0 to 10 are read by index, so the tab control needs at least eleven pages.
                ' A missing page throws here, outside the inner Try, and ends the whole export.
                ' Excel refuses ':' in a sheet name, so a band tab's colon is dropped here.
                CloneToExcel = "Temp_" & TabControl1.TabPages(0).Text.Replace(":", "")
                Try
                    ' ListOfSheetNames turns the prefixed caption into the name actually used. Any
                    ' exception from it or from the rename lands in the empty catch, so the sheet
                    ' keeps Excel's default name and is left out of temp_sheetnames. Excel refuses
                    ' a name already in the workbook (compared without case) or one longer than 31
                    ' characters, and such a refusal takes the same path.
                    Dim NewSheetName1 As String = ListOfSheetNames(CloneToExcel)
                    ' The sheet is added through objExcel's active workbook but renamed through
                    ' Globals.ThisAddIn.Application.ActiveSheet, so both have to refer to the same
                    ' Excel instance for the rename to reach the sheet just added.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName1
                    ' temp_sheetnames is extended only after the rename has succeeded, so it holds
                    ' exactly the names these sheets now carry, one entry per successful block.
                    temp_sheetnames.Add(NewSheetName1)
                Catch
                End Try
                ' The header, paste and formatting for the first sheet all sit in this one Try. An
                ' error in any step skips the rest of this sheet's work but does not stop the
                ' remaining sheets from being built.
                Try
                    Dim tg_count_coloumn As Integer
                    ' Row 1 gets the column names of cDs.Tables(0), with column index i written to
                    ' Excel column i + 1 because worksheet cells are 1-based (index 0 goes to A1).
                    ' The pasted rows come from the grid instead, so headers and data line up only
                    ' while the grid shows the same columns as that table, in the same order.
                    For tg_count_coloumn = 0 To (cDs.Tables(0).Columns.Count - 1)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn + 1) = cDs.Tables(0).Columns(tg_count_coloumn).ToString
                    Next
                    ' Two lists of grid column indexes drive the alignment passes further down.
                    ' newcolumncountarray holds columns whose value type is neither text nor
                    ' Decimal, and decimalarray holds the Decimal ones.
                    Dim newcolumncountarray As ArrayList
                    newcolumncountarray = New ArrayList
                    Dim decimalarray As ArrayList
                    decimalarray = New ArrayList
                    Try
                        ' Only the first sheet classifies its grid's columns. The ten later blocks
                        ' have no such pass, so all their columns keep the left alignment set on
                        ' the used range. A column whose ValueType is Nothing throws here, and the
                        ' empty catch ends the loop at that column, so that column and every later
                        ' one stay left-aligned.
                        For i As Integer = 0 To DataGridView1.Columns.Count - 1
                            Dim cclmType As Type = DataGridView1.Columns(i).ValueType
                            ' Under Option Compare Text these name tests ignore case. For example,
                            ' with three columns of types String, Int32 and Decimal, index 0 is
                            ' skipped, index 1 goes to newcolumncountarray and index 2 to
                            ' decimalarray. Excel columns B and C then end up right-aligned, and C
                            ' also gets the Comma style. Types such as DateTime, Double or Boolean
                            ' fall into the Else branch and are right-aligned too.
                            If cclmType.Name = "String" Or cclmType.Name = "Char" Then
                                Continue For
                            ElseIf cclmType.Name = "Decimal" Then
                                decimalarray.Add(DataGridView1.Columns(i).Index)
                            Else
                                newcolumncountarray.Add(DataGridView1.Columns(i).Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    ' ActiveSheet comes back as Object, so this call and every call on it below
                    ' are late-bound and resolved at run time. That is why members written in
                    ' lower case, such as cells or autofit, still work. It is also why a wrong
                    ' member name shows up only as a run-time exception swallowed by the catch.
                    Dim oWSheet = Globals.ThisAddIn.Application.ActiveSheet
                    ' Missing.Value is passed for Range's omitted second argument, so Range("A1",
                    ' Missing) addresses the single cell A1, whose entire row is then bolded.
                    Dim oMissing1 As Object = System.Reflection.Missing.Value
                    With oWSheet
                        .Range("A1", oMissing1).EntireRow.Font.Bold = True
                    End With
                    ' Copying without header text keeps the grid's column headers out of the
                    ' clipboard, which is why the paste starts at row 2 below the header row
                    ' written from cDs. The grid keeps this ClipboardCopyMode and the SelectAll
                    ' selection after the export.
                    DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView1.SelectAll()
                    ' GetClipboardContent builds a data object from the selected cells. Its
                    ' Unicode text form has one line per row with cells separated by tabs, which
                    ' Excel splits into columns on paste. Clipboard.SetText replaces whatever the
                    ' user had on the system clipboard. If the grid yields no text, this step
                    ' throws and the catch skips the paste and all formatting for this sheet,
                    ' leaving only its header row.
                    Dim clipText As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet
                        ' The target range runs from A2 to the column that ConvertToLetter gives
                        ' for the grid's column count, down to RowCount + 1. Worksheet.Paste
                        ' without a destination drops the clipboard text into this selection.
                        .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, oMissing1).Select
                        .Paste()
                    End With
                    ' Clearing the clipboard right after the paste means the next grid's SetText
                    ' starts from an empty clipboard. The user's earlier clipboard contents are
                    ' not restored.
                    Clipboard.Clear()
                    ' The sheet's interop reference is released here, yet every later step fetches
                    ' Application.ActiveSheet again rather than using oWSheet. That reaches the
                    ' right sheet only while nothing in between activates a different one.
                    releaseObject1(oWSheet)
                    ' ColorIndex picks a colour from the workbook's palette. The same index is
                    ' used on all eleven sheets, so they share one tab colour.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    ' The whole used range is left-aligned first and the header row is centered
                    ' afterwards; reversing the two would lose the header centering. Column A is
                    ' left-aligned over its full height, including cells beyond the used range.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Selecting row 2 before setting FreezePanes freezes everything above it, so
                    ' the header row stays visible while scrolling. The freeze is set on the
                    ' active window, which must be showing this sheet. A1 is selected again
                    ' afterwards so the selection no longer covers row 2.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    ' Columns are fitted once after the paste and again after the header row is
                    ' bolded, so the final widths take the bold header text into account.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                    Try
                        ' Each column is selected whole, so the right alignment covers its header
                        ' cell too and overrides the centering set on row 1. This pass also runs
                        ' after column A was left-aligned, so a non-text first column ends up
                        ' right-aligned. Grid index i maps to sheet column i + 1; for example,
                        ' index 3 maps to column D.
                        For i As Integer = 0 To newcolumncountarray.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.columns(newcolumncountarray.Item(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Catch ex As Exception
                    End Try

                    Try
                        ' Decimal columns get the same whole-column right alignment, then Excel's
                        ' built-in Comma style, which shows the numbers with thousands separators.
                        ' An error stops this loop at that column, so the remaining Decimal
                        ' columns stay left-aligned, while the formatting already applied to the
                        ' sheet stays in place.
                        For i As Integer = 0 To decimalarray.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.columns(decimalarray.Item(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Next
                        ' Reselecting A1 leaves the sheet with a single-cell selection instead of
                        ' the last formatted column.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try

                ' The second sheet pairs TabPages(1) with DataGridView2, and every later block
                ' keeps that offset, tab n with grid n + 1, up to TabPages(10) with
                ' DataGridView11. A failure while filling a sheet leaves that sheet half-built but
                ' does not stop later ones. A failure in Worksheets.Add or in reading the tab
                ' page, which sit outside the inner Try blocks, ends the whole export.
                Dim oSheet2 = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim CloneToExcel1 As String = Nothing
                CloneToExcel1 = "Temp_" & TabControl1.TabPages(1).Text.Replace(":", "")
                Try
                    Dim NewSheetName2 As String = ListOfSheetNames(CloneToExcel1)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName2
                    temp_sheetnames.Add(NewSheetName2)
                Catch
                End Try

                Try
                    Dim tg_count_coloumn12 As Integer
                    For tg_count_coloumn12 = 0 To (cDs.Tables(0).Columns.Count - 1)
                        ' Every sheet takes its header row from cDs.Tables(0), not from the grid
                        ' being exported, so the header row is identical on all eleven sheets.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn12 + 1) = cDs.Tables(0).Columns(tg_count_coloumn12).ToString
                    Next
                    ' oWSheet2 and oMissing12 are declared inside this Try. Later blocks that
                    ' reuse these names get fresh variables and share no state with this one.
                    Dim oWSheet2 = Globals.ThisAddIn.Application.ActiveSheet
                    Dim oMissing12 As Object = System.Reflection.Missing.Value
                    With oWSheet2
                        .Range("A1", oMissing12).EntireRow.Font.Bold = True
                    End With
                    DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView2.SelectAll()
                    ' Each block copies its own grid but through the same system clipboard, so
                    ' this SetText overwrites whatever the previous block left, and the clear
                    ' after the paste empties it again.
                    Dim clipText As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet2
                        ' The end row here is RowCount + 1, as on the first sheet: 10 grid rows
                        ' select rows 2 to 11. The remaining sheets use the same form.
                        .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, oMissing12).Select
                        .Paste()
                    End With
                    Clipboard.Clear()
                    releaseObject1(oWSheet2)
                    ' Unlike the first sheet, this sheet and the nine after it get no per-type
                    ' alignment pass, so numeric columns stay left-aligned like the text.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Catch ex As Exception
                End Try

                ' Like every block, this one inserts directly after AVSheet, so the third sheet
                ' lands between AVSheet and the second sheet, which in turn precedes the first.
                Dim oSheet3 = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim CloneToExcel2 As String = Nothing
                CloneToExcel2 = "Temp_" & TabControl1.TabPages(2).Text.Replace(":", "")
                Try
                    Dim NewSheetName3 As String = ListOfSheetNames(CloneToExcel2)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName3
                    temp_sheetnames.Add(NewSheetName3)
                Catch
                End Try

                Try
                    Dim tg_count_coloumn12 As Integer
                    For tg_count_coloumn12 = 0 To (cDs.Tables(0).Columns.Count - 1)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn12 + 1) = cDs.Tables(0).Columns(tg_count_coloumn12).ToString
                    Next
                    Dim oWSheet2 = Globals.ThisAddIn.Application.ActiveSheet
                    Dim oMissing12 As Object = System.Reflection.Missing.Value
                    With oWSheet2
                        .Range("A1", oMissing12).EntireRow.Font.Bold = True
                    End With
                    DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView3.SelectAll()
                    Dim clipText As String = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet2
                        .Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, oMissing12).Select
                        .Paste()
                    End With
                    Clipboard.Clear()
                    releaseObject1(oWSheet2)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Catch ex As Exception
                End Try

                Dim oSheet4 = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim CloneToExcel3 As String = Nothing
                CloneToExcel3 = "Temp_" & TabControl1.TabPages(3).Text.Replace(":", "")
                Try
                    Dim NewSheetName4 As String = ListOfSheetNames(CloneToExcel3)
                    ' As for every sheet, this name only sticks if the rename succeeds. On failure
                    ' the sheet stays under its default name and is missing from temp_sheetnames,
                    ' and the export carries on regardless.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName4
                    temp_sheetnames.Add(NewSheetName4)
                Catch
                End Try
                Try
                    Dim tg_count_coloumn12 As Integer
                    For tg_count_coloumn12 = 0 To (cDs.Tables(0).Columns.Count - 1)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn12 + 1) = cDs.Tables(0).Columns(tg_count_coloumn12).ToString
                    Next
                    Dim oWSheet2 = Globals.ThisAddIn.Application.ActiveSheet
                    Dim oMissing12 As Object = System.Reflection.Missing.Value
                    With oWSheet2
                        .Range("A1", oMissing12).EntireRow.Font.Bold = True
                    End With
                    DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView4.SelectAll()
                    Dim clipText As String = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet2
                        .Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, oMissing12).Select
                        .Paste()
                    End With
                    Clipboard.Clear()
                    ' Each release also forces a full garbage collection inside releaseObject1, so
                    ' a complete export runs eleven collections, one after each paste.
                    releaseObject1(oWSheet2)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Catch ex As Exception
                End Try

                Dim oSheet5 = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim CloneToExcel4 As String = Nothing
                CloneToExcel4 = "Temp_" & TabControl1.TabPages(4).Text.Replace(":", "")
                Try
                    Dim NewSheetName5 As String = ListOfSheetNames(CloneToExcel4)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName5
                    temp_sheetnames.Add(NewSheetName5)
                Catch
                End Try
                Try
                    Dim tg_count_coloumn12 As Integer
                    For tg_count_coloumn12 = 0 To (cDs.Tables(0).Columns.Count - 1)
                        ' Header cells are written with one interop call per cell, so a table with
                        ' twenty columns costs twenty calls on each of the eleven sheets.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn12 + 1) = cDs.Tables(0).Columns(tg_count_coloumn12).ToString
                    Next
                    Dim oWSheet2 = Globals.ThisAddIn.Application.ActiveSheet
                    Dim oMissing12 As Object = System.Reflection.Missing.Value
                    With oWSheet2
                        .Range("A1", oMissing12).EntireRow.Font.Bold = True
                    End With
                    DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView5.SelectAll()
                    Dim clipText As String = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet2
                        .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, oMissing12).Select
                        .Paste()
                    End With
                    Clipboard.Clear()
                    releaseObject1(oWSheet2)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Catch ex As Exception
                End Try

                ' After this sixth block, the sixth sheet sits right after AVSheet, followed by
                ' the five earlier export sheets in reverse order of creation.
                Dim oSheet6 = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim CloneToExcel5 As String = Nothing
                CloneToExcel5 = "Temp_" & TabControl1.TabPages(5).Text.Replace(":", "")
                Try
                    Dim NewSheetName6 As String = ListOfSheetNames(CloneToExcel5)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName6
                    temp_sheetnames.Add(NewSheetName6)
                Catch
                End Try
                Try
                    Dim tg_count_coloumn12 As Integer
                    For tg_count_coloumn12 = 0 To (cDs.Tables(0).Columns.Count - 1)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn12 + 1) = cDs.Tables(0).Columns(tg_count_coloumn12).ToString
                    Next
                    Dim oWSheet2 = Globals.ThisAddIn.Application.ActiveSheet
                    Dim oMissing12 As Object = System.Reflection.Missing.Value
                    With oWSheet2
                        .Range("A1", oMissing12).EntireRow.Font.Bold = True
                    End With
                    DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView6.SelectAll()
                    ' TryCast yields Nothing when the Unicode text format is absent or is not a
                    ' string. SetText then throws, ending this block before the paste, with only
                    ' the header row written.
                    Dim clipText As String = TryCast(DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet2
                        .Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & DataGridView6.RowCount + 1, oMissing12).Select
                        .Paste()
                    End With
                    Clipboard.Clear()
                    releaseObject1(oWSheet2)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Catch ex As Exception
                End Try

                Dim oSheet7 = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim CloneToExcel6 As String = Nothing
                CloneToExcel6 = "Temp_" & TabControl1.TabPages(6).Text.Replace(":", "")
                Try
                    Dim NewSheetName7 As String = ListOfSheetNames(CloneToExcel6)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName7
                    temp_sheetnames.Add(NewSheetName7)
                Catch
                End Try
                Try
                    Dim tg_count_coloumn12 As Integer
                    For tg_count_coloumn12 = 0 To (cDs.Tables(0).Columns.Count - 1)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn12 + 1) = cDs.Tables(0).Columns(tg_count_coloumn12).ToString
                    Next
                    Dim oWSheet2 = Globals.ThisAddIn.Application.ActiveSheet
                    Dim oMissing12 As Object = System.Reflection.Missing.Value
                    With oWSheet2
                        .Range("A1", oMissing12).EntireRow.Font.Bold = True
                    End With
                    DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView7.SelectAll()
                    Dim clipText As String = TryCast(DataGridView7.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet2
                        .Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & DataGridView7.RowCount + 1, oMissing12).Select
                        .Paste()
                    End With
                    Clipboard.Clear()
                    releaseObject1(oWSheet2)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Catch ex As Exception
                End Try

                Dim oSheet8 = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim CloneToExcel7 As String = Nothing
                CloneToExcel7 = "Temp_" & TabControl1.TabPages(7).Text.Replace(":", "")
                Try
                    Dim NewSheetName8 As String = ListOfSheetNames(CloneToExcel7)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName8
                    temp_sheetnames.Add(NewSheetName8)
                Catch
                End Try
                Try
                    Dim tg_count_coloumn12 As Integer
                    For tg_count_coloumn12 = 0 To (cDs.Tables(0).Columns.Count - 1)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn12 + 1) = cDs.Tables(0).Columns(tg_count_coloumn12).ToString
                    Next
                    Dim oWSheet2 = Globals.ThisAddIn.Application.ActiveSheet
                    Dim oMissing12 As Object = System.Reflection.Missing.Value
                    With oWSheet2
                        .Range("A1", oMissing12).EntireRow.Font.Bold = True
                    End With
                    DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView8.SelectAll()
                    Dim clipText As String = TryCast(DataGridView8.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet2
                        .Range("A2:" & ConvertToLetter(DataGridView8.ColumnCount) & DataGridView8.RowCount + 1, oMissing12).Select
                        .Paste()
                    End With
                    Clipboard.Clear()
                    releaseObject1(oWSheet2)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Catch ex As Exception
                End Try

                ' TabPages(8) names this sheet and DataGridView9 fills it. As in every block, an
                ' empty DataGridView9 still gets a sheet, because only the first grid is checked
                ' before exporting.
                Dim oSheet9 = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim CloneToExcel8 As String = Nothing
                CloneToExcel8 = "Temp_" & TabControl1.TabPages(8).Text.Replace(":", "")
                Try
                    Dim NewSheetName9 As String = ListOfSheetNames(CloneToExcel8)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName9
                    temp_sheetnames.Add(NewSheetName9)
                Catch
                End Try
                Try
                    Dim tg_count_coloumn12 As Integer
                    For tg_count_coloumn12 = 0 To (cDs.Tables(0).Columns.Count - 1)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn12 + 1) = cDs.Tables(0).Columns(tg_count_coloumn12).ToString
                    Next
                    Dim oWSheet2 = Globals.ThisAddIn.Application.ActiveSheet
                    Dim oMissing12 As Object = System.Reflection.Missing.Value
                    With oWSheet2
                        .Range("A1", oMissing12).EntireRow.Font.Bold = True
                    End With
                    DataGridView9.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView9.SelectAll()
                    Dim clipText As String = TryCast(DataGridView9.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet2
                        .Range("A2:" & ConvertToLetter(DataGridView9.ColumnCount) & DataGridView9.RowCount + 1, oMissing12).Select
                        .Paste()
                    End With
                    Clipboard.Clear()
                    releaseObject1(oWSheet2)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Catch ex As Exception
                End Try

                Dim oSheet10 = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim CloneToExcel9 As String = Nothing
                ' TabPages(9) pairs with DataGridView10, and its caption has its colons removed
                ' before use, like the captions before it.
                CloneToExcel9 = "Temp_" & TabControl1.TabPages(9).Text.Replace(":", "")
                Try
                    Dim NewSheetName10 As String = ListOfSheetNames(CloneToExcel9)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName10
                    temp_sheetnames.Add(NewSheetName10)
                Catch
                End Try
                Try
                    Dim tg_count_coloumn12 As Integer
                    For tg_count_coloumn12 = 0 To (cDs.Tables(0).Columns.Count - 1)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn12 + 1) = cDs.Tables(0).Columns(tg_count_coloumn12).ToString
                    Next
                    Dim oWSheet2 = Globals.ThisAddIn.Application.ActiveSheet
                    Dim oMissing12 As Object = System.Reflection.Missing.Value
                    With oWSheet2
                        .Range("A1", oMissing12).EntireRow.Font.Bold = True
                    End With
                    DataGridView10.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView10.SelectAll()
                    Dim clipText As String = TryCast(DataGridView10.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet2
                        .Range("A2:" & ConvertToLetter(DataGridView10.ColumnCount) & DataGridView10.RowCount + 1, oMissing12).Select
                        .Paste()
                    End With
                    Clipboard.Clear()
                    releaseObject1(oWSheet2)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Catch ex As Exception
                End Try

                ' The eleventh sheet ends up immediately after AVSheet, ahead of all ten earlier
                ' export sheets.
                Dim oSheet11 = objExcel.ActiveWorkbook.Worksheets.Add(after:=objWorkBook.Sheets(AVSheet))
                Dim CloneToExcel10 As String = Nothing
                ' This tab's text is used as it stands, without removing colons. A colon in it
                ' makes Excel reject the rename, and the catch leaves the sheet under its default
                ' name and out of temp_sheetnames.
                CloneToExcel10 = "Temp_" & TabControl1.TabPages(10).Text
                Try
                    Dim NewSheetName11 As String = ListOfSheetNames(CloneToExcel10)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName11
                    temp_sheetnames.Add(NewSheetName11)
                Catch
                End Try
                Try
                    ' This last block uses its own variable names ending in 11 but follows the
                    ' same steps as the blocks from the second sheet on.
                    Dim tg_count_coloumn11 As Integer
                    For tg_count_coloumn11 = 0 To (cDs.Tables(0).Columns.Count - 1)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, tg_count_coloumn11 + 1) = cDs.Tables(0).Columns(tg_count_coloumn11).ToString
                    Next
                    Dim oWSheet11 = Globals.ThisAddIn.Application.ActiveSheet
                    Dim oMissing11 As Object = System.Reflection.Missing.Value
                    With oWSheet11
                        .Range("A1", oMissing11).EntireRow.Font.Bold = True
                    End With
                    DataGridView11.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView11.SelectAll()
                    Dim clipText As String = TryCast(DataGridView11.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(clipText, TextDataFormat.UnicodeText)

                    With oWSheet11
                        .Range("A2:" & ConvertToLetter(DataGridView11.ColumnCount) & DataGridView11.RowCount + 1, oMissing11).Select
                        .Paste()
                    End With
                    Clipboard.Clear()
                    ' The last release also triggers a garbage collection, after which only the
                    ' outer steps remain: closing the form or reporting an error.
                    releaseObject1(oWSheet11)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    'Text Alignment of Data bound
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Catch ex As Exception
                End Try
            End If
            ' The form closes once every block has run, even if individual sheets failed inside
            ' their own catches, since those failures never reach this level.
            Me.Close()
        Catch ex As Exception
            ' Only errors outside the per-sheet catches reach this message box, such as a tab page
            ' index past the last page or a failed Worksheets.Add. Sheets added before such a
            ' failure remain in the workbook.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Releases the runtime callable wrapper for a worksheet reference and then forces a garbage
    ''' collection. Setting obj to Nothing clears only this method's ByVal copy, not the caller's
    ''' variable. A failed release, such as for an object that is not a COM object, is swallowed.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' ReleaseComObject decrements the wrapper's reference count. Once the count reaches
            ' zero the wrapper can no longer be used, so the caller must fetch ActiveSheet anew
            ' rather than touch the released variable.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' The Finally runs GC.Collect whether the release succeeded or failed. It starts a
            ' collection but does not wait for pending finalizers.
            GC.Collect()
        End Try
    End Sub
End Class
