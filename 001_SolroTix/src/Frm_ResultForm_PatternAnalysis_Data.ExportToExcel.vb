' Copies the result grids of a pattern analysis form into new worksheets of the open Excel
' workbook, then closes the form. ExportToExcel runs six sections in fixed order. DataGridView1 to
' DataGridView5 become Quadrant1 to Quadrant4 and All, and DataGridView6 becomes Statistics, but
' only when GlobalVariable1.QuadrantStatistics equals "True". Each section adds a sheet, names it
' from GlobalVariable1.ListOfSheetNames, records the name in AryClassifyFld and AryClassifyDel,
' writes headers from GlobalVariable1.Ds.Tables(0), pastes the grid through the clipboard, and
' then sets alignment, a frozen header row and a Comma style. Every step after the sheet is added
' relies on that new sheet staying the ActiveSheet. Option Compare Text makes the = comparisons of
' text here ignore case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Math
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports ADODB
Imports System.Reflection
Imports DataTable = System.Data.DataTable
Imports Microsoft.Office.Core
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Imports System.Security.Cryptography
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are the six grids on this form and shared
    ''' state in GlobalVariable1, and its outputs are the new sheets plus the two name lists. Labels
    ''' 100, 200, 300, 400 and 500 each sit just inside the Try of their section. A GoTo on an empty
    ''' grid and any exception both land at the end of that section, and control moves on to the
    ''' next section. Label 600 sits inside the If, so the Statistics section ends the same way.
    ''' </summary>
    Public Sub ExportToExcel()

        ' The outer Try only sees errors that the sections let through: the two Application
        ' settings below, and Close and the menu call at the end. Every section swallows its own
        ' errors.
        Try

            ' Alerts and screen redraw are switched off once for the whole run, so Excel neither
            ' prompts nor repaints while the sheets are built. The sections set ScreenUpdating to
            ' False again before each Perc scan.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Try

                ' An empty grid only shows a message. No Quadrant 1 sheet is added, and no name
                ' goes into either list.
                If DataGridView1.RowCount = 0 Then
                    MessageBox.Show("Quadrant 1 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo 100
                End If


                Try
                    ' The new sheet goes right after the sheet that
                    ' GlobalVariable1.objWorkBook.Sheets returns for GlobalVariable1.AVSheet. The
                    ' ws variable is never read: Worksheets.Add makes the new sheet the active
                    ' one, and every step below reaches it through ActiveSheet.
                    Dim ws As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                Catch ex As Exception
                    ' If that placement throws, for example when the sheet lookup fails, a sheet
                    ' is added at Excel's default position in the add-in's active workbook. The
                    ' section still gets a fresh active sheet to write to.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try

                Dim Quad As String = "Quadrant1"

                Try
                    ' The name is looked up under the key Quadrant1. The rename comes before both
                    ' Add calls, so if the lookup or the rename throws, the sheet keeps Excel's
                    ' default name and neither list gets an entry.
                    Dim Str As String = GlobalVariable1.ListOfSheetNames(Quad)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = Str
                    ' The same name goes into AryClassifyFld and AryClassifyDel, one entry per
                    ' renamed sheet, so both lists hold the sheets in the order the sections ran.
                    GlobalVariable1.AryClassifyFld.Add(Str)
                    GlobalVariable1.AryClassifyDel.Add(Str)
                Catch ex As Exception

                End Try

                Dim RowFind, ColumnFind As Integer

                ' Header texts come from the columns of GlobalVariable1.Ds.Tables(0), not from
                ' DataGridView1. The header count therefore follows that table, while the data
                ' below follows the grid's column count, and every section writes these same
                ' headers. Row 1 holds the headers, and data starts at row 2.
                For ColumnFind = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, (ColumnFind + 1)) = (GlobalVariable1.Ds.Tables(0).Columns(ColumnFind).ToString)
                Next

                ' Holds zero-based grid column indexes whose Tag marks them. The alignment loop
                ' later adds 1 to turn each index into a one-based Excel column, so index 2
                ' becomes column 3, which is C.
                Dim ColNoNumeric As ArrayList

                ColNoNumeric = New ArrayList()

                Try
                    For Each Column As DataGridViewColumn In DataGridView1.Columns

                        ' Under Option Compare Text this Tag test ignores case, so "n", "C" and
                        ' "d" also match. A Tag of Nothing compares as empty text and does not
                        ' match. An exception from any Tag ends the loop through the Catch,
                        ' keeping only the indexes found before it.
                        If Column.Tag = "N" Or Column.Tag = "c" Or Column.Tag = "D" Then
                            ColNoNumeric.Add(Column.Index)

                        End If
                    Next

                Catch ex As Exception

                End Try

                Dim SelectedCell As String = Nothing
                ' Each grid cell lands one row lower and one column to the right on the sheet.
                ' Grid row 0, column 0 goes to A2, and grid row 9, column 2 goes to C11.
                For RowFind = 0 To DataGridView1.Rows.Count - 1
                    SelectedCell = Nothing
                    For ColumnFind = 0 To DataGridView1.Columns.Count - 1
                        Try
                            ' A cell whose Value is Nothing makes ToString throw, and the Catch
                            ' then writes that Nothing value to the sheet cell.
                            SelectedCell = DataGridView1.Rows(RowFind).Cells(ColumnFind).Value.ToString
                            ' Carriage returns are stripped before the dot test, the same clean-up
                            ' that is applied to the clipboard text before the paste.
                            SelectedCell = SelectedCell.Replace(vbCr, "")
                            ' Any text containing a dot is run through CDec. Text that is not a
                            ' valid decimal, such as a dotted date, makes CDec throw, and the
                            ' Catch writes the raw value instead. res is a Decimal, so "{0:n}"
                            ' writes it with group separators and two decimals.
                            If SelectedCell.Contains(".") Then
                                Dim res As Decimal = CDec(SelectedCell)
                                ' The grid cell itself is overwritten with the formatted text, so
                                ' the grid keeps showing it after the export and the later
                                ' clipboard copy carries it. For example, "1234.5" becomes 1234.5
                                ' and then "1,234.50" under a culture that groups with commas and
                                ' uses a dot for decimals.
                                DataGridView1.Rows(RowFind).Cells(ColumnFind).Value = String.Format("{0:n}", res)
                                ' What is written is the formatted string now held in the grid
                                ' cell, not the Decimal res.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView1.Rows(RowFind).Cells(ColumnFind).Value

                            Else
                                ' Text without a dot, such as a whole number or plain words, goes
                                ' to the sheet unchanged.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView1.Rows(RowFind).Cells(ColumnFind).Value

                            End If
                        Catch ex As Exception

                            ' Fallback for a Nothing value or a failed CDec: the raw cell value is
                            ' written as it stands.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView1.Rows(RowFind).Cells(ColumnFind).Value

                        End Try

                    Next
                Next

                ' Holds the filled sheet so that the bolding, range selection and paste go through
                ' one late-bound reference. After releaseObject1 gets it, the code goes back to
                ' Application.ActiveSheet.
                Dim AVSheet As Object

                AVSheet = Globals.ThisAddIn.Application.ActiveSheet

                ' Missing.Value stands for an omitted second argument in the late-bound Range
                ' call, so Range("A1", missing) is the single cell A1.
                Dim missing As Object = System.Reflection.Missing.Value
                Dim oRng As Object
                oRng = CType(AVSheet, Object)
                ' The header row is made bold here, before the paste, and again after the
                ' alignment steps further down.
                oRng.Range("A1", missing).EntireRow.Font.Bold = True

                ' With headers excluded, SelectAll makes GetClipboardContent return only the data
                ' cells, as UnicodeText with tabs between columns and one line per row.
                DataGridView1.SelectAll()
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' If no cells were selected, GetClipboardContent would return Nothing and the next
                ' line would throw, ending the section through its Catch. The RowCount check above
                ' means rows exist at this point.
                Dim s As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                ' Removing every vbCr leaves rows separated by line feeds alone, and also drops
                ' carriage returns inside cell text.
                s = s.Replace(vbCr, "")
                ' This text replaces whatever the clipboard held before. Clipboard.Clear after the
                ' paste empties it again.
                Clipboard.SetText(s, TextDataFormat.UnicodeText)

                ' Worksheet.Paste pastes into the current selection, so the target range is
                ' selected first. With 10 grid rows the address ends at row 11, the same last row
                ' the cell loop wrote (row index 9 plus 2). The paste therefore overwrites the
                ' values written cell by cell.
                oRng.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & (DataGridView1.RowCount + 1), missing).Select()
                oRng.Paste()

                Clipboard.Clear()
                oRng = Nothing
                ' oRng is set to Nothing before releaseObject1 receives AVSheet. Nothing below
                ' uses either reference again.
                releaseObject1(AVSheet)

                ' Every sheet this method adds gets the same tab color index.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' Column widths are fitted here and fitted again after the header formatting
                ' below.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                ' The whole used range is first aligned top and left. The header row and the
                ' marked columns are realigned afterwards, so their later settings win.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                ' FreezePanes freezes the rows above the active cell of the active window.
                ' Selecting row 2 therefore keeps the header row in view while scrolling, which
                ' only works while the new sheet is the one shown in that window.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                ' The header row is centered both ways, overriding the top-left alignment just
                ' given to the used range.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Try
                    ' For each marked column the whole column is right aligned, header cell
                    ' included. Those headers end up right aligned even though row 1 was just
                    ' centered. A failing column ends the loop through the Catch.
                    For k = 0 To ColNoNumeric.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.columns(ColNoNumeric.Item(k) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception

                End Try

                Try

                    ' Selecting every cell changes only the selection; the scan reads row 1
                    ' directly.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim Position As String = Nothing
                    ' Header cells are checked from column 50 down to 1, so only columns A to AX
                    ' can get the Comma style. Headers past AX are never read.
                    For i As Integer = 50 To 1 Step -1
                        ' An empty header cell yields Nothing, so Position.Contains throws. The
                        ' inner Catch then moves on to the next column instead of ending the scan.
                        Position = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                        Try

                            ' String.Contains compares ordinally and ignores Option Compare Text,
                            ' so a header must contain Perc with exactly that case.
                            If Position.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()

                                ' Address returns the A1-style address of the selected header
                                ' cell, and the result of GlobalVariable1.REMOVEALPHA on it
                                ' becomes the key into Columns. If that key is not accepted, the
                                ' inner Catch skips the column.
                                Dim selected = Globals.ThisAddIn.Application.Selection.Address
                                selected = GlobalVariable1.REMOVEALPHA(selected)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selected & "").EntireColumn.Select()
                                ' Comma is a built-in Excel style name. It is applied to the whole
                                ' column, header cell included.
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"

                            End If

                        Catch ex As Exception

                        End Try
                    Next

                    ' Application.Cells refers to the active sheet, which is still the sheet this
                    ' section added.
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                Catch ex As Exception

                End Try

100:
            Catch ex As Exception

            End Try

            Try
                ' Quadrant 2 repeats the Quadrant 1 steps with DataGridView2 and the key
                ' Quadrant2. It runs even when the Quadrant 1 section was skipped or failed part
                ' way.
                If DataGridView2.RowCount = 0 Then
                    MessageBox.Show("Quadrant 2 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo 200
                End If

                Try
                    ' Worksheets.Add with After places each new sheet directly after the
                    ' GlobalVariable1.AVSheet sheet. This Quadrant 2 sheet therefore lands between
                    ' that sheet and the Quadrant 1 sheet, so the sheets end up in reverse order
                    ' of creation.
                    Dim ws As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try

                Dim Quad As String = "Quadrant2"
                Try
                    ' Same rule as before: a failed lookup or rename leaves the default name and
                    ' adds nothing to the lists.
                    Dim Str As String = GlobalVariable1.ListOfSheetNames(Quad)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = Str
                    GlobalVariable1.AryClassifyFld.Add(Str)
                    GlobalVariable1.AryClassifyDel.Add(Str)
                Catch ex As Exception

                End Try

                Dim RowFind, ColumnFind As Integer

                ' The headers again come from GlobalVariable1.Ds.Tables(0), so all quadrant sheets
                ' share one header row even if their grids differ.
                For ColumnFind = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, (ColumnFind + 1)) = (GlobalVariable1.Ds.Tables(0).Columns(ColumnFind).ToString)
                Next

                Dim ColNoNumeric As ArrayList

                ColNoNumeric = New ArrayList()

                Try
                    For Each Column As DataGridViewColumn In DataGridView2.Columns

                        ' The same case-insensitive Tag test, now over DataGridView2's columns. An
                        ' exception keeps only the indexes collected before it.
                        If Column.Tag = "N" Or Column.Tag = "c" Or Column.Tag = "D" Then
                            ColNoNumeric.Add(Column.Index)

                        End If
                    Next

                Catch ex As Exception

                End Try

                Dim SelectedCell As String = Nothing
                For RowFind = 0 To DataGridView2.Rows.Count - 1
                    SelectedCell = Nothing
                    For ColumnFind = 0 To DataGridView2.Columns.Count - 1
                        Try
                            SelectedCell = DataGridView2.Rows(RowFind).Cells(ColumnFind).Value.ToString
                            SelectedCell = SelectedCell.Replace(vbCr, "")
                            ' Dotted text is reformatted and written back into DataGridView2
                            ' before the clipboard copy takes the grid's contents.
                            If SelectedCell.Contains(".") Then
                                Dim res As Decimal = CDec(SelectedCell)
                                DataGridView2.Rows(RowFind).Cells(ColumnFind).Value = String.Format("{0:n}", res)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView2.Rows(RowFind).Cells(ColumnFind).Value

                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView2.Rows(RowFind).Cells(ColumnFind).Value
                            End If

                        Catch ex As Exception

                            ' A Nothing value or a failed CDec writes the raw cell value.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView2.Rows(RowFind).Cells(ColumnFind).Value

                        End Try

                    Next

                Next

                Dim AVSheet As Object

                AVSheet = Globals.ThisAddIn.Application.ActiveSheet

                Dim missing As Object = System.Reflection.Missing.Value
                Dim oRng As Object
                oRng = CType(AVSheet, Object)
                oRng.Range("A1", missing).EntireRow.Font.Bold = True

                DataGridView2.SelectAll()
                DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' Only data cells are copied, because ClipboardCopyMode excludes header text and
                ' the headers already sit in row 1.
                Dim s As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                s = s.Replace(vbCr, "")
                Clipboard.SetText(s, TextDataFormat.UnicodeText)

                ' The paste target spans DataGridView2's columns and ends at row RowCount + 1.
                ' With 4 rows it ends at row 5.
                oRng.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & (DataGridView2.RowCount + 1), missing).Select()
                oRng.Paste()
                Clipboard.Clear()
                oRng = Nothing
                releaseObject1(AVSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Row 2 is selected just before this line, so only row 1 stays frozen.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Try
                    ' Marked columns are right aligned after the header row was centered, so their
                    ' header cells end up right aligned too.
                    For k = 0 To ColNoNumeric.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.columns(ColNoNumeric.Item(k) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception

                End Try

                Try

                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim Position As String = Nothing
                    ' Only header cells that contain Perc in that exact case, within columns 1 to
                    ' 50, get the Comma style. Empty headers are skipped through the inner Catch.
                    For i As Integer = 50 To 1 Step -1
                        Position = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                        Try

                            If Position.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()

                                Dim selected = Globals.ThisAddIn.Application.Selection.Address
                                selected = GlobalVariable1.REMOVEALPHA(selected)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selected & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"

                            End If

                        Catch ex As Exception

                        End Try
                    Next

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                Catch ex As Exception

                End Try
200:
            Catch ex As Exception

            End Try

            Try
                ' Quadrant 3 follows the same steps with DataGridView3 and the key Quadrant3. An
                ' empty grid shows its message and jumps to label 300.
                If DataGridView3.RowCount = 0 Then
                    MessageBox.Show("Quadrant 3 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo 300
                End If

                Try
                    ' The sheet is again placed right after the GlobalVariable1.AVSheet sheet,
                    ' ahead of the Quadrant 1 and 2 sheets. On failure it is added at Excel's
                    ' default position.
                    Dim ws As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try
                Dim Quad As String = "Quadrant3"
                Try
                    ' A sheet is named, and recorded in both lists, only if the Quadrant3 lookup
                    ' and the rename both succeed.
                    Dim Str As String = GlobalVariable1.ListOfSheetNames(Quad)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = Str
                    GlobalVariable1.AryClassifyFld.Add(Str)
                    GlobalVariable1.AryClassifyDel.Add(Str)
                Catch ex As Exception

                End Try

                Dim RowFind, ColumnFind As Integer

                For ColumnFind = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, (ColumnFind + 1)) = (GlobalVariable1.Ds.Tables(0).Columns(ColumnFind).ToString)
                Next

                Dim ColNoNumeric As ArrayList

                ColNoNumeric = New ArrayList()

                Try
                    For Each Column As DataGridViewColumn In DataGridView3.Columns

                        ' Tag "N", "C" or "D" in any case marks a DataGridView3 column for right
                        ' alignment.
                        If Column.Tag = "N" Or Column.Tag = "c" Or Column.Tag = "D" Then
                            ColNoNumeric.Add(Column.Index)

                        End If
                    Next

                Catch ex As Exception

                End Try

                Dim SelectedCell As String = Nothing
                For RowFind = 0 To DataGridView3.Rows.Count - 1
                    SelectedCell = Nothing
                    For ColumnFind = 0 To DataGridView3.Columns.Count - 1
                        Try
                            SelectedCell = DataGridView3.Rows(RowFind).Cells(ColumnFind).Value.ToString
                            SelectedCell = SelectedCell.Replace(vbCr, "")
                            ' As in the earlier sections, dotted text that CDec accepts is
                            ' reformatted in the grid and on the sheet. Anything else reaches the
                            ' Catch or the Else unchanged.
                            If SelectedCell.Contains(".") Then
                                Dim res As Decimal = CDec(SelectedCell)
                                DataGridView3.Rows(RowFind).Cells(ColumnFind).Value = String.Format("{0:n}", res)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView3.Rows(RowFind).Cells(ColumnFind).Value

                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView3.Rows(RowFind).Cells(ColumnFind).Value
                            End If

                        Catch ex As Exception

                            Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView3.Rows(RowFind).Cells(ColumnFind).Value

                        End Try

                    Next

                Next

                Dim AVSheet As Object

                AVSheet = Globals.ThisAddIn.Application.ActiveSheet

                Dim missing As Object = System.Reflection.Missing.Value
                Dim oRng As Object
                oRng = CType(AVSheet, Object)
                oRng.Range("A1", missing).EntireRow.Font.Bold = True

                DataGridView3.SelectAll()
                DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' Clipboard text is taken from DataGridView3 after the reformatting above, so the
                ' paste carries the formatted strings.
                Dim s As String = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                s = s.Replace(vbCr, "")
                Clipboard.SetText(s, TextDataFormat.UnicodeText)

                ' The target runs from A2 to the last grid column and to row RowCount + 1,
                ' matching the rows the cell loop filled.
                oRng.Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & (DataGridView3.RowCount + 1), missing).Select()
                oRng.Paste()
                Clipboard.Clear()
                oRng = Nothing
                releaseObject1(AVSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Try
                    ' Right alignment covers every marked column, header cell included.
                    For k = 0 To ColNoNumeric.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.columns(ColNoNumeric.Item(k) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception

                End Try

                Try

                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim Position As String = Nothing
                    ' The Perc scan runs right to left over the first 50 header cells of the
                    ' Quadrant 3 sheet.
                    For i As Integer = 50 To 1 Step -1
                        Position = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                        Try

                            If Position.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()

                                Dim selected = Globals.ThisAddIn.Application.Selection.Address
                                selected = GlobalVariable1.REMOVEALPHA(selected)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selected & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"

                            End If

                        Catch ex As Exception

                        End Try
                    Next

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                Catch ex As Exception

                End Try
300:
            Catch ex As Exception

            End Try


            Try
                ' Quadrant 4 uses DataGridView4 and the key Quadrant4. An empty grid shows its
                ' message and jumps to label 400.
                If DataGridView4.RowCount = 0 Then
                    MessageBox.Show("Quadrant 4 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo 400
                End If

                Try
                    ' Placed after the GlobalVariable1.AVSheet sheet, ahead of the sheets added by
                    ' the earlier sections.
                    Dim ws As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try

                Dim Quad As String = "Quadrant4"
                Try
                    ' A failed lookup or rename leaves the sheet under its default name and out of
                    ' both lists.
                    Dim Str As String = GlobalVariable1.ListOfSheetNames(Quad)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = Str
                    GlobalVariable1.AryClassifyFld.Add(Str)
                    GlobalVariable1.AryClassifyDel.Add(Str)
                Catch ex As Exception

                End Try
                Dim RowFind, ColumnFind As Integer

                For ColumnFind = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, (ColumnFind + 1)) = (GlobalVariable1.Ds.Tables(0).Columns(ColumnFind).ToString)
                Next

                Dim ColNoNumeric As ArrayList

                ColNoNumeric = New ArrayList()

                Try
                    For Each Column As DataGridViewColumn In DataGridView4.Columns

                        ' Collects zero-based indexes of DataGridView4 columns tagged N, C or D in
                        ' any case.
                        If Column.Tag = "N" Or Column.Tag = "c" Or Column.Tag = "D" Then
                            ColNoNumeric.Add(Column.Index)

                        End If
                    Next

                Catch ex As Exception

                End Try

                Dim SelectedCell As String = Nothing
                For RowFind = 0 To DataGridView4.Rows.Count - 1
                    SelectedCell = Nothing
                    For ColumnFind = 0 To DataGridView4.Columns.Count - 1
                        Try
                            SelectedCell = DataGridView4.Rows(RowFind).Cells(ColumnFind).Value.ToString
                            SelectedCell = SelectedCell.Replace(vbCr, "")
                            ' Dotted values are reformatted in place in DataGridView4 before the
                            ' paste reads the grid.
                            If SelectedCell.Contains(".") Then
                                Dim res As Decimal = CDec(SelectedCell)
                                DataGridView4.Rows(RowFind).Cells(ColumnFind).Value = String.Format("{0:n}", res)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView4.Rows(RowFind).Cells(ColumnFind).Value

                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView4.Rows(RowFind).Cells(ColumnFind).Value
                            End If

                        Catch ex As Exception

                            Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView4.Rows(RowFind).Cells(ColumnFind).Value

                        End Try

                    Next

                Next

                Dim AVSheet As Object

                AVSheet = Globals.ThisAddIn.Application.ActiveSheet

                Dim missing As Object = System.Reflection.Missing.Value
                Dim oRng As Object
                oRng = CType(AVSheet, Object)
                oRng.Range("A1", missing).EntireRow.Font.Bold = True

                DataGridView4.SelectAll()
                DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Dim s As String = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                s = s.Replace(vbCr, "")
                Clipboard.SetText(s, TextDataFormat.UnicodeText)

                ' With 20 rows in DataGridView4 the paste range ends at row 21.
                oRng.Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & (DataGridView4.RowCount + 1), missing).Select()
                oRng.Paste()
                Clipboard.Clear()
                oRng = Nothing
                releaseObject1(AVSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' The header row stays visible because row 2 was selected before freezing.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Try
                    For k = 0 To ColNoNumeric.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.columns(ColNoNumeric.Item(k) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception

                End Try

                Try

                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim Position As String = Nothing
                    ' Comma style goes only to columns whose header, within A to AX, contains Perc
                    ' with that exact case.
                    For i As Integer = 50 To 1 Step -1
                        Position = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                        Try

                            If Position.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()

                                Dim selected = Globals.ThisAddIn.Application.Selection.Address
                                selected = GlobalVariable1.REMOVEALPHA(selected)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selected & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"

                            End If

                        Catch ex As Exception

                        End Try
                    Next

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                Catch ex As Exception

                End Try

400:
            Catch ex As Exception

            End Try


            Try

                ' The All section exports DataGridView5 under the key All. Its empty-grid message
                ' names All instead of a quadrant.
                If DataGridView5.RowCount = 0 Then
                    MessageBox.Show("All : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo 500
                End If

                Try

                    ' Placed after the GlobalVariable1.AVSheet sheet, ahead of all four quadrant
                    ' sheets already added.
                    Dim ws As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try
                Dim Quad As String = "All"
                Try
                    ' The All name is recorded in both lists only after the rename succeeds.
                    Dim Str As String = GlobalVariable1.ListOfSheetNames(Quad)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = Str
                    GlobalVariable1.AryClassifyFld.Add(Str)
                    GlobalVariable1.AryClassifyDel.Add(Str)
                Catch ex As Exception

                End Try

                Dim RowFind, ColumnFind As Integer

                For ColumnFind = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, (ColumnFind + 1)) = (GlobalVariable1.Ds.Tables(0).Columns(ColumnFind).ToString)
                Next

                Dim ColNoNumeric As ArrayList

                ColNoNumeric = New ArrayList()

                Try
                    For Each Column As DataGridViewColumn In DataGridView5.Columns

                        ' Collects zero-based indexes of DataGridView5 columns tagged N, C or D in
                        ' any case.
                        If Column.Tag = "N" Or Column.Tag = "c" Or Column.Tag = "D" Then
                            ColNoNumeric.Add(Column.Index)

                        End If
                    Next

                Catch ex As Exception

                End Try

                Dim SelectedCell As String = Nothing
                For RowFind = 0 To DataGridView5.Rows.Count - 1
                    SelectedCell = Nothing
                    For ColumnFind = 0 To DataGridView5.Columns.Count - 1
                        Try
                            SelectedCell = DataGridView5.Rows(RowFind).Cells(ColumnFind).Value.ToString
                            SelectedCell = SelectedCell.Replace(vbCr, "")
                            ' As in the quadrant sections, CDec reformats only dotted text it can
                            ' parse, writing back into DataGridView5.
                            If SelectedCell.Contains(".") Then
                                Dim res As Decimal = CDec(SelectedCell)
                                DataGridView5.Rows(RowFind).Cells(ColumnFind).Value = String.Format("{0:n}", res)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView5.Rows(RowFind).Cells(ColumnFind).Value

                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView5.Rows(RowFind).Cells(ColumnFind).Value
                            End If

                        Catch ex As Exception

                            Globals.ThisAddIn.Application.ActiveSheet.cells(RowFind + 2, ColumnFind + 1) = DataGridView5.Rows(RowFind).Cells(ColumnFind).Value

                        End Try

                    Next

                Next

                Dim AVSheet As Object

                AVSheet = Globals.ThisAddIn.Application.ActiveSheet

                Dim missing As Object = System.Reflection.Missing.Value
                Dim oRng As Object
                oRng = CType(AVSheet, Object)
                oRng.Range("A1", missing).EntireRow.Font.Bold = True

                DataGridView5.SelectAll()
                DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Dim s As String = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                s = s.Replace(vbCr, "")
                Clipboard.SetText(s, TextDataFormat.UnicodeText)

                ' The paste target runs from A2 to DataGridView5's last column and to row RowCount
                ' + 1.
                oRng.Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & (DataGridView5.RowCount + 1), missing).Select()
                oRng.Paste()
                Clipboard.Clear()
                oRng = Nothing
                releaseObject1(AVSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Try

                    ' Every collected index plus 1 is right aligned as a whole column, header cell
                    ' included.
                    For k = 0 To ColNoNumeric.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.columns(ColNoNumeric.Item(k) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception

                End Try

                Try

                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim Position As String = Nothing
                    ' Same right-to-left Perc scan over columns 50 to 1 of the All sheet.
                    For i As Integer = 50 To 1 Step -1
                        Position = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                        Try

                            If Position.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()

                                Dim selected = Globals.ThisAddIn.Application.Selection.Address
                                selected = GlobalVariable1.REMOVEALPHA(selected)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selected & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"

                            End If

                        Catch ex As Exception

                        End Try
                    Next

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                Catch ex As Exception

                End Try
500:
            Catch ex As Exception

            End Try


            Try
                ' The Statistics sheet is built only when this test passes. Otherwise the section
                ' is skipped without any message.
                If GlobalVariable1.QuadrantStatistics = "True" Then

                    ' GoTo 600 jumps to the label just before End If, which ends this section.
                    If DataGridView6.RowCount = 0 Then
                        MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo 600
                    End If


                    Try
                        ' Placement follows the other sections: right after the
                        ' GlobalVariable1.AVSheet sheet, or Excel's default position if that
                        ' throws.
                        Dim ws As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                    End Try

                    Dim Quad As String = "Statistics"
                    Try
                        ' The key is Statistics. A failed lookup or rename leaves the default name
                        ' and records nothing.
                        Dim Str As String = GlobalVariable1.ListOfSheetNames(Quad)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = Str
                        GlobalVariable1.AryClassifyFld.Add(Str)
                        GlobalVariable1.AryClassifyDel.Add(Str)
                    Catch ex As Exception

                    End Try
                    Dim RowFind, ColumnFind As Integer

                    Try
                        ' Unlike the earlier sections, this header loop has its own Try, so a
                        ' failure here does not end the section. Row 1 is cleared and rewritten
                        ' further down anyway.
                        For ColumnFind = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, (ColumnFind + 1)) = (GlobalVariable1.Ds.Tables(0).Columns(ColumnFind).ToString)
                        Next
                    Catch ex As Exception

                    End Try

                    Dim ColNoNumeric As ArrayList

                    ColNoNumeric = New ArrayList()

                    Try
                        For Each Column As DataGridViewColumn In DataGridView6.Columns

                            ' DataGridView6 columns tagged N, C or D, in any case, are collected
                            ' for right alignment.
                            If Column.Tag = "N" Or Column.Tag = "c" Or Column.Tag = "D" Then
                                ColNoNumeric.Add(Column.Index)

                            End If
                        Next
                    Catch ex As Exception

                    End Try


                    ' There is no cell-by-cell loop in this section. Data reaches the sheet only
                    ' through the paste, so dotted values keep the text DataGridView6 holds and
                    ' are not reformatted with {0:n}.
                    Dim AVSheet As Object

                    AVSheet = Globals.ThisAddIn.Application.ActiveSheet

                    Dim missing As Object = System.Reflection.Missing.Value
                    Dim oRng As Object
                    oRng = CType(AVSheet, Object)
                    oRng.Range("A1", missing).EntireRow.Font.Bold = True

                    DataGridView6.SelectAll()
                    DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Dim s As String = TryCast(DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    s = s.Replace(vbCr, "")
                    Clipboard.SetText(s, TextDataFormat.UnicodeText)

                    ' The paste covers A2 to DataGridView6's last column and row RowCount + 1, the
                    ' only place its values are written.
                    oRng.Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & (DataGridView6.RowCount + 1), missing).Select()
                    oRng.Paste()
                    Clipboard.Clear()
                    oRng = Nothing
                    releaseObject1(AVSheet)

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try
                        ' Marked columns are right aligned here. The column steps after the header
                        ' rewrite change alignment again for columns A to E.
                        For k = 0 To ColNoNumeric.Count - 1

                            Globals.ThisAddIn.Application.ActiveSheet.columns(ColNoNumeric.Item(k) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception

                    End Try

                    ' The headers from Ds.Tables(0) are replaced by the five fixed ones before the
                    ' Perc scan below, so Perc_Count and Perc_PrimaryFld decide the Comma style.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(1).ClearContents()
                    ' Perc_Count lands in C1 and Perc_PrimaryFld in E1, so the scan below gives
                    ' columns C and E the Comma style.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Value = "Rule"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 2).Value = "Count"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 3).Value = "Perc_Count"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 4).Value = "Sum_PrimaryFld"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 5).Value = "Perc_PrimaryFld"
                    Try

                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Dim Position As String = Nothing
                        ' The scan runs over the five fixed headers; cells F1 and beyond are empty
                        ' after ClearContents, so they fall into the inner Catch.
                        For i As Integer = 50 To 1 Step -1
                            Position = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                            Try

                                If Position.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()

                                    Dim selected = Globals.ThisAddIn.Application.Selection.Address
                                    selected = GlobalVariable1.REMOVEALPHA(selected)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selected & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try
                        Next

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                    ' The five fixed headers, already written before the Perc scan, are set
                    ' again in A1 to E1. No header from Ds.Tables(0) remains to the right of E1.
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Rule"
                    Globals.ThisAddIn.Application.Range("B1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"
                    Globals.ThisAddIn.Application.Range("C1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Perc_Count"
                    Globals.ThisAddIn.Application.Range("D1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum_PrimaryFld"
                    Globals.ThisAddIn.Application.Range("E1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Perc_PrimaryFld"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' Selecting from A1 to Selection.End(xlToRight) stops at the last filled cell
                    ' before a blank in row 1. Only A1 to E1 are filled after the clear, so this
                    ' selects A1:E1.
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlToRight)).Select()
                    ' This block sets justified alignment, and the next block at once sets the
                    ' same properties with center alignment. The header cells therefore end up
                    ' centered at the top.
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBoth
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlTop
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlTop
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' Widths are fitted after the fixed headers are rewritten, so those header
                    ' texts count toward the widths.
                    Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                    Globals.ThisAddIn.Application.Columns("B:B").Select()
                    ' Selection.End on the whole of column B starts from B1 and stops at E1. The
                    ' range from column B to E1 therefore covers whole columns B to E, which are
                    ' then right aligned without wrap.
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlToRight)).Select()
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlRight
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With
                    ' Column A is left aligned as a whole, header cell included. The next block
                    ' recenters the header row.
                    Globals.ThisAddIn.Application.Columns("A:A").Select()
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' This selects A1:E1 again and centers it. It overrides the right alignment
                    ' given to B1:E1 and the left alignment given to A1 by the column steps just
                    ' above.
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlToRight)).Select()
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                        .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlTop
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                    Globals.ThisAddIn.Application.Range("A1").Select()
600:
                End If


            Catch ex As Exception

            End Try

            ' The form closes after all sections, whether each one produced a sheet, showed a
            ' message or failed silently. The menu call runs after Close and is skipped only if
            ' Close throws.
            Close()
            GlobalVariable1.EnableDisableMenuAfterExcelView()

        Catch ex As Exception

        End Try
    End Sub

End Class
