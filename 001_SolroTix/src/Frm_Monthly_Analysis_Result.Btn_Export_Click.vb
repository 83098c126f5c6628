' Copies the form's nine result grids into the open Excel workbook, one new worksheet for each
' grid that has rows, keyed Sunday through Saturday, All and Statistics. Each grid goes through
' the same steps in order: add a sheet, which Excel makes active; name it; write a header row from
' a data set's column names; write the cells one at a time; paste the grid's clipboard text over
' the same block; then set alignment, a frozen header, a tab colour and Comma style for columns
' whose header contains "Perc". Every write after the add goes to ActiveSheet, so adding the sheet
' must come before all other steps. Option Compare Text makes this file's = comparisons on strings
' case-insensitive, which affects the column Tag tests. Excel alerts and screen updating are off
' for the whole run and are switched back on at the end.
Option Compare Text
Imports PRISAREX_Tab
Imports PRISAREX_GRD
Imports System.Net.Mime.MediaTypeNames
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Click handler for the export button. Order matters in three places. Alerts and screen
    ''' updating are switched off first. Each grid's block adds its sheet before writing to
    ''' ActiveSheet. The form is closed and the menu refreshed only after all nine blocks. Each
    ''' block has its own Try, so an error inside one sheet's export drops the rest of that sheet,
    ''' but the later grids still export.
    ''' </summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ' This outer Try guards the close and menu steps and anything that escapes a grid's own
        ' Try. The two settings after End Try are restored either way.
        Try
            ' Stops Excel's confirmation prompts while the add-in adds and renames sheets. It is
            ' set back to True after the outer Try.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Keeps the screen from redrawing during thousands of cell writes and selections. Each
            ' percentage pass below switches it off again before its scan.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Try
                ' An empty grid gets no sheet. The Then branch is empty, so only the Else branch
                ' does any work.
                If DataGridView1.RowCount = 0 Then
                Else
                    Dim WorkSheetFor_DO, Wsd As Object
                    Try

                        ' Tries to insert the new sheet right after objWorkBook.Sheets(AVSheet),
                        ' going through objExcel. Excel activates whichever sheet it adds. The
                        ' rest of this block relies on that and writes to ActiveSheet, not through
                        ' the reference returned here.
                        WorkSheetFor_DO = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        ' If the first add throws, a sheet is added through the add-in's own
                        ' Application instead. With no arguments, Excel inserts it before the
                        ' sheet that is active at this moment.
                        Wsd = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim WsName As String
                    ' This is the key passed to ListOfSheetNames. The sheet is given whatever name
                    ' that call returns, not this text.
                    WsName = "Sunday"

                    Try
                        Dim ComplanceSheetName = ListOfSheetNames(WsName)
                        ' If ListOfSheetNames throws, or Excel rejects the name (for example,
                        ' because another sheet already uses it), the error is swallowed. The
                        ' sheet keeps Excel's default name and the data export carries on.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ComplanceSheetName
                    Catch ex As Exception

                    End Try

                    ' Row 1 gets the column names of Ds.Tables(0), starting at column A. A table
                    ' with three columns fills A1, B1 and C1. The names come from the data set,
                    ' not from the grid's headers, so they match the data below only while the
                    ' grid's columns are in that table's order.
                    For Col = 0 To Ds.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, Col + 1) = Ds.Tables(0).Columns(Col).ToString
                    Next
                    ' Holds the zero-based grid indexes of columns tagged as numeric. These
                    ' columns are right-aligned later, after the whole used range has been
                    ' left-aligned, so the right alignment is the one that stays.
                    Dim NumericCol As New ArrayList
                    Try
                        For Each Xt As DataGridViewColumn In DataGridView1.Columns
                            ' Tag is an Object, so these comparisons are late-bound and follow
                            ' Option Compare Text. That makes them case-insensitive: "n", "C" and
                            ' "d" also qualify. A Nothing tag compares as an empty string and does
                            ' not match. A non-string tag, such as an Integer, makes the
                            ' comparison throw, and the Try around the loop then stops collecting
                            ' any later columns.
                            If Xt.Tag = "N" Or Xt.Tag = "c" Or Xt.Tag = "D" Then
                                NumericCol.Add(Xt.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' Writes every grid cell to the sheet. Grid row j goes to sheet row j + 2 and
                    ' grid column i to sheet column i + 1, which leaves row 1 for the header. Grid
                    ' cell (0, 0) lands in A2.
                    For j As Integer = 0 To DataGridView1.Rows.Count - 1
                        Dim Str As String = Nothing
                        For i As Integer = 0 To DataGridView1.Columns.Count - 1
                            Try
                                ' If a cell's Value is Nothing, ToString throws. Control drops to
                                ' the Catch below, which writes the raw value.
                                Str = DataGridView1.Rows(j).Cells(i).Value.ToString()
                                ' Carriage returns are stripped before the period test and the
                                ' conversion. This cleaned text is written only when it converts,
                                ' and then only in formatted form.
                                Str = Str.Replace(vbCr, "")
                                ' Only text containing a period counts as a decimal. Whole numbers
                                ' and ordinary text go to the sheet unchanged. The test looks for
                                ' a literal period whatever the culture, but the conversion below
                                ' follows the current culture.
                                If Str.Contains(".") Then
                                    ' Converts the text to Decimal using Visual Basic conversion
                                    ' rules. Text such as "v1.2" or "1.2.3" cannot convert, so it
                                    ' throws into the Catch, which writes the unformatted value.
                                    Dim res As Decimal = CType(Str, Decimal)
                                    ' Overwrites the grid cell itself with the "n" format: group
                                    ' separators plus the culture's default number of decimal
                                    ' places. Under en-US, 1234.5 becomes "1,234.50". Because the
                                    ' grid now holds this text, the clipboard paste further down
                                    ' carries the formatted text and the form's grid shows it too.
                                    DataGridView1.Rows(j).Cells(i).Value = String.Format("{0:n}", res)
                                    ' The sheet cell gets the newly formatted string, read back
                                    ' from the grid cell.
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView1.Rows(j).Cells(i).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView1.Rows(j).Cells(i).Value
                                End If
                            Catch ex As Exception
                                ' Handles null values and failed conversions: the grid value goes
                                ' to the sheet as it stands.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView1.Rows(j).Cells(i).Value
                            End Try
                        Next
                    Next
                    ' objRange holds System.Reflection.Missing.Value. Passing it as the second
                    ' Range argument below means that argument is omitted.
                    Dim objSheet, objRange As Object
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    objRange = System.Reflection.Missing.Value
                    With objSheet
                        ' Bolds the whole header row. The header is bolded again later, after it
                        ' is re-aligned.
                        .Range("A1", objRange).EntireRow.Font.Bold = True
                        ' Starts the paste sequence: select every grid cell, copy without header
                        ' text, strip carriage returns, put the text on the clipboard, then paste
                        ' it into the sheet. It writes the same rectangle the cell loop just
                        ' filled, so the sheet ends up holding the pasted text.
                        DataGridView1.SelectAll()
                        DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        ' GetClipboardContent builds text from the selected cells. If that data is
                        ' not a string, TryCast returns Nothing. Replace then throws, and this
                        ' grid's own Try skips the rest of its block.
                        Dim ClipboardTemp As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        ' Turns each CR LF row break into a lone LF, and also removes any carriage
                        ' returns inside cell text.
                        ClipboardTemp = ClipboardTemp.Replace(vbCr, "")
                        Clipboard.SetText(ClipboardTemp, TextDataFormat.UnicodeText)
                        ' Builds the paste target. The & operator binds more loosely than +, so
                        ' RowCount + 1 is worked out first. With 10 rows, the text is "A2:" &
                        ' ConvertToLetter(ColumnCount) & "11", covering rows 2 to 11 right under
                        ' the header.
                        .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, objRange).Select()
                        ' Pastes the clipboard text into the range just selected on the active
                        ' sheet.
                        .Paste()
                        ' Empties the clipboard so the exported text is not left on it.
                        Clipboard.Clear()
                    End With
                    ' Passes the sheet reference to releaseObject1. The formatting that follows
                    ' does not use objSheet; it fetches ActiveSheet on every line.
                    releaseObject1(objSheet)
                    ' Sets the tab to palette colour index 33. Every sheet this method creates
                    ' gets that same index.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    ' This first autofit sizes the columns to the data. A second autofit runs
                    ' after the header has been centered and bolded.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    ' Top- and left-aligns the whole used range first. The header row and the
                    ' numeric columns override this afterwards.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    ' Selecting row 2 puts the active cell at A2, so freezing panes pins row 1
                    ' above it and nothing to the left. The header then stays in view while
                    ' scrolling. This works only because the new sheet is the one shown in the
                    ' active window.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    ' Moves the selection back to A1 before the header formatting.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    ' Centers the header row both ways and bolds it, overriding the top-left
                    ' alignment set on the used range.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try
                        ' A grid column index plus one gives the sheet column, so grid column 3
                        ' becomes sheet column 4 (D). Each such column is selected whole and
                        ' right-aligned. An error stops the remaining columns but not the
                        ' percentage pass that follows.
                        For i = 0 To NumericCol.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumericCol(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next
                        ' Puts the selection back at A1 once the numeric columns are done.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                    'Code for change the row's all which contains Percantage in the row
                    Try
                        ' Selects all cells and switches screen updating off again before scanning
                        ' the header row.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim PerChk As String = Nothing
                        ' The scan runs from column 50 down to column 1, 50 checks in all. A
                        ' percentage header past column 50 is never reached.
                        Dim i As Integer = 50
                        Do
                            Dim PetcentV As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                            ' Reads the header cell's Value as text. An empty cell gives Nothing.
                            PerChk = CType(PetcentV.Value, String)

                            Try
                                ' String.Contains is an ordinal .NET method, so Option Compare
                                ' Text does not apply to it. Only "Perc" in exactly that casing
                                ' matches, as in "Percentage" but not "percentage". For an empty
                                ' header, PerChk is Nothing and Contains throws. The inner Catch
                                ' then lets the scan move on to the next column.
                                If PerChk.Contains("Perc") Then
                                    Dim PerCell As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                                    PerCell.Select()
                                    Dim Per As Object
                                    ' Takes the Address of the selected header cell (for example
                                    ' "$D$1" for column 4) and passes it to REMOVEALPHA. That
                                    ' call's result becomes the Columns key below.
                                    Per = Globals.ThisAddIn.Application.Selection.Address
                                    Per = REMOVEALPHA(Per)
                                    ' The empty-string concatenation turns Per into a String
                                    ' before it selects the column. The whole column is selected
                                    ' and given the workbook's "Comma" style.
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Per & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception
                            End Try
                            ' Counts down. The body runs for i = 50 down to 1, and the loop ends
                            ' when i reaches 0.
                            i = i - 1
                        Loop While i >= 1
                        ' Application.Cells refers to the active sheet, so this leaves A1 selected
                        ' on the sheet just exported.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            ' The second grid goes to the sheet keyed "Monday". It runs the same steps as the
            ' first grid in its own Try, so a failure here does not stop the sheets from Tuesday
            ' through Statistics.
            Try
                ' No sheet is created when DataGridView2 has no rows.
                If DataGridView2.RowCount = 0 Then
                Else
                    Dim Wsd, WorkSheetFor_Duty As Object
                    Try

                        ' Inserts after objWorkBook.Sheets(AVSheet) again. The sheet added here
                        ' becomes active, so the Sunday sheet stops being the ActiveSheet target.
                        WorkSheetFor_Duty = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        ' If the add through objExcel fails, the sheet is added before whichever
                        ' sheet is active now; if the Sunday block ran, that is the Sunday sheet.
                        Wsd = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim WsName As String
                    WsName = "Monday"

                    Try
                        Dim ComplanceSheetName = ListOfSheetNames(WsName)
                        ' If the rename fails, for example because an earlier export already used
                        ' the name, the sheet keeps its default name and the error is ignored.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ComplanceSheetName
                    Catch ex As Exception

                    End Try

                    ' The header again comes from Ds.Tables(0), the same columns as on the Sunday
                    ' sheet, not from DataGridView2's own headers.
                    For Col = 0 To Ds.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, Col + 1) = Ds.Tables(0).Columns(Col).ToString
                    Next
                    Dim NumericCol As New ArrayList
                    Try
                        For Each Xt As DataGridViewColumn In DataGridView2.Columns
                            ' The same case-insensitive Tag test, applied to DataGridView2's
                            ' columns.
                            If Xt.Tag = "N" Or Xt.Tag = "c" Or Xt.Tag = "D" Then
                                NumericCol.Add(Xt.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' Writes DataGridView2 one cell at a time. With 5 grid rows, the data fills
                    ' sheet rows 2 to 6.
                    For j As Integer = 0 To DataGridView2.Rows.Count - 1
                        Dim Str As String = Nothing
                        For i As Integer = 0 To DataGridView2.Columns.Count - 1
                            Try
                                Str = DataGridView2.Rows(j).Cells(i).Value.ToString()
                                Str = Str.Replace(vbCr, "")
                                If Str.Contains(".") Then
                                    Dim res As Decimal = CType(Str, Decimal)
                                    ' The grid cell is rewritten in the "n" format before being
                                    ' copied to the sheet, so the grid on the form changes as
                                    ' well.
                                    DataGridView2.Rows(j).Cells(i).Value = String.Format("{0:n}", res)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView2.Rows(j).Cells(i).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView2.Rows(j).Cells(i).Value
                                End If
                            Catch ex As Exception
                                ' Null or unconvertible cells are written unchanged.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView2.Rows(j).Cells(i).Value
                            End Try
                        Next
                    Next
                    Dim objSheet, objRange As Object
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    objRange = System.Reflection.Missing.Value
                    With objSheet
                        .Range("A1", objRange).EntireRow.Font.Bold = True
                        DataGridView2.SelectAll()
                        DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        ' Copies DataGridView2 as text without headers. Once pasted, it replaces
                        ' what the cell loop wrote into the same range.
                        Dim ClipboardTemp As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        ClipboardTemp = ClipboardTemp.Replace(vbCr, "")
                        Clipboard.SetText(ClipboardTemp, TextDataFormat.UnicodeText)
                        ' With 4 columns and 20 rows in DataGridView2, the range ends at row 21 in
                        ' column ConvertToLetter(4).
                        .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, objRange).Select()
                        .Paste()
                        Clipboard.Clear()
                    End With
                    ' The sheet reference goes to releaseObject1 before the formatting, which runs
                    ' through ActiveSheet.
                    releaseObject1(objSheet)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    ' Freezes below this sheet's header row. FreezePanes acts on the active
                    ' window, which is showing this new sheet.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try
                        For i = 0 To NumericCol.Count - 1
                            ' Right-aligns DataGridView2's numeric columns, each found at its grid
                            ' index plus one.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumericCol(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                    'Code for change the row's all which contains Percantage in the row
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim PerChk As String = Nothing
                        ' Runs the same 50-column scan for "Perc" headers, giving each match the
                        ' Comma style.
                        Dim i As Integer = 50
                        Do
                            Dim PetcentV As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                            PerChk = CType(PetcentV.Value, String)

                            Try
                                If PerChk.Contains("Perc") Then
                                    Dim PerCell As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                                    PerCell.Select()
                                    Dim Per As Object
                                    Per = Globals.ThisAddIn.Application.Selection.Address
                                    Per = REMOVEALPHA(Per)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Per & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception
                            End Try
                            i = i - 1
                        Loop While i >= 1
                        ' Leaves A1 selected on the Monday sheet.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            ' The third grid goes to the sheet keyed "Tuesday", in its own Try.
            Try
                ' Skipped when DataGridView3 is empty.
                If DataGridView3.RowCount = 0 Then
                Else
                    Dim Wsd, WorkSheetFor_Duty As Object
                    Try

                        ' Adds a sheet after the AVSheet sheet through objExcel. From here on, the
                        ' new sheet is reached through ActiveSheet.
                        WorkSheetFor_Duty = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        ' If the first attempt throws, a sheet is added through the add-in
                        ' Application instead.
                        Wsd = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim WsName As String
                    WsName = "Tuesday"

                    Try
                        ' The name comes from ListOfSheetNames("Tuesday"). Any error leaves the
                        ' default name in place.
                        Dim ComplanceSheetName = ListOfSheetNames(WsName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ComplanceSheetName
                    Catch ex As Exception

                    End Try

                    ' Writes the header row from Ds.Tables(0) once more.
                    For Col = 0 To Ds.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, Col + 1) = Ds.Tables(0).Columns(Col).ToString
                    Next
                    Dim NumericCol As New ArrayList
                    Try
                        For Each Xt As DataGridViewColumn In DataGridView3.Columns
                            ' Tags "N", "c" and "D", in any casing, mark DataGridView3 columns for
                            ' right alignment.
                            If Xt.Tag = "N" Or Xt.Tag = "c" Or Xt.Tag = "D" Then
                                NumericCol.Add(Xt.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    For j As Integer = 0 To DataGridView3.Rows.Count - 1
                        Dim Str As String = Nothing
                        For i As Integer = 0 To DataGridView3.Columns.Count - 1
                            Try
                                ' For an empty cell, Value.ToString throws, and the Catch handles
                                ' it.
                                Str = DataGridView3.Rows(j).Cells(i).Value.ToString()
                                Str = Str.Replace(vbCr, "")
                                ' The period test on DataGridView3's text decides whether the cell
                                ' is reformatted.
                                If Str.Contains(".") Then
                                    Dim res As Decimal = CType(Str, Decimal)
                                    DataGridView3.Rows(j).Cells(i).Value = String.Format("{0:n}", res)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView3.Rows(j).Cells(i).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView3.Rows(j).Cells(i).Value
                                End If
                            Catch ex As Exception
                                ' The raw value is written when conversion or ToString fails.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView3.Rows(j).Cells(i).Value

                            End Try
                        Next
                    Next
                    Dim objSheet, objRange As Object
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    objRange = System.Reflection.Missing.Value
                    With objSheet
                        .Range("A1", objRange).EntireRow.Font.Bold = True
                        DataGridView3.SelectAll()
                        DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        ' Takes DataGridView3's selected cells as Unicode text.
                        Dim ClipboardTemp As String = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        ClipboardTemp = ClipboardTemp.Replace(vbCr, "")
                        Clipboard.SetText(ClipboardTemp, TextDataFormat.UnicodeText)
                        ' The paste starts at A2 and spans DataGridView3's columns and RowCount +
                        ' 1 rows. With a single row the text ends in "2", so the range is just row
                        ' 2.
                        .Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, objRange).Select()
                        .Paste()
                        Clipboard.Clear()
                    End With
                    releaseObject1(objSheet)
                    ' Sets the same tab colour index, 33, as the other sheets.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    ' Top-aligns the used range before the header and numeric overrides.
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
                        For i = 0 To NumericCol.Count - 1
                            ' Right-aligns each numeric column in turn.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumericCol(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                    'Code for change the row's all which contains Percantage in the row
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim PerChk As String = Nothing
                        ' The header scan starts at column 50 and moves left.
                        Dim i As Integer = 50
                        Do
                            Dim PetcentV As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                            PerChk = CType(PetcentV.Value, String)

                            Try
                                ' The "Perc" test is case-sensitive. Empty headers throw and are
                                ' skipped.
                                If PerChk.Contains("Perc") Then
                                    Dim PerCell As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                                    PerCell.Select()
                                    Dim Per As Object
                                    Per = Globals.ThisAddIn.Application.Selection.Address
                                    Per = REMOVEALPHA(Per)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Per & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception
                            End Try
                            i = i - 1
                        Loop While i >= 1
                        ' Puts the selection back at A1.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            ' The fourth grid goes to the sheet keyed "Wednesday", handled separately from the
            ' other grids.
            Try
                ' An empty DataGridView4 produces no sheet.
                If DataGridView4.RowCount = 0 Then
                Else
                    Dim Wsd, WorkSheetFor_Duty As Object
                    Try

                        ' Adds the sheet after the AVSheet sheet. If this throws, the Catch adds
                        ' it through the add-in Application.
                        WorkSheetFor_Duty = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        Wsd = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim WsName As String
                    WsName = "Wednesday"

                    Try
                        Dim ComplanceSheetName = ListOfSheetNames(WsName)
                        ' Errors from ListOfSheetNames or from the rename are swallowed.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ComplanceSheetName
                    Catch ex As Exception

                    End Try

                    ' The header is written from Ds.Tables(0).
                    For Col = 0 To Ds.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, Col + 1) = Ds.Tables(0).Columns(Col).ToString
                    Next
                    Dim NumericCol As New ArrayList
                    Try
                        For Each Xt As DataGridViewColumn In DataGridView4.Columns
                            ' Collects DataGridView4's numeric columns. A non-string Tag ends the
                            ' collection early.
                            If Xt.Tag = "N" Or Xt.Tag = "c" Or Xt.Tag = "D" Then
                                NumericCol.Add(Xt.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    For j As Integer = 0 To DataGridView4.Rows.Count - 1
                        Dim Str As String = Nothing
                        For i As Integer = 0 To DataGridView4.Columns.Count - 1
                            Try
                                ' Reads the cell as text. Nothing values fall through to the
                                ' Catch.
                                Str = DataGridView4.Rows(j).Cells(i).Value.ToString()
                                Str = Str.Replace(vbCr, "")
                                If Str.Contains(".") Then
                                    Dim res As Decimal = CType(Str, Decimal)
                                    ' Reformats the value in place. Under en-US, 0.5 becomes
                                    ' "0.50" and 12.345 becomes "12.35".
                                    DataGridView4.Rows(j).Cells(i).Value = String.Format("{0:n}", res)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView4.Rows(j).Cells(i).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView4.Rows(j).Cells(i).Value
                                End If
                            Catch ex As Exception
                                ' Writes the unformatted value when the text cannot be read or
                                ' converted.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView4.Rows(j).Cells(i).Value

                            End Try
                        Next
                    Next
                    Dim objSheet, objRange As Object
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    objRange = System.Reflection.Missing.Value
                    With objSheet
                        .Range("A1", objRange).EntireRow.Font.Bold = True
                        DataGridView4.SelectAll()
                        DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        ' The copy mode set just above keeps the header text out of the clipboard
                        ' data, so only data rows are pasted under row 1.
                        Dim ClipboardTemp As String = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        ClipboardTemp = ClipboardTemp.Replace(vbCr, "")
                        Clipboard.SetText(ClipboardTemp, TextDataFormat.UnicodeText)
                        ' Sizes the paste range from DataGridView4's ColumnCount and RowCount + 1.
                        .Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, objRange).Select()
                        .Paste()
                        Clipboard.Clear()
                    End With
                    releaseObject1(objSheet)
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    ' Top-aligns the whole used range of the Wednesday sheet.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Row 2 is selected, so the frozen area is just the header row.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try
                        For i = 0 To NumericCol.Count - 1
                            ' Numeric columns are right-aligned, overriding the left alignment set
                            ' just above.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumericCol(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                    'Code for change the row's all which contains Percantage in the row
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim PerChk As String = Nothing
                        ' The scan covers header columns 50 down to 1.
                        Dim i As Integer = 50
                        Do
                            Dim PetcentV As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                            PerChk = CType(PetcentV.Value, String)

                            Try
                                ' Only headers containing the exact text "Perc" get the Comma
                                ' style.
                                If PerChk.Contains("Perc") Then
                                    Dim PerCell As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                                    PerCell.Select()
                                    Dim Per As Object
                                    Per = Globals.ThisAddIn.Application.Selection.Address
                                    Per = REMOVEALPHA(Per)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Per & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception
                            End Try
                            i = i - 1
                        Loop While i >= 1
                        ' Ends with A1 selected.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            ' The fifth grid goes to the sheet keyed "Thursday".
            Try
                ' Nothing is created when DataGridView5 has no rows.
                If DataGridView5.RowCount = 0 Then
                Else
                    Dim Wsd, WorkSheetFor_Duty As Object
                    Try

                        ' Adds the sheet after the AVSheet sheet. Excel makes it the active sheet.
                        WorkSheetFor_Duty = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        ' If that throws, a sheet is added through the add-in Application, before
                        ' the currently active sheet.
                        Wsd = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim WsName As String
                    WsName = "Thursday"

                    Try
                        Dim ComplanceSheetName = ListOfSheetNames(WsName)
                        ' A rejected or failed name leaves Excel's default sheet name.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ComplanceSheetName
                    Catch ex As Exception

                    End Try

                    For Col = 0 To Ds.Tables(0).Columns.Count - 1
                        ' Header row 1 comes from Ds.Tables(0).
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, Col + 1) = Ds.Tables(0).Columns(Col).ToString
                    Next
                    Dim NumericCol As New ArrayList
                    Try
                        For Each Xt As DataGridViewColumn In DataGridView5.Columns
                            If Xt.Tag = "N" Or Xt.Tag = "c" Or Xt.Tag = "D" Then
                                ' Stores the zero-based grid index. One is added to it when the
                                ' sheet column is chosen.
                                NumericCol.Add(Xt.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    For j As Integer = 0 To DataGridView5.Rows.Count - 1
                        Dim Str As String = Nothing
                        For i As Integer = 0 To DataGridView5.Columns.Count - 1
                            Try
                                ' Takes the cell's text. A Nothing value jumps to the Catch.
                                Str = DataGridView5.Rows(j).Cells(i).Value.ToString()
                                Str = Str.Replace(vbCr, "")
                                If Str.Contains(".") Then
                                    Dim res As Decimal = CType(Str, Decimal)
                                    ' Overwrites the DataGridView5 cell with the "n" formatted
                                    ' text.
                                    DataGridView5.Rows(j).Cells(i).Value = String.Format("{0:n}", res)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView5.Rows(j).Cells(i).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView5.Rows(j).Cells(i).Value
                                End If
                            Catch ex As Exception
                                ' The value goes to the sheet unchanged when formatting fails.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView5.Rows(j).Cells(i).Value

                            End Try
                        Next
                    Next
                    Dim objSheet, objRange As Object
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    objRange = System.Reflection.Missing.Value
                    With objSheet
                        .Range("A1", objRange).EntireRow.Font.Bold = True
                        DataGridView5.SelectAll()
                        DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        ' Builds DataGridView5's clipboard text for the paste over rows 2 onward.
                        Dim ClipboardTemp As String = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        ClipboardTemp = ClipboardTemp.Replace(vbCr, "")
                        Clipboard.SetText(ClipboardTemp, TextDataFormat.UnicodeText)
                        ' The range is built from DataGridView5's column count and row count plus
                        ' one.
                        .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, objRange).Select()
                        .Paste()
                        Clipboard.Clear()
                    End With
                    releaseObject1(objSheet)
                    ' Sets the tab colour index to 33.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Freezes the header row of the Thursday sheet.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try
                        For i = 0 To NumericCol.Count - 1
                            ' Right-aligns the column matching each numeric grid index.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumericCol(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                    'Code for change the row's all which contains Percantage in the row
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim PerChk As String = Nothing
                        ' Scans the headers from column 50 down.
                        Dim i As Integer = 50
                        Do
                            Dim PetcentV As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                            PerChk = CType(PetcentV.Value, String)

                            Try
                                ' On a match, the whole column is given the Comma style.
                                If PerChk.Contains("Perc") Then
                                    Dim PerCell As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                                    PerCell.Select()
                                    Dim Per As Object
                                    Per = Globals.ThisAddIn.Application.Selection.Address
                                    Per = REMOVEALPHA(Per)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Per & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception
                            End Try
                            i = i - 1
                        Loop While i >= 1
                        ' Leaves A1 selected.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            ' The sixth grid goes to the sheet keyed "Friday", in a Try of its own.
            Try
                ' DataGridView6 is exported only when it has rows.
                If DataGridView6.RowCount = 0 Then
                Else
                    Dim Wsd, WorkSheetFor_Duty As Object
                    Try

                        ' Adds the sheet after the AVSheet sheet.
                        WorkSheetFor_Duty = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        ' Falls back to the add-in Application's workbook when the first add
                        ' throws.
                        Wsd = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim WsName As String
                    WsName = "Friday"

                    Try
                        Dim ComplanceSheetName = ListOfSheetNames(WsName)
                        ' Names the sheet from ListOfSheetNames("Friday"), ignoring failures.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ComplanceSheetName
                    Catch ex As Exception

                    End Try

                    For Col = 0 To Ds.Tables(0).Columns.Count - 1
                        ' Header from Ds.Tables(0).
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, Col + 1) = Ds.Tables(0).Columns(Col).ToString
                    Next
                    Dim NumericCol As New ArrayList
                    Try
                        For Each Xt As DataGridViewColumn In DataGridView6.Columns
                            ' Case-insensitive Tag test on DataGridView6's columns.
                            If Xt.Tag = "N" Or Xt.Tag = "c" Or Xt.Tag = "D" Then
                                NumericCol.Add(Xt.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    For j As Integer = 0 To DataGridView6.Rows.Count - 1
                        Dim Str As String = Nothing
                        For i As Integer = 0 To DataGridView6.Columns.Count - 1
                            Try
                                ' Nothing values make ToString throw into the Catch.
                                Str = DataGridView6.Rows(j).Cells(i).Value.ToString()
                                Str = Str.Replace(vbCr, "")
                                ' Text containing a period is treated as a decimal.
                                If Str.Contains(".") Then
                                    Dim res As Decimal = CType(Str, Decimal)
                                    DataGridView6.Rows(j).Cells(i).Value = String.Format("{0:n}", res)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView6.Rows(j).Cells(i).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView6.Rows(j).Cells(i).Value
                                End If
                            Catch ex As Exception
                                ' Writes the raw value when conversion or ToString fails.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView6.Rows(j).Cells(i).Value

                            End Try
                        Next
                    Next
                    Dim objSheet, objRange As Object
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    objRange = System.Reflection.Missing.Value
                    With objSheet
                        .Range("A1", objRange).EntireRow.Font.Bold = True
                        DataGridView6.SelectAll()
                        DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        ' Text form of DataGridView6's cells without header text.
                        Dim ClipboardTemp As String = TryCast(DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        ClipboardTemp = ClipboardTemp.Replace(vbCr, "")
                        Clipboard.SetText(ClipboardTemp, TextDataFormat.UnicodeText)
                        ' For 6 columns and 3 rows, the paste target is "A2:" & ConvertToLetter(6)
                        ' & "4".
                        .Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & DataGridView6.RowCount + 1, objRange).Select()
                        .Paste()
                        Clipboard.Clear()
                    End With
                    releaseObject1(objSheet)
                    ' Tab colour index 33.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Freezes the header row on the Friday sheet.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try
                        For i = 0 To NumericCol.Count - 1
                            ' Right-aligns each numeric column of the Friday sheet.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumericCol(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                    'Code for change the row's all which contains Percantage in the row
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim PerChk As String = Nothing
                        ' Starts the header scan at column 50.
                        Dim i As Integer = 50
                        Do
                            Dim PetcentV As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                            PerChk = CType(PetcentV.Value, String)

                            Try
                                ' Exact-case "Perc" match. An empty header throws and is passed
                                ' over.
                                If PerChk.Contains("Perc") Then
                                    Dim PerCell As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                                    PerCell.Select()
                                    Dim Per As Object
                                    Per = Globals.ThisAddIn.Application.Selection.Address
                                    Per = REMOVEALPHA(Per)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Per & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception
                            End Try
                            i = i - 1
                        Loop While i >= 1
                        ' Returns the selection to A1.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            ' The seventh grid goes to the sheet keyed "Saturday".
            Try
                ' No sheet is created for an empty DataGridView7.
                If DataGridView7.RowCount = 0 Then
                Else
                    Dim Wsd, WorkSheetFor_Duty As Object
                    Try

                        ' Adds the sheet after the AVSheet sheet, making it the active sheet.
                        WorkSheetFor_Duty = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        ' Fallback add when the first call throws.
                        Wsd = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim WsName As String
                    WsName = "Saturday"

                    Try
                        Dim ComplanceSheetName = ListOfSheetNames(WsName)
                        ' Renames from the value ListOfSheetNames returns. Errors keep the default
                        ' name.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ComplanceSheetName
                    Catch ex As Exception

                    End Try

                    For Col = 0 To Ds.Tables(0).Columns.Count - 1
                        ' Header from Ds.Tables(0).
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, Col + 1) = Ds.Tables(0).Columns(Col).ToString
                    Next
                    Dim NumericCol As New ArrayList
                    Try
                        For Each Xt As DataGridViewColumn In DataGridView7.Columns
                            If Xt.Tag = "N" Or Xt.Tag = "c" Or Xt.Tag = "D" Then
                                ' Records the indexes of numeric-tagged columns.
                                NumericCol.Add(Xt.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    For j As Integer = 0 To DataGridView7.Rows.Count - 1
                        Dim Str As String = Nothing
                        For i As Integer = 0 To DataGridView7.Columns.Count - 1
                            Try
                                ' Reads each DataGridView7 cell as text.
                                Str = DataGridView7.Rows(j).Cells(i).Value.ToString()
                                Str = Str.Replace(vbCr, "")
                                If Str.Contains(".") Then
                                    Dim res As Decimal = CType(Str, Decimal)
                                    ' Writes the "n" formatted value back into the grid cell.
                                    DataGridView7.Rows(j).Cells(i).Value = String.Format("{0:n}", res)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView7.Rows(j).Cells(i).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView7.Rows(j).Cells(i).Value
                                End If
                            Catch ex As Exception
                                ' Raw value fallback.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView7.Rows(j).Cells(i).Value

                            End Try
                        Next
                    Next
                    Dim objSheet, objRange As Object
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    objRange = System.Reflection.Missing.Value
                    With objSheet
                        .Range("A1", objRange).EntireRow.Font.Bold = True
                        DataGridView7.SelectAll()
                        DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        ' Clipboard text of DataGridView7's selection.
                        Dim ClipboardTemp As String = TryCast(DataGridView7.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        ClipboardTemp = ClipboardTemp.Replace(vbCr, "")
                        Clipboard.SetText(ClipboardTemp, TextDataFormat.UnicodeText)
                        ' A paste range covering DataGridView7's columns and rows, starting at A2.
                        .Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & DataGridView7.RowCount + 1, objRange).Select()
                        .Paste()
                        Clipboard.Clear()
                    End With
                    releaseObject1(objSheet)
                    ' Tab colour index 33.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Freezes the header row.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try
                        For i = 0 To NumericCol.Count - 1
                            ' Right-aligns the numeric columns.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumericCol(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                    'Code for change the row's all which contains Percantage in the row
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim PerChk As String = Nothing
                        ' Header scan from column 50 down to column 1.
                        Dim i As Integer = 50
                        Do
                            Dim PetcentV As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                            PerChk = CType(PetcentV.Value, String)

                            Try
                                ' Comma style for each header that contains "Perc".
                                If PerChk.Contains("Perc") Then
                                    Dim PerCell As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                                    PerCell.Select()
                                    Dim Per As Object
                                    Per = Globals.ThisAddIn.Application.Selection.Address
                                    Per = REMOVEALPHA(Per)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Per & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception
                            End Try
                            i = i - 1
                        Loop While i >= 1
                        ' Ends with A1 selected.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            ' The eighth grid goes to the sheet keyed "All", with the same steps as the day
            ' sheets.
            Try
                ' Skipped when DataGridView8 has no rows.
                If DataGridView8.RowCount = 0 Then
                Else
                    Dim Wsd, WorkSheetFor_Duty As Object
                    Try

                        ' Adds the sheet after the AVSheet sheet.
                        WorkSheetFor_Duty = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        ' If that throws, adds the sheet through the add-in Application instead.
                        Wsd = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim WsName As String
                    WsName = "All"

                    Try
                        Dim ComplanceSheetName = ListOfSheetNames(WsName)
                        ' The name comes from ListOfSheetNames("All"), and rename errors are
                        ' ignored.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ComplanceSheetName
                    Catch ex As Exception

                    End Try

                    For Col = 0 To Ds.Tables(0).Columns.Count - 1
                        ' Like the day sheets, this header comes from Ds.Tables(0).
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, Col + 1) = Ds.Tables(0).Columns(Col).ToString
                    Next
                    Dim NumericCol As New ArrayList
                    Try
                        For Each Xt As DataGridViewColumn In DataGridView8.Columns
                            If Xt.Tag = "N" Or Xt.Tag = "c" Or Xt.Tag = "D" Then
                                ' Index of a numeric-tagged DataGridView8 column.
                                NumericCol.Add(Xt.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    For j As Integer = 0 To DataGridView8.Rows.Count - 1
                        Dim Str As String = Nothing
                        For i As Integer = 0 To DataGridView8.Columns.Count - 1
                            Try
                                ' Cell text. A Nothing value goes to the Catch.
                                Str = DataGridView8.Rows(j).Cells(i).Value.ToString()
                                Str = Str.Replace(vbCr, "")
                                If Str.Contains(".") Then
                                    Dim res As Decimal = CType(Str, Decimal)
                                    ' Grid cell rewritten in the "n" format.
                                    DataGridView8.Rows(j).Cells(i).Value = String.Format("{0:n}", res)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView8.Rows(j).Cells(i).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView8.Rows(j).Cells(i).Value
                                End If
                            Catch ex As Exception
                                ' Raw value fallback.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView8.Rows(j).Cells(i).Value

                            End Try
                        Next
                    Next
                    Dim objSheet, objRange As Object
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    objRange = System.Reflection.Missing.Value
                    With objSheet
                        .Range("A1", objRange).EntireRow.Font.Bold = True
                        DataGridView8.SelectAll()
                        DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        ' Text of DataGridView8's cells without headers.
                        Dim ClipboardTemp As String = TryCast(DataGridView8.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        ClipboardTemp = ClipboardTemp.Replace(vbCr, "")
                        Clipboard.SetText(ClipboardTemp, TextDataFormat.UnicodeText)
                        ' The paste range spans DataGridView8's columns and RowCount + 1 rows.
                        .Range("A2:" & ConvertToLetter(DataGridView8.ColumnCount) & DataGridView8.RowCount + 1, objRange).Select()
                        .Paste()
                        Clipboard.Clear()
                    End With
                    releaseObject1(objSheet)
                    ' Tab colour index 33.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Freezes the header row of the All sheet.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try
                        For i = 0 To NumericCol.Count - 1
                            ' Right-aligns the numeric columns.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumericCol(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                    'Code for change the row's all which contains Percantage in the row
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim PerChk As String = Nothing
                        ' Scans the headers from column 50.
                        Dim i As Integer = 50
                        Do
                            Dim PetcentV As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                            PerChk = CType(PetcentV.Value, String)

                            Try
                                ' Comma style for headers containing "Perc" in that exact casing.
                                If PerChk.Contains("Perc") Then
                                    Dim PerCell As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                                    PerCell.Select()
                                    Dim Per As Object
                                    Per = Globals.ThisAddIn.Application.Selection.Address
                                    Per = REMOVEALPHA(Per)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Per & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception
                            End Try
                            i = i - 1
                        Loop While i >= 1
                        ' Leaves A1 selected on the All sheet.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try


            ' The ninth grid goes to a sheet named "Statistics". Unlike the others, its name does
            ' not go through ListOfSheetNames, and its header comes from cDs rather than Ds.
            Try
                ' Skipped when DataGridView9 is empty.
                If DataGridView9.RowCount = 0 Then
                Else
                    Dim Wsd, WorkSheetFor_Duty As Object
                    Try

                        ' Adds the sheet after the AVSheet sheet; Excel activates it.
                        WorkSheetFor_Duty = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        ' If that throws, adds the sheet through the add-in Application instead.
                        Wsd = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim WsName, WSN As String
                    WsName = "Statistics"
                    WSN = WsName

                    Try
                        ' Tries the plain name "Statistics" first.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = WSN
                    Catch ex As Exception
                        ' If that name is taken, appends the current clock second; at 42 seconds
                        ' past the minute the sheet becomes "Statistics_42". If that name also
                        ' exists, the error leaves this Catch and the Try around this grid skips
                        ' the rest of the Statistics export.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = (WSN) & "_" & Now.Second
                    End Try
                    ' Header row from the columns of cDs.Tables(0).
                    For Col = 0 To cDs.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, Col + 1) = cDs.Tables(0).Columns(Col).ToString
                    Next
                    Dim NumericCol As New ArrayList
                    Try
                        For Each Xt As DataGridViewColumn In DataGridView9.Columns
                            ' The same case-insensitive numeric Tag test on DataGridView9.
                            If Xt.Tag = "N" Or Xt.Tag = "c" Or Xt.Tag = "D" Then
                                NumericCol.Add(Xt.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    For j As Integer = 0 To DataGridView9.Rows.Count - 1
                        Dim Str As String = Nothing
                        For i As Integer = 0 To DataGridView9.Columns.Count - 1
                            Try
                                ' Reads each DataGridView9 cell's text. A Nothing value goes to
                                ' the Catch.
                                Str = DataGridView9.Rows(j).Cells(i).Value.ToString()
                                Str = Str.Replace(vbCr, "")
                                If Str.Contains(".") Then
                                    Dim res As Decimal = CType(Str, Decimal)
                                    ' The grid cell is rewritten in the "n" format before the
                                    ' sheet write.
                                    DataGridView9.Rows(j).Cells(i).Value = String.Format("{0:n}", res)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView9.Rows(j).Cells(i).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView9.Rows(j).Cells(i).Value
                                End If
                            Catch ex As Exception
                                ' Raw value when reading or conversion fails.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView9.Rows(j).Cells(i).Value

                            End Try
                        Next
                    Next
                    Dim objSheet, objRange As Object
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    objRange = System.Reflection.Missing.Value
                    With objSheet
                        .Range("A1", objRange).EntireRow.Font.Bold = True
                        DataGridView9.SelectAll()
                        DataGridView9.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        ' Text of DataGridView9's cells without header text.
                        Dim ClipboardTemp As String = TryCast(DataGridView9.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        ClipboardTemp = ClipboardTemp.Replace(vbCr, "")
                        Clipboard.SetText(ClipboardTemp, TextDataFormat.UnicodeText)
                        ' The paste range starts at A2 and ends at row RowCount + 1 of
                        ' DataGridView9.
                        .Range("A2:" & ConvertToLetter(DataGridView9.ColumnCount) & DataGridView9.RowCount + 1, objRange).Select()
                        .Paste()
                        Clipboard.Clear()
                    End With
                    releaseObject1(objSheet)
                    ' Tab colour index 33, as on the day sheets.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Freezes the Statistics header row, with row 2 selected.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    ' Centers the header row both ways. Bold and a final autofit follow.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try
                        For i = 0 To NumericCol.Count - 1
                            ' Right-aligns the numeric Statistics columns.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumericCol(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                    'Code for change the row's all which contains Percantage in the row
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim PerChk As String = Nothing
                        ' The same 50-column header scan, right to left.
                        Dim i As Integer = 50
                        Do
                            Dim PetcentV As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                            PerChk = CType(PetcentV.Value, String)

                            Try
                                ' Comma style for every header that contains "Perc".
                                If PerChk.Contains("Perc") Then
                                    Dim PerCell As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i)
                                    PerCell.Select()
                                    Dim Per As Object
                                    Per = Globals.ThisAddIn.Application.Selection.Address
                                    Per = REMOVEALPHA(Per)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Per & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception
                            End Try
                            i = i - 1
                        Loop While i >= 1
                        ' Leaves A1 selected on the Statistics sheet.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            ' Closes the form once every grid has been handled. The sheets already built stay in
            ' the workbook.
            Me.Close()
            ' Runs after Close. If Close throws, the outer Catch skips this call, but the two
            ' settings below are still restored.
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception

        End Try
        ' This line is outside the outer Try, so alerts come back on whether or not any part of
        ' the export failed.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        ' Turns screen updating back on so Excel redraws the finished sheets.
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub



End Class
