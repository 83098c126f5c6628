' Copies the contents of six grids on this form (four quadrants, "All" and "Statistics") into new
' worksheets of the active workbook, using the add-in's Excel application. Each grid gets its own
' worksheet and a name looked up in GlobalVariable1.ListOfSheetNames, and that name is recorded in
' AryClassifyFld and AryClassifyDel. Every step works on Application.ActiveSheet, so it relies on
' Worksheets.Add leaving the new worksheet active. Headers come from GlobalVariable1.Ds.Tables(0),
' data goes in through the clipboard, and then the sheet is formatted. Each grid's block has its
' own Try that swallows errors, so a failure in one does not stop the others; the form then
' closes.
Option Compare Text

Imports WINCER_GRD.WINCER_GRD
Imports WINCER_TAB.TabControl
Imports System.Data.OleDb
Imports System.Net.Mail
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.Workbook
Imports System.Globalization.CultureInfo
Imports Microsoft.Office.Core

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the grids in a fixed order, DataGridView1 to DataGridView6. Each new worksheet is
    ''' placed after the GlobalVariable1.AVSheet worksheet, so a worksheet added later sits nearer
    ''' to it than one added earlier. Option Compare Text at the top of the file makes the "="
    ''' comparisons on column tags ignore case, but it has no effect on String.Contains.
    ''' </summary>
    Public Sub ExportToExcel()

        ' This outer handler is empty, so any error that escapes the six inner blocks also skips
        ' Close and the menu refresh at the end. The user then sees no message.
        Try
            Dim StrClassify As String
            Dim Classify_SheetName As String

            Dim j As Integer
            Dim ErrorMsg As String = ""

            Dim xlWorkSheet As Object

            ' Alerts and screen updating are turned off before any worksheet is touched, so the
            ' many Select calls below are not redrawn one by one. Neither setting is changed back
            ' anywhere in this method.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            ' Quadrants Export 

            Try


                ' An empty grid only shows a message and no worksheet is created, so nothing is
                ' added to AryClassifyFld or AryClassifyDel for that quadrant.
                If DataGridView1.RowCount = 0 Then
                    MessageBox.Show("Quadrant 1 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else


                    Try
                        ' Worksheets.Add puts the new worksheet just after the one named by
                        ' GlobalVariable1.AVSheet and makes it the active worksheet. All of the
                        ' ActiveSheet calls below depend on that.
                        xlWorkSheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                    Catch ex As Exception

                        ' Used if the preferred workbook or worksheet cannot be reached. Add with
                        ' no arguments puts the new worksheet before the current active one, and
                        ' it still becomes active.
                        xlWorkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add
                    End Try

                    StrClassify = "Quadrant1"

                    ''''''''''''''''''''''''''sheet name change'''''''''''''''''''''''''''''''''''''

                    Try
                        ' If "Quadrant1" is not a key in ListOfSheetNames, or the rename fails,
                        ' the empty Catch skips the two list additions. The worksheet then keeps
                        ' the default name Excel gave it.
                        Classify_SheetName = GlobalVariable1.ListOfSheetNames(StrClassify)

                        ' Renames the active worksheet rather than xlWorkSheet. These are the same
                        ' worksheet only because Add made it active.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = Classify_SheetName
                        GlobalVariable1.AryClassifyFld.Add(Classify_SheetName)
                        GlobalVariable1.AryClassifyDel.Add(Classify_SheetName)
                    Catch
                    End Try

                    ' The header row always comes from Ds.Tables(0), not from DataGridView1's own
                    ' columns. If the two differ in width, the header and data columns no longer
                    ' line up.
                    For j = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = GlobalVariable1.Ds.Tables(0).Columns(j).ToString

                    Next

                    '********added for format columns in right alignment

                    Dim columnsToRight As New ArrayList()

                    Try
                        For Each column As DataGridViewColumn In DataGridView1.Columns

                            ' Tag is an Object, so this is a late-bound comparison that follows
                            ' Option Compare Text. A tag of "n", "C" or "d" therefore also
                            ' matches. A Nothing tag compares as an empty string and is not
                            ' matched.
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then

                                columnsToRight.Add(column.Index)
                            End If

                        Next
                    Catch ex As Exception

                    End Try


                    ' Writes each grid cell into the worksheet one at a time, from row 2 down.
                    ' Grid row k goes to worksheet row k + 2 and grid column j to column j + 1, so
                    ' grid cell (0, 0) lands in A2.
                    For k = 0 To DataGridView1.Rows.Count - 1

                        For j = 0 To DataGridView1.Columns.Count - 1
                            Try

                                ' A cell whose Value is Nothing throws here, and the Catch below
                                ' writes that Nothing to the worksheet cell. Carriage returns are
                                ' taken out before the check for a dot.
                                ErrorMsg = DataGridView1.Rows(k).Cells(j).Value.ToString()
                                ErrorMsg = ErrorMsg.Replace(Chr(13), "")

                                ' Only text containing a dot is treated as a decimal. "12" is
                                ' written as it is, while "abc.def" makes CDec throw and falls
                                ' through to the Catch with its raw value.
                                If ErrorMsg.Contains(".") Then

                                    Dim num As Decimal

                                    num = CDec(ErrorMsg)

                                    ' The formatted text also replaces the grid cell's own value.
                                    ' For example, "1234.5" becomes "1,234.50" under a culture
                                    ' with comma grouping and dot decimals, and the clipboard copy
                                    ' below then carries that text.
                                    DataGridView1.Rows(k).Cells(j).Value = String.Format("{0:n}", num)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView1.Rows(k).Cells(j).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView1.Rows(k).Cells(j).Value

                                End If

                            Catch ex As Exception

                                ' The fallback writes the untouched grid value. That covers values
                                ' CDec cannot parse as well as Nothing values.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView1.Rows(k).Cells(j).Value
                            End Try
                        Next
                    Next


                    xlWorkSheet = Globals.ThisAddIn.Application.ActiveSheet
                    ' Missing.Value stands for an omitted second argument, so Range("A1", Missing)
                    ' is just cell A1. From there, EntireRow makes the whole first row bold.
                    Dim xlGrayHackground As Object = System.Reflection.Missing.Value
                    xlWorkSheet.Range("A1", xlGrayHackground).EntireRow.Font.Bold = True
                    '*************** read data GridView1 
                    DataGridView1.SelectAll()

                    ' Copying without header text means the clipboard holds only data rows. The
                    ' header row written above is not duplicated into row 2.
                    DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    Dim dataObj As String
                    ' GetClipboardContent follows the SelectAll just above, so every cell is
                    ' included. The data comes back as tab-separated text with one line per row.
                    dataObj = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ' Removes the carriage return from each CRLF row break, so "a<TAB>b CR LF
                    ' c<TAB>d" becomes "a<TAB>b LF c<TAB>d". Excel still splits the rows at the
                    ' line feed.
                    dataObj = dataObj.Replace(Chr(13), "")
                    Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)

                    ' In VB, "+" binds tighter than "&". With 10 rows, RowCount + 1 adds "11"
                    ' after the column letter, not "101". The range spans the same cells the
                    ' cell-by-cell loop already filled.
                    xlWorkSheet.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, xlGrayHackground).Select()

                    ' Paste writes the clipboard text into the selection on top of the values
                    ' written one by one above. The Clear that follows empties the user's
                    ' clipboard.
                    xlWorkSheet.Paste()
                    Clipboard.Clear()


                    ' After this call the code no longer uses xlWorkSheet and reaches the
                    ' worksheet only through ActiveSheet.
                    releaseObject1(xlWorkSheet)

                    '********added for format columns in right alignment
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    ' Autofit is run once before the alignment changes and again after the header
                    ' row is formatted.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    ' Everything used on the worksheet starts out top and left aligned. The
                    ' numeric columns are made right aligned further down.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    ' Selecting row 2 before setting FreezePanes freezes everything above it. Row
                    ' 1, the header, then stays visible while the data scrolls.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    'Format Columns

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    ' The header row is centred after the UsedRange was left aligned, so row 1
                    ' ends up centred. Only the right-aligned columns below change that for their
                    ' own header cells.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    ' Run again so column widths take account of the bold, centred header text.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try

                        For i As Integer = 0 To columnsToRight.Count - 1


                            ' columnsToRight holds 0-based grid indexes, while worksheet columns
                            ' count from 1. Grid column 0 is worksheet column 1 (A), and grid
                            ' index 3 is column 4 (D).
                            Globals.ThisAddIn.Application.ActiveSheet.columns(columnsToRight(i) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            ' Setting the whole column to right aligned also overrides the
                            ' centring of that column's header cell.
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                        Next i

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    Catch ex As Exception

                    End Try

                    Try

                        ' Selecting all cells has no effect on the loop below, because it
                        ' addresses header cells directly by column number.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim Perc_cellvalue As String = Nothing
                        ' The scan walks from column 50 down to column 1. Header cells past column
                        ' 50 are never checked.
                        Dim PercCounter As Integer = 50

                        Do


                            ' An empty header cell gives Nothing here. The Contains call below
                            ' then throws, and the inner Try catches it, so the loop moves on to
                            ' the next column.
                            Perc_cellvalue = CType(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Value, String)


                            Try
                                ' String.Contains is case-sensitive whatever Option Compare says,
                                ' so a header with "perc" in lower case is not matched.
                                If Perc_cellvalue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Select()

                                    Dim StrCellAdd As Object
                                    ' Selection.Address of the selected header cell is passed to
                                    ' GlobalVariable1.REMOVEALPHA. Whatever that returns is used
                                    ' as the key for the Columns call.
                                    StrCellAdd = Globals.ThisAddIn.Application.Selection.Address
                                    StrCellAdd = GlobalVariable1.REMOVEALPHA(StrCellAdd)

                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & StrCellAdd & "").EntireColumn.Select()
                                    ' Applies the workbook's built-in "Comma" style to the whole
                                    ' column that has the matching header.
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                            PercCounter = PercCounter - 1
                        Loop While PercCounter >= 1

                        ' Application.Cells refers to the active worksheet, so this puts the
                        ' cursor back on A1 of the worksheet just built.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                End If 'rowcount

            Catch ex As Exception

            End Try

            ''''''' Export Quadrant 2

            ' Quadrants Export 

            Try


                ' Same steps as Quadrant 1, using DataGridView2 and the "Quadrant2" key.
                If DataGridView2.RowCount = 0 Then
                    MessageBox.Show("Quadrant 2 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else


                    Try
                        ' This worksheet is added after AVSheet again, which places it between
                        ' AVSheet and the Quadrant 1 worksheet.
                        xlWorkSheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                    Catch ex As Exception

                        xlWorkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add
                    End Try

                    StrClassify = "Quadrant2"

                    ''''''''''''''''''''''''''sheet name change'''''''''''''''''''''''''''''''''''''

                    Try
                        ' A missing "Quadrant2" key leaves the default worksheet name in place,
                        ' and neither list gets an entry.
                        Classify_SheetName = GlobalVariable1.ListOfSheetNames(StrClassify)

                        Globals.ThisAddIn.Application.ActiveSheet.Name = Classify_SheetName
                        GlobalVariable1.AryClassifyFld.Add(Classify_SheetName)
                        GlobalVariable1.AryClassifyDel.Add(Classify_SheetName)
                    Catch
                    End Try

                    ' The header comes from the same Ds.Tables(0) as Quadrant 1, not from
                    ' DataGridView2's columns.
                    For j = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = GlobalVariable1.Ds.Tables(0).Columns(j).ToString

                    Next

                    '********added for format columns in right alignment

                    Dim columnsToRight As New ArrayList()

                    Try
                        For Each column As DataGridViewColumn In DataGridView2.Columns

                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then

                                columnsToRight.Add(column.Index)
                            End If

                        Next
                    Catch ex As Exception

                    End Try


                    For k = 0 To DataGridView2.Rows.Count - 1

                        For j = 0 To DataGridView2.Columns.Count - 1
                            Try

                                ' As in Quadrant 1, a Nothing value throws and is written
                                ' unchanged by the Catch.
                                ErrorMsg = DataGridView2.Rows(k).Cells(j).Value.ToString()
                                ErrorMsg = ErrorMsg.Replace(Chr(13), "")

                                If ErrorMsg.Contains(".") Then

                                    Dim num As Decimal

                                    num = CDec(ErrorMsg)

                                    ' Reformatting changes the value stored in DataGridView2
                                    ' itself. If the form were shown again, its cells would
                                    ' display the formatted text.
                                    DataGridView2.Rows(k).Cells(j).Value = String.Format("{0:n}", num)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView2.Rows(k).Cells(j).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView2.Rows(k).Cells(j).Value

                                End If

                            Catch ex As Exception

                                Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView2.Rows(k).Cells(j).Value
                            End Try
                        Next
                    Next


                    xlWorkSheet = Globals.ThisAddIn.Application.ActiveSheet
                    Dim xlGrayHackground As Object = System.Reflection.Missing.Value
                    xlWorkSheet.Range("A1", xlGrayHackground).EntireRow.Font.Bold = True
                    '*************** read data GridView2 
                    DataGridView2.SelectAll()

                    DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    Dim dataObj As String
                    dataObj = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ' Removing CR keeps the LF row breaks. A grid with 3 rows gives 3 lines of
                    ' tab-separated text.
                    dataObj = dataObj.Replace(Chr(13), "")
                    Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)

                    ' With 25 rows in DataGridView2, the range ends on row 26 of the column letter
                    ' returned by ConvertToLetter.
                    xlWorkSheet.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, xlGrayHackground).Select()

                    xlWorkSheet.Paste()
                    Clipboard.Clear()


                    ' From here on, the code reaches the Quadrant 2 worksheet only as ActiveSheet.
                    releaseObject1(xlWorkSheet)

                    '********added for format columns in right alignment
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    'Format Columns

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try

                        For i As Integer = 0 To columnsToRight.Count - 1


                            ' Each stored index is shifted up by one. A grid index of 0 formats
                            ' column A, which the step above had just left aligned.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(columnsToRight(i) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                        Next i

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    Catch ex As Exception

                    End Try

                    Try

                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim Perc_cellvalue As String = Nothing
                        ' Starts the header scan again at column 50, because each block keeps its
                        ' own counter.
                        Dim PercCounter As Integer = 50

                        Do


                            Perc_cellvalue = CType(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Value, String)


                            Try
                                ' Header cells without the text are skipped, and empty ones throw
                                ' inside the inner Try.
                                If Perc_cellvalue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Select()

                                    Dim StrCellAdd As Object
                                    StrCellAdd = Globals.ThisAddIn.Application.Selection.Address
                                    StrCellAdd = GlobalVariable1.REMOVEALPHA(StrCellAdd)

                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & StrCellAdd & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                            PercCounter = PercCounter - 1
                        Loop While PercCounter >= 1

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                End If 'rowcount

            Catch ex As Exception

            End Try

            '''''''' Export Quadrant 3
            ' Quadrants Export 

            Try


                ' Same steps as Quadrant 1, using DataGridView3 and the "Quadrant3" key.
                If DataGridView3.RowCount = 0 Then
                    MessageBox.Show("Quadrant 3 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else


                    Try
                        ' If this Add throws, the fallback Add places the worksheet before
                        ' whichever worksheet is active at that moment, which is most likely the
                        ' Quadrant 2 worksheet.
                        xlWorkSheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                    Catch ex As Exception

                        xlWorkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add
                    End Try

                    StrClassify = "Quadrant3"

                    ''''''''''''''''''''''''''sheet name change'''''''''''''''''''''''''''''''''''''

                    Try
                        ' A failed lookup or rename here is silent, just as in the earlier
                        ' quadrants.
                        Classify_SheetName = GlobalVariable1.ListOfSheetNames(StrClassify)

                        Globals.ThisAddIn.Application.ActiveSheet.Name = Classify_SheetName
                        GlobalVariable1.AryClassifyFld.Add(Classify_SheetName)
                        GlobalVariable1.AryClassifyDel.Add(Classify_SheetName)
                    Catch
                    End Try

                    For j = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = GlobalVariable1.Ds.Tables(0).Columns(j).ToString

                    Next

                    '********added for format columns in right alignment

                    Dim columnsToRight As New ArrayList()

                    Try
                        For Each column As DataGridViewColumn In DataGridView3.Columns

                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then

                                columnsToRight.Add(column.Index)
                            End If

                        Next
                    Catch ex As Exception

                    End Try


                    For k = 0 To DataGridView3.Rows.Count - 1

                        For j = 0 To DataGridView3.Columns.Count - 1
                            Try

                                ' Carriage returns inside a cell are taken out before the dot
                                ' check. The later clipboard copy strips them again from the whole
                                ' text.
                                ErrorMsg = DataGridView3.Rows(k).Cells(j).Value.ToString()
                                ErrorMsg = ErrorMsg.Replace(Chr(13), "")

                                If ErrorMsg.Contains(".") Then

                                    Dim num As Decimal

                                    num = CDec(ErrorMsg)

                                    ' CDec and "{0:n}" both follow the current culture. The same
                                    ' text can therefore parse or fail differently on another
                                    ' regional setting.
                                    DataGridView3.Rows(k).Cells(j).Value = String.Format("{0:n}", num)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView3.Rows(k).Cells(j).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView3.Rows(k).Cells(j).Value

                                End If

                            Catch ex As Exception

                                Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView3.Rows(k).Cells(j).Value
                            End Try
                        Next
                    Next


                    xlWorkSheet = Globals.ThisAddIn.Application.ActiveSheet
                    Dim xlGrayHackground As Object = System.Reflection.Missing.Value
                    xlWorkSheet.Range("A1", xlGrayHackground).EntireRow.Font.Bold = True
                    '*************** read data GridView3 
                    DataGridView3.SelectAll()

                    DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    Dim dataObj As String
                    dataObj = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    dataObj = dataObj.Replace(Chr(13), "")
                    Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)

                    ' The paste range is sized from DataGridView3, while the header width came
                    ' from Ds.Tables(0).
                    xlWorkSheet.Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, xlGrayHackground).Select()

                    xlWorkSheet.Paste()
                    Clipboard.Clear()


                    releaseObject1(xlWorkSheet)

                    '********added for format columns in right alignment
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    'Format Columns

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try

                        For i As Integer = 0 To columnsToRight.Count - 1


                            ' Right alignment is applied one column at a time, and
                            ' Selection.entirecolumn keeps the selection at full-column width.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(columnsToRight(i) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                        Next i

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    Catch ex As Exception

                    End Try

                    Try

                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim Perc_cellvalue As String = Nothing
                        ' The scan covers header columns 50 down to 1 of the Quadrant 3 worksheet.
                        Dim PercCounter As Integer = 50

                        Do


                            ' CType of an empty header cell gives Nothing, which is handled by the
                            ' inner Try below.
                            Perc_cellvalue = CType(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Value, String)


                            Try
                                If Perc_cellvalue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Select()

                                    Dim StrCellAdd As Object
                                    StrCellAdd = Globals.ThisAddIn.Application.Selection.Address
                                    StrCellAdd = GlobalVariable1.REMOVEALPHA(StrCellAdd)

                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & StrCellAdd & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                            PercCounter = PercCounter - 1
                        Loop While PercCounter >= 1

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                End If 'rowcount

            Catch ex As Exception

            End Try

            '''''''''''' Export Quadrant 4
            Try


                ' Same steps as Quadrant 1, using DataGridView4 and the "Quadrant4" key.
                If DataGridView4.RowCount = 0 Then
                    MessageBox.Show("Quadrant 4 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else


                    Try
                        ' The new worksheet again goes straight after AVSheet, ahead of the three
                        ' quadrant worksheets added before it.
                        xlWorkSheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                    Catch ex As Exception

                        xlWorkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add
                    End Try

                    StrClassify = "Quadrant4"

                    ''''''''''''''''''''''''''sheet name change'''''''''''''''''''''''''''''''''''''

                    Try
                        Classify_SheetName = GlobalVariable1.ListOfSheetNames(StrClassify)

                        Globals.ThisAddIn.Application.ActiveSheet.Name = Classify_SheetName
                        GlobalVariable1.AryClassifyFld.Add(Classify_SheetName)
                        GlobalVariable1.AryClassifyDel.Add(Classify_SheetName)
                    Catch
                    End Try

                    For j = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = GlobalVariable1.Ds.Tables(0).Columns(j).ToString

                    Next

                    '********added for format columns in right alignment

                    Dim columnsToRight As New ArrayList()

                    Try
                        For Each column As DataGridViewColumn In DataGridView4.Columns

                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then

                                columnsToRight.Add(column.Index)
                            End If

                        Next
                    Catch ex As Exception

                    End Try


                    For k = 0 To DataGridView4.Rows.Count - 1

                        For j = 0 To DataGridView4.Columns.Count - 1
                            Try

                                ' The same Nothing handling applies here: the Catch writes the raw
                                ' value.
                                ErrorMsg = DataGridView4.Rows(k).Cells(j).Value.ToString()
                                ErrorMsg = ErrorMsg.Replace(Chr(13), "")

                                If ErrorMsg.Contains(".") Then

                                    Dim num As Decimal

                                    num = CDec(ErrorMsg)

                                    DataGridView4.Rows(k).Cells(j).Value = String.Format("{0:n}", num)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView4.Rows(k).Cells(j).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView4.Rows(k).Cells(j).Value

                                End If

                            Catch ex As Exception

                                Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView4.Rows(k).Cells(j).Value
                            End Try
                        Next
                    Next


                    xlWorkSheet = Globals.ThisAddIn.Application.ActiveSheet
                    Dim xlGrayHackground As Object = System.Reflection.Missing.Value
                    xlWorkSheet.Range("A1", xlGrayHackground).EntireRow.Font.Bold = True
                    '*************** read data GridView4 
                    DataGridView4.SelectAll()

                    DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    Dim dataObj As String
                    dataObj = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    dataObj = dataObj.Replace(Chr(13), "")
                    Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)

                    ' With 1 row in DataGridView4, RowCount + 1 is 2, so the range is a single row
                    ' starting and ending on row 2.
                    xlWorkSheet.Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, xlGrayHackground).Select()

                    xlWorkSheet.Paste()
                    Clipboard.Clear()


                    releaseObject1(xlWorkSheet)

                    '********added for format columns in right alignment
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    'Format Columns

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try

                        For i As Integer = 0 To columnsToRight.Count - 1


                            ' Each numeric column of DataGridView4 is right aligned across the
                            ' whole worksheet column.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(columnsToRight(i) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                        Next i

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    Catch ex As Exception

                    End Try

                    Try

                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim Perc_cellvalue As String = Nothing
                        ' The header scan restarts from column 50 for this worksheet.
                        Dim PercCounter As Integer = 50

                        Do


                            Perc_cellvalue = CType(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Value, String)


                            Try
                                If Perc_cellvalue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Select()

                                    Dim StrCellAdd As Object
                                    StrCellAdd = Globals.ThisAddIn.Application.Selection.Address
                                    StrCellAdd = GlobalVariable1.REMOVEALPHA(StrCellAdd)

                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & StrCellAdd & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                            PercCounter = PercCounter - 1
                        Loop While PercCounter >= 1

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                End If 'rowcount

            Catch ex As Exception

            End Try

            ''' Export ALL
            Try


                ' The "All" grid follows the same steps as the quadrants, using DataGridView5.
                If DataGridView5.RowCount = 0 Then
                    MessageBox.Show("All : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else


                    Try
                        ' Like every block, this leaves the new worksheet active for everything
                        ' that follows.
                        xlWorkSheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                    Catch ex As Exception

                        xlWorkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add
                    End Try

                    ' "All" is the ListOfSheetNames key for this worksheet.
                    StrClassify = "All"

                    ''''''''''''''''''''''''''sheet name change'''''''''''''''''''''''''''''''''''''

                    Try
                        Classify_SheetName = GlobalVariable1.ListOfSheetNames(StrClassify)

                        Globals.ThisAddIn.Application.ActiveSheet.Name = Classify_SheetName
                        GlobalVariable1.AryClassifyFld.Add(Classify_SheetName)
                        GlobalVariable1.AryClassifyDel.Add(Classify_SheetName)
                    Catch
                    End Try

                    For j = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = GlobalVariable1.Ds.Tables(0).Columns(j).ToString

                    Next

                    '********added for format columns in right alignment

                    Dim columnsToRight As New ArrayList()

                    Try
                        For Each column As DataGridViewColumn In DataGridView5.Columns

                            ' Tag matching ignores case here too, because of Option Compare Text.
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then

                                columnsToRight.Add(column.Index)
                            End If

                        Next
                    Catch ex As Exception

                    End Try


                    For k = 0 To DataGridView5.Rows.Count - 1

                        For j = 0 To DataGridView5.Columns.Count - 1
                            Try

                                ErrorMsg = DataGridView5.Rows(k).Cells(j).Value.ToString()
                                ErrorMsg = ErrorMsg.Replace(Chr(13), "")

                                If ErrorMsg.Contains(".") Then

                                    Dim num As Decimal

                                    num = CDec(ErrorMsg)

                                    ' The reformatted text is stored back into DataGridView5
                                    ' before the paste reads it.
                                    DataGridView5.Rows(k).Cells(j).Value = String.Format("{0:n}", num)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView5.Rows(k).Cells(j).Value
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView5.Rows(k).Cells(j).Value

                                End If

                            Catch ex As Exception

                                Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView5.Rows(k).Cells(j).Value
                            End Try
                        Next
                    Next


                    xlWorkSheet = Globals.ThisAddIn.Application.ActiveSheet
                    Dim xlGrayHackground As Object = System.Reflection.Missing.Value
                    xlWorkSheet.Range("A1", xlGrayHackground).EntireRow.Font.Bold = True
                    '*************** read data GridView5 
                    DataGridView5.SelectAll()

                    DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    Dim dataObj As String
                    dataObj = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    dataObj = dataObj.Replace(Chr(13), "")
                    Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)

                    ' The row count goes into the address as a number: 100 rows gives a range
                    ' ending on row 101.
                    xlWorkSheet.Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, xlGrayHackground).Select()

                    xlWorkSheet.Paste()
                    Clipboard.Clear()


                    releaseObject1(xlWorkSheet)

                    '********added for format columns in right alignment
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    'Format Columns

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try

                        For i As Integer = 0 To columnsToRight.Count - 1


                            Globals.ThisAddIn.Application.ActiveSheet.columns(columnsToRight(i) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                        Next i

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    Catch ex As Exception

                    End Try

                    Try

                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim Perc_cellvalue As String = Nothing
                        ' The header scan for the "All" worksheet runs from column 50 down to 1.
                        Dim PercCounter As Integer = 50

                        Do


                            Perc_cellvalue = CType(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Value, String)


                            Try
                                If Perc_cellvalue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Select()

                                    Dim StrCellAdd As Object
                                    StrCellAdd = Globals.ThisAddIn.Application.Selection.Address
                                    StrCellAdd = GlobalVariable1.REMOVEALPHA(StrCellAdd)

                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & StrCellAdd & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                            PercCounter = PercCounter - 1
                        Loop While PercCounter >= 1

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                End If 'rowcount

            Catch ex As Exception

            End Try

            'FOR STATISTICS------------------------------

            Try


                ' Same steps as the quadrant blocks, with two differences. No cell-by-cell loop
                ' runs, so values reach the sheet only through the paste. The first five header
                ' cells are also replaced by fixed names before the Perc scan.
                If DataGridView6.RowCount = 0 Then
                    ' With no statistics rows, no Statistics worksheet is created, and the code
                    ' goes straight to Close below.
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else

                    Try
                        xlWorkSheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                    Catch ex As Exception

                        xlWorkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add
                    End Try

                    ' "Statistics" is the ListOfSheetNames key for this worksheet.
                    StrClassify = "Statistics"

                    ''''''''''''''''''''''''''sheet name change'''''''''''''''''''''''''''''''''''''

                    Try
                        Classify_SheetName = GlobalVariable1.ListOfSheetNames(StrClassify)

                        Globals.ThisAddIn.Application.ActiveSheet.Name = Classify_SheetName
                        GlobalVariable1.AryClassifyFld.Add(Classify_SheetName)
                        GlobalVariable1.AryClassifyDel.Add(Classify_SheetName)
                    Catch
                    End Try

                    ' These header names from Ds.Tables(0) are wiped by ClearContents just after.
                    ' Only the five fixed names below stay in row 1.
                    Try

                        For j = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = GlobalVariable1.Ds.Tables(0).Columns(j).ToString

                        Next

                    Catch ex As Exception

                    End Try
                    ' Clearing row 1 also removes any Ds.Tables(0) header past column E. After the
                    ' five names are written, row 1 holds text only in A1 to E1.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(1).ClearContents()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Value = "Rule"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 2).Value = "Count"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 3).Value = "Perc_Count"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 4).Value = "Sum_PrimaryFld"
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 5).Value = "Perc_PrimaryFld"
                    '********added for format columns in right alignment

                    Dim columnsToRight As New ArrayList()

                    Try
                        For Each column As DataGridViewColumn In DataGridView6.Columns

                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then

                                columnsToRight.Add(column.Index)
                            End If

                        Next
                    Catch ex As Exception

                    End Try


                    ' Because there is no cell loop, DataGridView6 values are not reformatted. The
                    ' paste carries the grid's own clipboard text.
                    xlWorkSheet = Globals.ThisAddIn.Application.ActiveSheet
                    Dim xlGrayHackground As Object = System.Reflection.Missing.Value
                    xlWorkSheet.Range("A1", xlGrayHackground).EntireRow.Font.Bold = True
                    'read data GridView6 
                    DataGridView6.SelectAll()

                    DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    Dim dataObj As String
                    dataObj = TryCast(DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    dataObj = dataObj.Replace(Chr(13), "")
                    Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)

                    ' With 5 statistic rows, the range ends on row 6.
                    xlWorkSheet.Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & DataGridView6.RowCount + 1, xlGrayHackground).Select()

                    xlWorkSheet.Paste()
                    Clipboard.Clear()


                    releaseObject1(xlWorkSheet)

                    '********added for format columns in right alignment
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    'Format Columns

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Try

                        For i As Integer = 0 To columnsToRight.Count - 1


                            Globals.ThisAddIn.Application.ActiveSheet.columns(columnsToRight(i) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                        Next i

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

                    Catch ex As Exception

                    End Try

                    Try

                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim Perc_cellvalue As String = Nothing
                        Dim PercCounter As Integer = 50

                        Do


                            ' After the clear, columns 6 to 50 have empty headers. Each of those
                            ' gives Nothing and is caught by the inner Try.
                            Perc_cellvalue = CType(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Value, String)


                            Try
                                If Perc_cellvalue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PercCounter).Select()

                                    Dim StrCellAdd As Object
                                    StrCellAdd = Globals.ThisAddIn.Application.Selection.Address
                                    StrCellAdd = GlobalVariable1.REMOVEALPHA(StrCellAdd)

                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & StrCellAdd & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                            PercCounter = PercCounter - 1
                        Loop While PercCounter >= 1

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()


                    Catch ex As Exception

                    End Try


                    ' These five fixed names were already written to A1 to E1, in a cleared header
                    ' row, before the Perc scan and are written again here. So "Perc_Count" and
                    ' "Perc_PrimaryFld" decide which of these columns got the Comma style, and no
                    ' Ds.Tables(0) name is left past E.
                    Globals.ThisAddIn.Application.Range("A1").Select()

                    ' Setting FormulaR1C1 to plain text just stores the text in the cell.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Rule"

                    Globals.ThisAddIn.Application.Range("B1").Select()

                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"

                    Globals.ThisAddIn.Application.Range("C1").Select()

                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Perc_Count"

                    Globals.ThisAddIn.Application.Range("D1").Select()

                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum_PrimaryFld"

                    Globals.ThisAddIn.Application.Range("E1").Select()

                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Perc_PrimaryFld"


                    ' Format Statistics Sheet
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' End(xlToRight) from A1 stops at the last filled cell before a gap. With only
                    ' A1 to E1 filled, the selection is A1:E1.
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()

                    With Globals.ThisAddIn.Application.Selection
                        ' This alignment is replaced straight away by the second With block, which
                        ' centres the same cells.
                        .HorizontalAlignment = Excel.Constants.xlBoth
                        .VerticalAlignment = Excel.Constants.xlTop
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                    With Globals.ThisAddIn.Application.Selection

                        ' The header cells A1:E1 end up centred and top aligned.
                        .HorizontalAlignment = Excel.Constants.xlCenter
                        .VerticalAlignment = Excel.Constants.xlTop
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' Widths are fitted before the column alignments are set.
                    Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit
                    Globals.ThisAddIn.Application.Columns("B:B").Select()
                    ' The whole column B is combined with the cell that End(xlToRight) finds from
                    ' B1, normally E1. The resulting range covers columns B to E for every row.
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()


                    With Globals.ThisAddIn.Application.Selection
                        ' Right alignment applies to every cell in columns B to E, including the
                        ' header cells B1 to E1.
                        .HorizontalAlignment = Excel.Constants.xlRight
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                    ' Column A, which holds the Rule text, is left aligned over its full height,
                    ' header included.
                    Globals.ThisAddIn.Application.Columns("A:A").Select()
                    With Globals.ThisAddIn.Application.Selection
                        .HorizontalAlignment = Excel.Constants.xlLeft
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                    Globals.ThisAddIn.Application.Range("A1").Select()


                    ' A1 to E1 are selected again, so the header cells go back to centred after
                    ' the column-wide alignments above.
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()

                    With Globals.ThisAddIn.Application.Selection

                        .HorizontalAlignment = Excel.Constants.xlCenter
                        .VerticalAlignment = Excel.Constants.xlTop
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False

                    End With
                    ' Leaves the cursor on A1 of the Statistics worksheet.
                    Globals.ThisAddIn.Application.Range("A1").Select()

                End If

            Catch ex As Exception

            End Try

            ' Runs even when some or all blocks above failed or had no rows, because their errors
            ' were swallowed. It only runs after all six blocks have finished.
            Close()

            ' Called after the form is closed. This is the last step of the export.
            GlobalVariable1.EnableDisableMenuAfterExcelView()


        Catch ex As Exception

        End Try

    End Sub

End Class
