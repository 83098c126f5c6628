' Shows four result grids, one per tab, and reports on them: the record count of the selected tab,
' and statistics for a clicked column. Load formats fixed numeric columns, then tags every column
' as text, number or date. A header click copies that tag and the column index into Me.Tag and
' ColumnIndex, which ShowStatistics reads to choose its branch and its column. Export adds one
' worksheet per grid to the active Excel workbook and fills it through the clipboard, while
' Extract hands cDs.Tables(0) to an export dialog. Option Compare Text makes every string =, < and
' > here, and each Select Case on strings, ignore case.
Option Compare Text
Imports PRISAREX_GRD
Imports System.Data.OleDb
Imports System.Reflection
Imports Microsoft.Office.Interop.Excel
Public Class Frm_PatternAnalysisResult1

    Public Rule1 As Integer
    Public Rule2 As Integer

    Public AnalysisFld As String = Nothing, SummaryField As String = Nothing, ChkFlag As Integer = 0
    ''' <summary>
    ''' Nothing gives the grids the default cursor at load, and any other value gives a hand cursor.
    ''' The same value is passed on to the export dialog as Pareto_DisplayType.
    ''' </summary>
    Public DisplayType As String = Nothing
    Dim QryStr As String = Nothing
    ''' <summary>
    ''' Index of the last clicked column header, from whichever grid was clicked. ShowStatistics
    ''' uses it to take a column name from DataGridView1 and then reads cells by that name.
    ''' </summary>
    Public ColumnIndex As Integer
    ''' <summary>
    ''' Makes every column of the four grids non-sortable and sets display formats on two fixed
    ''' column positions per grid. The format choice is repeated on each pass of the column loop, so
    ''' the result is the same as doing it once. A DecimalPlaces other than 0, 1 or 2 only sets the
    ''' sort mode. Cases 0 and 1 have no Try, so there a grid with fewer than five columns throws
    ''' out of this method. Formats affect formattable values only, and text cells show as they are.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)

        For Each row As DataGridViewColumn In DataGridView1.Columns
            row.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' Zero decimals. Each "#" is an optional digit, so a value of 0 shows as an empty
                ' cell and 1234.6 shows as 1235.
                Case Is = 0
                    If Not ThouSep Then
                        DataGridView1.Columns(2).DefaultCellStyle.Format = "#########"
                        DataGridView1.Columns(4).DefaultCellStyle.Format = "#########"
                    Else
                        ' A comma between digit placeholders turns on the culture's group
                        ' separator with the culture's own group sizes, so this pattern does not
                        ' force two-digit groups. Under en-US, 1234567 shows as 1,234,567.
                        DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                        DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                    End If
                Case Is = 1
                    If Not ThouSep Then
                        ' One optional decimal. 0.5 shows as .5 because the integer part is all
                        ' "#", and 2.26 shows as 2.3.
                        DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.#"
                        DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.#"
                    Else
                        DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                        DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                    End If
                ' Two decimals. The pair of columns depends on the column count: 4 and 6 for seven
                ' columns, 3 and 5 for six, and otherwise 2 and 4. The Try catches the
                ' out-of-range error that a narrower grid raises, and the loop goes on with the
                ' next column.
                Case Is = 2
                    Try
                        If DataGridView1.ColumnCount = 7 Then
                            If Not ThouSep Then
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If Not ThouSep Then
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next row


        ' Same rules for DataGridView2, so grids that share a layout end up formatted alike.
        For Each row As DataGridViewColumn In DataGridView2.Columns
            row.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case Is = 0
                    If Not ThouSep Then
                        DataGridView2.Columns(2).DefaultCellStyle.Format = "#########"
                        DataGridView2.Columns(4).DefaultCellStyle.Format = "#########"
                    Else
                        DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                        DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                    End If
                Case Is = 1
                    If Not ThouSep Then
                        DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.#"
                        DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.#"
                    Else
                        DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                        DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                    End If
                Case Is = 2
                    Try
                        If DataGridView2.ColumnCount = 7 Then
                            If Not ThouSep Then
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView2.ColumnCount = 6 Then
                            If Not ThouSep Then
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If Not ThouSep Then
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next row
        ' Same column choices for DataGridView3. Its column count is read on its own, so in the
        ' two-decimal case a different width can pick a different pair.
        For Each row As DataGridViewColumn In DataGridView3.Columns
            row.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case Is = 0
                    If Not ThouSep Then
                        DataGridView3.Columns(2).DefaultCellStyle.Format = "#########"
                        DataGridView3.Columns(4).DefaultCellStyle.Format = "#########"
                    Else
                        DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                        DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                    End If
                Case Is = 1
                    If Not ThouSep Then
                        DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.#"
                        DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.#"
                    Else
                        DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                        DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                    End If
                Case Is = 2
                    Try
                        If DataGridView3.ColumnCount = 7 Then
                            If Not ThouSep Then
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView3.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If Not ThouSep Then
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next row
        ' Same again for DataGridView4, the last tab's grid.
        For Each row As DataGridViewColumn In DataGridView4.Columns
            row.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case Is = 0
                    If Not ThouSep Then
                        DataGridView4.Columns(2).DefaultCellStyle.Format = "#########"
                        DataGridView4.Columns(4).DefaultCellStyle.Format = "#########"
                    Else
                        DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                        DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                    End If
                Case Is = 1
                    If Not ThouSep Then
                        DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.#"
                        DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.#"
                    Else
                        DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                        DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                    End If
                Case Is = 2
                    Try
                        If DataGridView4.ColumnCount = 7 Then
                            If Not ThouSep Then
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView4.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If Not ThouSep Then
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next row
    End Sub


    ''' <summary>
    ''' Runs when the form loads. The record-count label is filled first, then the grids get
    ''' two-decimal formats with no separators, and then each column is tagged. Header clicks and
    ''' ShowStatistics depend on these tags.
    ''' </summary>
    Private Sub Frm_PatternAnalysisResult1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        UpDateMyStatus()
        ' Two decimals and no group separator, so 1234.5 shows as 1234.5 and 1234.567 shows as
        ' 1234.57.
        NumericSettings(2, False)

        ' Declared as Object so that values.tag and values.DefaultCellStyle resolve by late
        ' binding inside the loops.
        Dim values As Object
        ' Tags each column "S", "c" or "D" from its value type. ShowStatistics picks its branch
        ' from this tag once a header click copies it into Me.Tag. Boolean and Byte columns count
        ' as text. A type not listed, for example System.Guid, gets no tag. Every column type,
        ' check box columns included, has a ValueType.
        For Each values In DataGridView1.Columns
            Select Case CType(values, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    values.tag = "S"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    values.tag = "c"
                    ' Numbers align bottom-right, while text and dates align middle-left.
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Case "D", "System.DateTime", "System.TimeSpan"
                    values.tag = "D"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Next values


        ' DataGridView2 to DataGridView4 get the same tags, so a header click on any tab finds
        ' one.
        For Each values In DataGridView2.Columns
            Select Case CType(values, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    values.tag = "S"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    values.tag = "c"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Case "D", "System.DateTime", "System.TimeSpan"
                    values.tag = "D"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Next values
        For Each values In DataGridView3.Columns
            Select Case CType(values, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    values.tag = "S"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    values.tag = "c"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Case "D", "System.DateTime", "System.TimeSpan"
                    values.tag = "D"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Next values
        For Each values In DataGridView4.Columns
            Select Case CType(values, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    values.tag = "S"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    values.tag = "c"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case "D", "System.DateTime", "System.TimeSpan"
                    values.tag = "D"
                    values.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            End Select
        Next values

        Call EndProgressBar()

        ' Depends on whether DisplayType was set before the form loaded. An unset value keeps the
        ' default cursor.
        If DisplayType Is Nothing Then
            DataGridView1.Cursor = Cursors.Default
            DataGridView2.Cursor = Cursors.Default
            DataGridView3.Cursor = Cursors.Default
            DataGridView4.Cursor = Cursors.Default
        Else
            DataGridView1.Cursor = Cursors.Hand
            DataGridView2.Cursor = Cursors.Hand
            DataGridView3.Cursor = Cursors.Hand
            DataGridView4.Cursor = Cursors.Hand
        End If
        Me.BringToFront()
    End Sub


    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the four grids to four new worksheets in the same way, one block per tab, and each
    ''' block is guarded by a row test on DataGridView1. Every new sheet is added straight after
    ''' objWorkBook.Sheets(AVSheet), so the fourth grid's sheet ends up first in that run and the
    ''' first grid's sheet last. The form closes only if all four blocks finish. Any exception goes
    ''' to the empty Catch and leaves the form open with the sheets already made.
    ''' </summary>
    Private Sub Btn_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Export.Click

        Try

            ' Alerts and screen updates stay off while the sheets are built. The Finally turns
            ' both back on, including after the Exit Sub paths and after an exception.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            ' An empty first grid stops the export before any sheet is added.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim objSheets As Object, objSheet1 As Object, strSheetName As String
            Dim objCtl As Object, iResult As Integer
            Dim objActiveSheet As Object, objMissing As Object
            objSheets = objExcel.ActiveWorkbook.Worksheets
            ' Adding a sheet makes it the active sheet, which is why the steps below address
            ' Application.ActiveSheet rather than objCtl.
            objCtl = objSheets.Add(After:=objWorkBook.Sheets(AVSheet))

            ' The sheet name comes from the tab caption passed through ListOfSheetNames. If that
            ' call or the rename throws, for instance when Excel rejects the name, the sheet keeps
            ' the name Excel gave it and the export goes on.
            strSheetName = Me.TabControl1.TabPages(0).Text
            Try
                strSheetName = ListOfSheetNames(strSheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strSheetName
            Catch
            End Try
            ' Row 1 gets one header per column of cDs.Tables(0), written into cells 1 to Count
            ' because Excel cells are 1-based. The headers come from that table for every sheet,
            ' not from the grid being pasted.
            For iResult = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, iResult + 1) = cDs.Tables(0).Columns.Item(iResult).ToString
            Next
            objActiveSheet = Globals.ThisAddIn.Application.ActiveSheet
            ' Missing.Value fills the optional second argument of Range, so Range("A1",
            ' objMissing) is the single cell A1.
            objMissing = Missing.Value
            objSheet1 = objActiveSheet

            objSheet1.Range("A1", objMissing).EntireRow.Font.Bold = True
            ' Copies data only, since row 1 already holds the headers. With header text included,
            ' a second header row would land at A2.
            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            ' GetClipboardContent copies only the selected cells, so every cell is selected first.
            DataGridView1.SelectAll()
            ' The UnicodeText form holds tab-separated columns and line-separated rows, which
            ' Excel splits into cells when pasted.
            Dim tempString As String = TryCast(DataGridView1.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(tempString, TextDataFormat.UnicodeText)
            ' Selects the target block so that Paste drops the text there. With 5 columns and 120
            ' rows the range is A2:E121. Worksheet.Paste with no destination pastes at the current
            ' selection.
            objSheet1.Range("A2:" + ConvertToLetter(DataGridView1.ColumnCount) + CStr(DataGridView1.RowCount + 1), objMissing).Select()
            objSheet1.Paste()


            ' Removes the grid text from the clipboard once it has been pasted.
            Clipboard.Clear()
            objSheet1 = Nothing
            ' Releases the COM reference held in objActiveSheet. Later steps reach the sheet again
            ' through Application.ActiveSheet, not through that variable.
            releaseObject1(objActiveSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33


            ' Layout runs in this order: columns are fitted, the used range is aligned top-left,
            ' the header row is re-aligned to centre and made bold, and the columns are fitted
            ' again once those changes are in.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            ' With row 2 selected, FreezePanes fixes everything above it, so the header row stays
            ' in view while scrolling. A1 is selected again afterwards.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            ' Repeats the DataGridView1 row test. That test already passed above, so this block
            ' runs whatever DataGridView2 holds.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim objSheets1 As Object, objSheet2 As Object, sheets1 As String
            Dim objCtl1 As Object, iResult1 As Integer
            Dim objActiveSheet1 As Object, objMissing1 As Object
            objSheets1 = objExcel.ActiveWorkbook.Worksheets
            ' Inserted directly after the same sheet as the first block, so it sits before the
            ' first grid's sheet.
            objCtl1 = objSheets1.Add(After:=objWorkBook.Sheets(AVSheet))
            sheets1 = Me.TabControl1.TabPages(1).Text
            Try
                sheets1 = ListOfSheetNames(sheets1)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheets1
            Catch
            End Try
            For iResult1 = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, iResult1 + 1) = cDs.Tables(0).Columns.Item(iResult1).ToString
            Next
            objActiveSheet1 = Globals.ThisAddIn.Application.ActiveSheet
            objMissing1 = Missing.Value
            objSheet2 = objActiveSheet1
            objSheet2.Range("A1", objMissing1).EntireRow.Font.Bold = True
            DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView2.SelectAll()
            Dim tempString1 As String = TryCast(DataGridView2.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(tempString1, TextDataFormat.UnicodeText)
            ' Uses the same A2-based range, sized from DataGridView2's own column and row counts.
            objSheet2.Range("A2:" + ConvertToLetter(DataGridView2.ColumnCount) + CStr(DataGridView2.RowCount + 1), objMissing1).Select()
            objSheet2.Paste()
            Clipboard.Clear()
            objSheet2 = Nothing
            releaseObject1(objActiveSheet1)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            ' Same DataGridView1 test as before each earlier block.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim objSheets2 As Object, objSheet3 As Object, sheets2 As String
            Dim objCtl2 As Object, iResult2 As Integer
            Dim objActiveSheet2 As Object, objMissing2 As Object
            objSheets2 = objExcel.ActiveWorkbook.Worksheets
            ' Again placed straight after objWorkBook.Sheets(AVSheet), ahead of the two sheets
            ' added before it.
            objCtl2 = objSheets2.Add(After:=objWorkBook.Sheets(AVSheet))
            sheets2 = Me.TabControl1.TabPages(2).Text
            Try
                sheets2 = ListOfSheetNames(sheets2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheets2
            Catch
            End Try
            For iResult2 = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, iResult2 + 1) = cDs.Tables(0).Columns.Item(iResult2).ToString
            Next
            objActiveSheet2 = Globals.ThisAddIn.Application.ActiveSheet
            objMissing2 = Missing.Value
            objSheet3 = objActiveSheet2
            objSheet3.Range("A1", objMissing2).EntireRow.Font.Bold = True
            DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView3.SelectAll()
            Dim tempString2 As String = TryCast(DataGridView3.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(tempString2, TextDataFormat.UnicodeText)
            ' Range for the third grid, so 7 columns and 40 rows give A2:G41.
            objSheet3.Range("A2:" + ConvertToLetter(DataGridView3.ColumnCount) + CStr(DataGridView3.RowCount + 1), objMissing2).Select()
            objSheet3.Paste()
            Clipboard.Clear()
            objSheet3 = Nothing
            releaseObject1(objActiveSheet2)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim objSheets3 As Object, objSheet4 As Object, sheets3 As String
            Dim objCtl3 As Object, iResult3 As Integer
            Dim objActiveSheet3 As Object, objMissing3 As Object
            objSheets3 = objExcel.ActiveWorkbook.Worksheets
            ' Fourth and last sheet, placed right after objWorkBook.Sheets(AVSheet) and so ahead
            ' of the other three.
            objCtl3 = objSheets3.Add(After:=objWorkBook.Sheets(AVSheet))
            sheets3 = Me.TabControl1.TabPages(3).Text
            Try
                sheets3 = ListOfSheetNames(sheets3)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheets3
            Catch
            End Try
            For iResult3 = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, iResult3 + 1) = cDs.Tables(0).Columns.Item(iResult3).ToString
            Next
            objActiveSheet3 = Globals.ThisAddIn.Application.ActiveSheet
            objMissing3 = Missing.Value
            objSheet4 = objActiveSheet3
            objSheet4.Range("A1", objMissing3).EntireRow.Font.Bold = True
            DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView4.SelectAll()
            Dim tempString3 As String = TryCast(DataGridView4.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(tempString3, TextDataFormat.UnicodeText)
            ' ConvertToLetter covers up to 702 columns. Past that it returns "-", Range raises an
            ' error, and the outer Catch absorbs it, which ends the export.
            objSheet4.Range("A2:" + ConvertToLetter(DataGridView4.ColumnCount) + CStr(DataGridView4.RowCount + 1), objMissing3).Select()
            objSheet4.Paste()
            Clipboard.Clear()
            objSheet4 = Nothing
            releaseObject1(objActiveSheet3)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            ' Reached only after all four sheets are written. The form closes, and then
            ' EnableDisableMenuAfterExcelView runs.
            Me.Close()
            EnableDisableMenuAfterExcelView()

        Catch ex As Exception


        Finally
            ' Always restored, whether the export finished, stopped at a row test or failed.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

    ''' <summary>
    ''' Turns a 1-based column number into its Excel column letters, from A for 1 to ZZ for 702. It
    ''' shifts to 0-based and splits the result into a leading letter (num \ 26, offset by 64) and a
    ''' trailing letter (num Mod 26, offset by 65). Example: 28 gives num 27, then 27 \ 26 = 1 gives
    ''' "A" and 27 Mod 26 = 1 gives "B", so the result is "AB". Likewise 702 gives 701, then 26
    ''' gives "Z" and 25 gives "Z", so the result is "ZZ".
    ''' </summary>
    Private Function ConvertToLetter(ByVal num As Integer) As String

        num = num - 1

        'validate
        If num < 0 Or num >= 702 Then
            ' Zero, a negative number or more than 702 columns gives "-", which is not a valid
            ' column name.
            Return "-"
        End If

        'single letter
        If num < 26 Then
            Return Chr(num + 65)
        Else
            'return first+second
            Return Chr((num \ 26) + 64) & Chr((num Mod 26) + 65)
        End If

    End Function
    ''' <summary>
    ''' Decrements the runtime callable wrapper's count for obj and then forces a garbage
    ''' collection. Setting obj to Nothing clears only this ByVal copy, so the caller's variable
    ''' keeps its reference. A non-COM argument makes ReleaseComObject throw, and that error is
    ''' swallowed. GC.Collect runs either way.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a one-line summary of the column picked by the last header click and puts it in
    ''' lblStat. Me.Tag picks text, number or date statistics, and ColumnIndex gives the column.
    ''' Each branch clears lblStat first and swallows its own errors, so a failure leaves the label
    ''' empty.
    ''' </summary>
    Public Sub ShowStatistics()

        Dim iTot As Double = 0, iAvg As Double = 0, iMax As Double = 0, iMin As Double = 0, icount As Double = 0, iNoNull As Double = 0, iSum As Double = 0, iProd As Double = 0
        Dim iNull As Double = 0, iVar As Double = 0, iStd As Double = 0
        Dim iPopJan As Double = 0, iPopFeb As Double = 0, iPopMarch As Double = 0, iPopApril As Double = 0, iPopMay As Double = 0, iPopJune As Double = 0, iPopJuly As Double = 0
        Dim iPopAug As Double = 0, iPopSep As Double = 0, iPopOct As Double = 0, iPopNov As Double = 0, iPopDec As Double = 0

        ' The name is taken from DataGridView1 whichever tab is selected, and it is then used to
        ' index cells by name in the grid being read. A grid without a column of that name throws
        ' when its cells are read.
        Dim val As String = DataGridView1.Columns(ColumnIndex).Name
        ' Under Option Compare Text this match ignores case. A Nothing tag, left by an untagged
        ' column or by no header click yet, matches no Case and falls to Case Else, which jumps to
        ' the numeric branch.
        Select Case Me.Tag
            ' Text statistics: counts of empty and non-empty cells, plus the largest and smallest
            ' value in text order.
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                lblStat.Text = Nothing
                Try
                    ' Seeds come from row 0 of the grid on the selected tab, where any index above
                    ' 2 means DataGridView4. An empty grid or a missing column seeds 0 instead.
                    ' The first non-empty value in the loop replaces both seeds.
                    Dim max As Object
                    Try
                        If (TabControl1.SelectedIndex = 0) Then
                            max = DataGridView1.Rows(0).Cells(val).Value
                        ElseIf (TabControl1.SelectedIndex = 1) Then
                            max = DataGridView2.Rows(0).Cells(val).Value
                        ElseIf (TabControl1.SelectedIndex = 2) Then
                            max = DataGridView3.Rows(0).Cells(val).Value
                        Else
                            max = DataGridView4.Rows(0).Cells(val).Value
                        End If
                    Catch
                        max = 0
                    End Try
                    Dim min As Object
                    Try
                        If (TabControl1.SelectedIndex = 0) Then
                            min = DataGridView1.Rows(0).Cells(val).Value
                        ElseIf (TabControl1.SelectedIndex = 1) Then
                            min = DataGridView2.Rows(0).Cells(val).Value
                        ElseIf (TabControl1.SelectedIndex = 2) Then
                            min = DataGridView3.Rows(0).Cells(val).Value
                        Else
                            min = DataGridView4.Rows(0).Cells(val).Value
                        End If
                    Catch
                        min = 0
                    End Try
                    ' The loop covers DataGridView1 when the first tab is selected and
                    ' DataGridView2 for every other tab, and it reads cells from that same grid.
                    For i As Integer = 0 To If(TabControl1.SelectedIndex = 0, DataGridView1, DataGridView2).RowCount - 1
                        Dim nn As Object
                        Dim xx As Object
                        Try
                            If (TabControl1.SelectedIndex = 0) Then
                                nn = DataGridView1.Rows(i).Cells(val).Value
                            Else
                                nn = DataGridView2.Rows(i).Cells(val).Value
                            End If
                            ' Comparing a string with Nothing treats Nothing as an empty string,
                            ' so an empty cell, and a DBNull cell whose text is empty, both count
                            ' as null. A Nothing cell value throws on ToString and is caught as
                            ' null too.
                            If nn.ToString = Nothing Then
                                xx = 0
                            Else
                                xx = 1
                            End If
                        Catch ex As Exception
                            nn = 0
                            xx = 0
                        End Try
                        iNoNull = iNoNull + xx
                        If xx = 1 Then
                            ' Option Compare Text makes this a case-insensitive text comparison.
                            ' "10" sorts before "9", and "apple" equals "Apple". Empty values are
                            ' skipped, and the first non-empty value replaces both seeds.
                            If iNoNull > 1 AndAlso (max.ToString > nn.ToString) Then

                            Else
                                max = nn.ToString
                            End If
                            If iNoNull > 1 AndAlso (min.ToString < nn.ToString) Then

                            Else
                                min = nn.ToString
                            End If
                        Else

                        End If

                    Next
                    If (TabControl1.SelectedIndex = 0) Then
                        ' The null count is total rows minus non-empty ones, so 50 rows with 47
                        ' filled give 3. iNoNull.ToString is turned back into a number for the
                        ' subtraction.
                        iNull = DataGridView1.Rows.Count - iNoNull.ToString
                    Else
                        iNull = DataGridView2.Rows.Count - iNoNull.ToString
                    End If

                    ' The "#,#" format shows 1234 as 1,234, but it shows a count of 0 as empty
                    ' text.
                    lblStat.Text = "Count Of Null Values:   " + iNull.ToString("#,#") + "                             Count of Non-Null Values:   " + iNoNull.ToString("#,#") + "                          Maximum Value:  " + max.ToString + "            Minimum Value:     " + min.ToString & ""
                    lblStat.Visible = True
                Catch
                End Try
            ' Numeric statistics: count, sum, max, min and average over the cells that convert to
            ' Double. The reset label lets Case Else reuse this branch.
            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
reset:          lblStat.Text = Nothing
                Try

                    ' Seeds come from row 0 of DataGridView1 on the first tab and of DataGridView2
                    ' otherwise. If row 0 does not convert, the seeds are the far ends of the
                    ' Double range, so the first real value replaces them.
                    Dim max As Double
                    Try
                        If (TabControl1.SelectedIndex = 0) Then
                            max = DataGridView1.Rows(0).Cells(val).Value
                        Else
                            max = DataGridView2.Rows(0).Cells(val).Value
                        End If
                    Catch
                        max = Double.MinValue
                    End Try
                    Dim min As Double
                    Try
                        If (TabControl1.SelectedIndex = 0) Then
                            min = DataGridView1.Rows(0).Cells(val).Value
                        Else
                            min = DataGridView2.Rows(0).Cells(val).Value
                        End If
                    Catch
                        min = Double.MaxValue
                    End Try
                    If (TabControl1.SelectedIndex = 0) Then
                        For i As Integer = 0 To DataGridView1.RowCount - 1
                            Dim nn, xx As Double
                            Try
                                ' A DBNull or non-numeric cell throws on conversion to Double. It
                                ' is then skipped, so it adds nothing to the count, the sum, max
                                ' or min.
                                nn = DataGridView1.Rows(i).Cells(val).Value
                                xx = 1
                            Catch ex As Exception
                                nn = 0
                                xx = 0
                                Continue For
                            End Try
                            iSum = iSum + nn
                            iNoNull = iNoNull + xx
                            ' Because the tests use <= and >=, a tie also reassigns max or min,
                            ' which changes nothing.
                            If max <= nn Then max = nn
                            If min >= nn Then min = nn
                        Next
                    Else
                        For i As Integer = 0 To DataGridView2.RowCount - 1
                            Dim nn, xx As Double
                            Try
                                nn = DataGridView2.Rows(i).Cells(val).Value
                                xx = 1
                            Catch ex As Exception
                                nn = 0
                                xx = 0
                                Continue For
                            End Try
                            iSum = iSum + nn
                            iNoNull = iNoNull + xx
                            If max <= nn Then max = nn
                            If min >= nn Then min = nn
                        Next
                    End If

                    ' Average of the counted cells, so a sum of 250 over 3 cells gives 83.33 after
                    ' rounding to two places. With no numeric cells this is 0 / 0, which is NaN in
                    ' Double and cannot be converted by CDec. The exception lands in the empty
                    ' Catch and lblStat stays empty.
                    iAvg = CDec(iSum / iNoNull)
                    iAvg = Math.Round(CDec(iAvg), 2)
                    ' For a column whose name contains PercentageOf, the sum is rounded to a whole
                    ' number. Math.Round on a Double rounds halves to even, so 2.5 gives 2.
                    If val.Contains("PercentageOf") Then
                        iSum = Math.Round(iSum)
                    End If
                    ' All five figures use "#,#", so decimals are dropped on display: an average
                    ' of 83.33 shows as 83 and a max of 12.75 shows as 13. A value of 0 shows as
                    ' empty text.
                    lblStat.Text = "                             Count: " + iNoNull.ToString("#,#") + "             Sum: " + iSum.ToString("#,#") + "             Max: " + max.ToString("#,#") + "            Min: " + min.ToString("#,#") + "            Avg: " + iAvg.ToString("#,#")
                    lblStat.Visible = True
                Catch
                End Try
            ' Date statistics: count, earliest and latest date, and how many dates fall in each
            ' calendar month.
            Case "D", "System.DateTime", "System.TimeSpan"
                Dim ipopJanN As Integer = 0
                Dim ipopFebN As Integer = 0
                Dim ipopMarchN As Integer = 0
                Dim ipopAprilN As Integer = 0
                Dim ipopMayN As Integer = 0
                Dim ipopJuneN As Integer = 0
                Dim ipopJulyN As Integer = 0
                Dim ipopAugN As Integer = 0
                Dim ipopSepN As Integer = 0
                Dim ipopOctN As Integer = 0
                Dim ipopNovN As Integer = 0
                Dim ipopDecN As Integer = 0
                lblStat.Text = Nothing
                Try
                    Dim max, min As Date
                    Try
                        If (TabControl1.SelectedIndex = 0) Then
                            ' The cell's text is converted back to Date under the current culture.
                            ' A failure, or an empty grid, seeds the far ends of the date range,
                            ' which the first date read below replaces.
                            min = DataGridView1.Rows(0).Cells(val).Value.ToString
                        Else
                            min = DataGridView2.Rows(0).Cells(val).Value.ToString
                        End If
                    Catch
                        min = Date.MaxValue
                    End Try
                    ' The max seed is read from the cell value directly, while the min seed goes
                    ' through its text form.
                    Try
                        If (TabControl1.SelectedIndex = 0) Then
                            max = DataGridView1.Rows(0).Cells(val).Value
                        Else
                            max = DataGridView2.Rows(0).Cells(val).Value
                        End If
                    Catch
                        max = Date.MinValue
                    End Try
                    If (TabControl1.SelectedIndex = 0) Then
                        For i As Integer = 0 To DataGridView1.RowCount - 1
                            Dim dateval As Date
                            Dim xx As Double
                            Try
                                ' A null or unconvertible cell is skipped: it is not counted, tallied
                                ' or compared for the min and max.
                                dateval = DataGridView1.Rows(i).Cells(val).Value
                                xx = 1
                            Catch ex As Exception
                                dateval = Today
                                xx = 0
                                Continue For
                            End Try

                            ' The month number is tested, so the counts fill under any culture.
                            If (dateval.Month = 1) Then
                                ipopJanN = ipopJanN + 1
                            ElseIf (dateval.Month = 2) Then
                                ipopFebN = ipopFebN + 1
                            ElseIf (dateval.Month = 3) Then
                                ipopMarchN = ipopMarchN + 1
                            ElseIf (dateval.Month = 4) Then
                                ipopAprilN = ipopAprilN + 1
                            ElseIf (dateval.Month = 5) Then
                                ipopMayN = ipopMayN + 1
                            ElseIf (dateval.Month = 6) Then
                                ipopJuneN = ipopJuneN + 1
                            ElseIf (dateval.Month = 7) Then
                                ipopJulyN = ipopJulyN + 1
                            ElseIf (dateval.Month = 8) Then
                                ipopAugN = ipopAugN + 1
                            ElseIf (dateval.Month = 9) Then
                                ipopSepN = ipopSepN + 1
                            ElseIf (dateval.Month = 10) Then
                                ipopOctN = ipopOctN + 1
                            ElseIf (dateval.Month = 11) Then
                                ipopNovN = ipopNovN + 1
                            ElseIf (dateval.Month = 12) Then
                                ipopDecN = ipopDecN + 1
                            End If

                            ' Only rows that converted to Date reach this point, so iNoNull counts
                            ' dates, not rows.
                            iNoNull = iNoNull + xx

                            ' min moves unless dateval is a later day, and max moves unless
                            ' dateval is an earlier day. A row on the same day as the current min
                            ' or max therefore replaces it.
                            If Not (DateDiff(DateInterval.Day, min, dateval) > 0) Then
                                min = dateval
                            End If
                            If Not (DateDiff(DateInterval.Day, max, dateval) < 0) Then
                                max = dateval
                            End If
                        Next
                    Else
                        For i As Integer = 0 To DataGridView2.RowCount - 1
                            Dim dateval As Date
                            Dim xx As Double
                            Try
                                dateval = DataGridView2.Rows(i).Cells(val).Value
                                xx = 1
                            Catch ex As Exception
                                dateval = Today
                                xx = 0
                                Continue For
                            End Try


                            If (dateval.Month = 1) Then
                                ipopJanN = ipopJanN + 1
                            ElseIf (dateval.Month = 2) Then
                                ipopFebN = ipopFebN + 1
                            ElseIf (dateval.Month = 3) Then
                                ipopMarchN = ipopMarchN + 1
                            ElseIf (dateval.Month = 4) Then
                                ipopAprilN = ipopAprilN + 1
                            ElseIf (dateval.Month = 5) Then
                                ipopMayN = ipopMayN + 1
                            ElseIf (dateval.Month = 6) Then
                                ipopJuneN = ipopJuneN + 1
                            ElseIf (dateval.Month = 7) Then
                                ipopJulyN = ipopJulyN + 1
                            ElseIf (dateval.Month = 8) Then
                                ipopAugN = ipopAugN + 1
                            ElseIf (dateval.Month = 9) Then
                                ipopSepN = ipopSepN + 1
                            ElseIf (dateval.Month = 10) Then
                                ipopOctN = ipopOctN + 1
                            ElseIf (dateval.Month = 11) Then
                                ipopNovN = ipopNovN + 1
                            ElseIf (dateval.Month = 12) Then
                                ipopDecN = ipopDecN + 1
                            End If

                            iNoNull = iNoNull + xx
                            If Not (DateDiff(DateInterval.Day, min, dateval) > 0) Then
                                min = dateval
                            End If
                            If Not (DateDiff(DateInterval.Day, max, dateval) < 0) Then
                                max = dateval
                            End If
                        Next
                    End If

                    ' The single-line If covers both assignments after the colon. An empty result
                    ' therefore shows today's date as min and max instead of the far-end seeds.
                    If iNoNull = 0 Then min = Today : max = Today
                    ' Dates appear as a two-digit day, the full month name and a four-digit year
                    ' in the current culture. A month with no dates shows nothing after its name,
                    ' because "#,#" writes 0 as empty text.
                    lblStat.Text = "     Count: " + iNoNull.ToString("#,#") + "     Min: " + min.ToString("dd MMMM yyyy") + "        Max: " + max.ToString("dd MMMM yyyy") + "    Populations in Jan: " + ipopJanN.ToString("#,#") + "    Feb: " + ipopFebN.ToString("#,#") + "    March: " + ipopMarchN.ToString("#,#") + "    April: " + ipopAprilN.ToString("#,#") + "    May: " + ipopMayN.ToString("#,#") + "    June: " + ipopJuneN.ToString("#,#") + "    July: " + ipopJulyN.ToString("#,#") + "    August: " + ipopAugN.ToString("#,#") + "    September: " + ipopSepN.ToString("#,#") + "    October: " + ipopOctN.ToString("#,#") + "    November: " + ipopNovN.ToString("#,#") + "    December: " + ipopDecN.ToString("#,#")
                    lblStat.Visible = True
                Catch ex As Exception

                End Try
            ' Any other tag, including Nothing, runs the numeric branch through the reset label.
            Case Else
                GoTo reset
        End Select

    End Sub

    ''' <summary>
    ''' Turns on automatic sorting for every column of this grid and allows only single selection
    ''' with no new-row line. It then selects the clicked column and records its tag and index for
    ''' ShowStatistics. Me.Tag and ColumnIndex are shared by all four grids, so the last click on
    ''' any tab wins.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each row As DataGridViewColumn In DataGridView1.Columns
            row.SortMode = DataGridViewColumnSortMode.Automatic
        Next row

        With DataGridView1
            ' Without the new-row line, RowCount and Rows.Count give only data rows for the status
            ' label and the statistics.
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True

        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ' Refreshes the record count for the selected tab. The statistics label is not changed
        ' here.
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, for the second tab's grid.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each row As DataGridViewColumn In DataGridView2.Columns
            row.SortMode = DataGridViewColumnSortMode.Automatic
        Next row
        With DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView2.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView3_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each row As DataGridViewColumn In DataGridView3.Columns
            row.SortMode = DataGridViewColumnSortMode.Automatic
        Next row
        With DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView3.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView3.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView4_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each row As DataGridViewColumn In DataGridView4.Columns
            row.SortMode = DataGridViewColumnSortMode.Automatic
        Next row
        With DataGridView4
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView4.Columns(e.ColumnIndex).Selected = True
        ' Overwrites whatever tag an earlier click on another grid left in Me.Tag.
        Me.Tag = DataGridView4.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        UpDateMyStatus()
    End Sub


    ''' <summary>
    ''' Chooses the grid from the selected tab, where any index above 2 means DataGridView4, and
    ''' writes its row count followed by gReCondtoDisp. It is called at load, on each header click
    ''' and on each tab change. Any error leaves the previous text in place.
    ''' </summary>
    Private Sub UpDateMyStatus()

        '*** Populate Recordcount into Status Bar '***
        Try
            If (TabControl1.SelectedIndex = 0) Then
                lblRecords.Text = DataGridView1.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf (TabControl1.SelectedIndex = 1) Then
                lblRecords.Text = DataGridView2.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf (TabControl1.SelectedIndex = 2) Then
                lblRecords.Text = DataGridView3.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            Else
                lblRecords.Text = DataGridView4.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the record count in step with the newly selected tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Runs DrilQuery as plain SQL text through FillDataset and opens a modal FrmDrillDownResult
    ''' when the first table has rows. ResultFormName and DrillQryString are set before the dialog
    ''' is shown. With no rows, a message is shown and nothing opens.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)
        ' If the query fails, its error is shown and no drill-down opens.
        DrillDataSet.Clear()
        Dim lRecCount As Integer = 0

        '*** Executing the SQL and Fill DrillDataset ***'
        Try
            ' On success the filled set replaces DrillDataSet. On failure the assignment never
            ' happens, and the set stays as it was cleared above.
            DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            ' Tables(0) is read right away, so a result with no tables throws here and is reported
            ' like a failed query.
            lRecCount = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ''*** Logic to show result in Grid ***'
        ResultFormName = "Pattern Analysis"
        ' Not lRecCount < 1 is true for one row or more.
        If Not lRecCount < 1 Then

            Dim frm As FrmDrillDownResult = New FrmDrillDownResult()
            DrillQryString = DrilQuery
            frm.ShowDialog()
        Else
            MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Points Ds_Export at cDs.Tables(0) and hides this form while the modal Frm_ExportResult runs
    ''' with this form's DisplayType. It then disposes the dialog and closes this form. Errors from
    ''' any step go to the empty Catch.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click

        Try
            Ds_Export = New System.Data.DataTable
            ' The new DataTable from the line above is replaced at once, so Ds_Export ends up
            ' referring to cDs.Tables(0) itself.
            Ds_Export = cDs.Tables(0)
            Me.Hide()
            Dim objExport As New Frm_ExportResult()
            objExport.Pareto_DisplayType = DisplayType
            objExport.ShowDialog()
            objExport.Dispose()

            DataGridView1.Refresh()
            MyBase.Show()
            Me.Close()
            ' After the form closes, the same menu call as in the Export path runs.
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception

        End Try

    End Sub
End Class
