' Shows two Pareto analysis result grids, one per tab, and lets the user inspect them, drill into
' them and export them. On load, both grids get number formats, alignment and a type tag on each
' column. A header click copies that tag into Me.Tag and the column position into ColumnIndex;
' ShowStatistics then reads both to summarise that column on the active tab. A double-click builds
' a SELECT from shared field names and the clicked row, keeps it in QryStr and passes it to
' DrillDownResult, which fills DrillDataSet and opens the drill-down dialog. Export copies each
' grid through the clipboard into its own new Excel worksheet. Option Compare Text makes every
' string =, < and Select Case in the file case-insensitive.
Option Compare Text
Public Class Temp_Frm_ParatoAnalysisResult
    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    Public ChkFlag As Integer = 0
    ''' <summary>
    ''' Picks the shape of the drill-down query in both double-click handlers ("Summary", "Details"
    ''' or any other value). Load uses it to choose the hand cursor, and Extract passes it to the
    ''' export form.
    ''' </summary>
    Public DisplayType As String = Nothing
    ''' <summary>
    ''' Holds the last drill-down SELECT. A double-click handler rebuilds it each time before
    ''' passing it to DrillDownResult.
    ''' </summary>
    Dim QryStr As String = Nothing
    ''' <summary>
    ''' Zero-based grid column chosen by the last header click. ShowStatistics reads the column name
    ''' at this position from DataGridView1, whichever tab is active.
    ''' </summary>
    Public ColumnIndex As Integer

    ''' <summary>
    ''' Makes every column of both grids non-sortable and puts custom .NET format strings on the
    ''' value columns. Only 0, 1 and 2 decimal places are handled; any other value changes SortMode
    ''' and nothing else. A comma in the pattern only switches group separators on, and their
    ''' spacing comes from the current culture. Under en-US, 1234567.891 shows as 1,234,567.89 with
    ''' "##,##,##,###.##" and as 1234567.89 with "#########.##". Every placeholder is #, so a value
    ''' of zero shows as an empty cell.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        ' The formats sit inside the column loop, so they are written once per column. The outcome
        ' is the same as setting them once; only SortMode differs per column.
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' Cases 0 and 1 always format columns 2 and 4 and have no Try, so they need at
                ' least five columns in the grid.
                Case 0
                    If ThouSep = False Then
                        DataGridView1.Columns(2).DefaultCellStyle.Format = "#########"
                        DataGridView1.Columns(4).DefaultCellStyle.Format = "#########"
                    Else
                        DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                        DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                    End If
                Case 1
                    If ThouSep = False Then
                        DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.#"
                        DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.#"
                    Else
                        DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                        DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                    End If
                Case 2
                    ' With two decimals, the value columns move with the column count: 7 columns
                    ' format 4 and 6, 6 columns format 3 and 5, and any other count formats 2 and
                    ' 4. A grid with too few columns raises an error here, and the Catch leaves
                    ' the formats not yet assigned unset.
                    Try
                        If DataGridView1.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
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
        Next
        ' The second tab's grid follows the same rules, judged by its own column count.
        For Each column As DataGridViewColumn In DataGridView2.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    If ThouSep = False Then
                        DataGridView2.Columns(2).DefaultCellStyle.Format = "#########"
                        DataGridView2.Columns(4).DefaultCellStyle.Format = "#########"
                    Else
                        DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                        DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                    End If
                Case 1
                    If ThouSep = False Then
                        DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.#"
                        DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.#"
                    Else
                        DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                        DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                    End If
                Case 2
                    Try
                        If DataGridView2.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView2.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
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
        Next

    End Sub
    ''' <summary>
    ''' Runs once when the form loads. It shows the record count, applies two-decimal formats
    ''' without group separators, and tags and aligns each column by its data type. It then ends the
    ''' shared progress bar and brings the form to the front.
    ''' </summary>
    Public Sub Temp_Frm_ParatoAnalysisResult_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpDateMyStatus()
        ' Only the two-decimal path of NumericSettings is used here, so which columns get
        ' formatted depends on each grid's column count.
        NumericSettings(2, False)
        For Each column In DataGridView1.Columns
            ' The tag written here is what the header-click handlers copy into Me.Tag: "S" for
            ' text-like types, "c" for numbers and "D" for dates and times. A column whose type
            ' matches none of these lists keeps whatever Tag it had. ShowStatistics handles any
            ' tag outside the text and date sets through its numeric branch.
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"  ' Strings, widen as necessary
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Boolean and Byte are in the text group above, so their statistics are counts and
                ' text maximum and minimum rather than sums.
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"  ' Numerics, adjust as necessary
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Case "D", "System.DateTime", "System.TimeSpan"  ' Dates & Time
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Next

        ' The second grid is tagged the same way, so its header clicks feed ShowStatistics in the
        ' same form.
        For Each column In DataGridView2.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"  ' Strings, widen as necessary
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"  ' Numerics, adjust as necessary
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Case "D", "System.DateTime", "System.TimeSpan"  ' Dates & Time
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        Next
        ' Called only after both grids are formatted, so the progress bar ends when the result is
        ' ready to show.
        GlobalVariable1.EndProgressBar()
        ' The hand cursor is only a visual cue. The double-click handlers run whatever DisplayType
        ' holds, taking their last branch when it is Nothing.
        If DisplayType Is Nothing Then
            DataGridView1.Cursor = Cursors.Default
            DataGridView2.Cursor = Cursors.Default
        Else
            DataGridView1.Cursor = Cursors.Hand
            DataGridView2.Cursor = Cursors.Hand
        End If

        Me.BringToFront()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes each tab's grid to its own new worksheet in the active workbook, then closes the
    ''' form. Only DataGridView1 is checked for rows before any sheet is added. Each sheet goes
    ''' through the same sequence: add and name the sheet, write headers in row 1, paste the grid's
    ''' rows from A2 through the clipboard, then align, style, freeze and autofit. An error not
    ''' caught by an inner Try stops the export, shows its message and leaves the form open.
    ''' </summary>
    Public Sub Btn_Export_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Export.Click
        Try
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Worksheets.Add makes the new sheet the active one, which is why every later step can
            ' work on ActiveSheet.
            Dim NewSheet As Object = objExcel.ActiveWorkbook.Worksheets
            Dim obj As Object = NewSheet.Add(After:=objWorkBook.Sheets(AVSheet))
            ' The name is built from the tab caption and passed through ListOfSheetNames. If
            ' naming fails, the error is swallowed, the sheet keeps the name Excel gave it, and
            ' nothing is added to temp_sheetnames.
            Dim SheetName As String = "Temp_" & TabControl1.TabPages(0).Text
            Try
                Dim NewSheetName As String = ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
                temp_sheetnames.Add(NewSheetName)
            Catch ex As Exception

            End Try
         
            ' Header cells come from the column names of cDs.Tables(0), written one by one into
            ' row 1 at 1-based column X + 1.
            For X As Integer = 0 To cDs.Tables(0).Columns.Count - 1

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, X + 1) = cDs.Tables(0).Columns(X).ToString
            Next

            ' listColumn collects non-text columns that get right alignment; listNumColumn
            ' collects Decimal columns that also get the Comma style. Both hold zero-based grid
            ' indexes, which get + 1 when used as Excel column numbers.
            Dim listColumn As New ArrayList
            Dim listNumColumn As New ArrayList
            Dim colType As Type

            Try
                For B As Integer = 0 To DataGridView1.Columns.Count - 1
                    colType = DataGridView1.Columns(B).ValueType

                    ' The type Name is compared without its namespace. String and Char columns are
                    ' skipped here and keep the sheet's left alignment.
                    If colType.Name = "String" Or colType.Name = "Char" Then
                        ' ignore string columns    
                    Else
                        If colType.Name = "Decimal" Then
                            listNumColumn.Add(DataGridView1.Columns(B).Index)
                        Else
                            listColumn.Add(DataGridView1.Columns(B).Index)
                        End If

                    End If

                Next
            Catch ex As Exception

            End Try

            Dim oRng As Object
            Dim missing As Object
            oRng = Globals.ThisAddIn.Application.ActiveSheet
            ' Missing.Value fills the optional second argument of Range. Row 1 is made bold here
            ' and again after the paste.
            missing = System.Reflection.Missing.Value : oRng.Range("A1", missing).EntireRow.Font.Bold = True

            ' Copying without header text puts only data rows on the clipboard, which fits under
            ' the headers already written to row 1. Whatever the user had on the clipboard is
            ' replaced, and the clipboard is cleared after the paste.
            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView1.SelectAll()

            Dim dataInClipBoard As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(dataInClipBoard, TextDataFormat.UnicodeText)

            ' The target spans the grid's size starting at A2; for example, 5 columns and 10 rows
            ' give A2:E11. Worksheet.Paste pastes into the current selection, so the Select must
            ' come first.
            oRng.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & CStr(DataGridView1.RowCount + 1), missing).Select()
            oRng.Paste()
            Clipboard.Clear()

            ' After release, oRng must not be used again; the remaining steps reach the sheet
            ' through Application.ActiveSheet.
            releaseObject1(oRng)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            ' The whole used range is left-aligned first, so the per-column right alignment below
            ' can override it for number columns.
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

            Try
                For C As Integer = 0 To listColumn.Count - 1
                    ' Selecting each column makes it the Application.Selection that the next two
                    ' lines format. The selection returns to A1 after the loop.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(listColumn(C) + 1).select()

                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try
            Try
                For C As Integer = 0 To listNumColumn.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(listNumColumn(C) + 1).select()

                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    ' Comma is a built-in Excel cell style, applied here only to columns whose
                    ' grid type is Decimal.
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try
          
            ' FreezePanes splits above the selected row, so selecting row 2 first keeps the header
            ' row in view while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            ' Header formatting runs after the used-range alignment, so row 1 ends up centered
            ' rather than left-aligned.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow().font.bold = True

            ' A second autofit accounts for width changes from the Comma style and the bold
            ' header.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            ' This sheet is also added after the AVSheet anchor, so it lands directly after it, in
            ' front of the sheet just written for the first tab.
            Dim NewSheet1 As Object = objExcel.ActiveWorkbook.Worksheets
            Dim obj1 As Object = NewSheet1.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim SheetName2 As String = "Temp_" & TabControl1.TabPages(1).Text
            Try
                Dim NewSheetName2 As String = ListOfSheetNames(SheetName2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName2
                temp_sheetnames.Add(NewSheetName2)
            Catch ex As Exception

            End Try

            ' The second sheet also takes its header row from cDs.Tables(0), not from the columns
            ' of DataGridView2.
            For X As Integer = 0 To cDs.Tables(0).Columns.Count - 1

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, X + 1) = cDs.Tables(0).Columns(X).ToString
            Next
            ' Clearing both lists stops the first grid's column indexes from being applied to the
            ' second sheet.
            listColumn.Clear()
            listNumColumn.Clear()
            Try
                For B As Integer = 0 To DataGridView2.Columns.Count - 1
                    colType = DataGridView2.Columns(B).ValueType

                    If colType.Name = "String" Or colType.Name = "Char" Then
                        ' ignore string columns    
                    Else
                        If colType.Name = "Decimal" Then
                            listNumColumn.Add(DataGridView2.Columns(B).Index)
                        Else
                            listColumn.Add(DataGridView2.Columns(B).Index)
                        End If

                    End If

                Next
            Catch ex As Exception

            End Try
         
            Dim oRng2 As Object
            Dim missing2 As Object
            oRng2 = Globals.ThisAddIn.Application.ActiveSheet
            missing2 = System.Reflection.Missing.Value : oRng2.Range("A1", missing2).EntireRow.Font.Bold = True

            DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView2.SelectAll()

            Dim dataInClipBoard2 As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(dataInClipBoard2, TextDataFormat.UnicodeText)
            oRng2.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & CStr(DataGridView2.RowCount + 1), missing2).Select()
            oRng2.Paste()
            Clipboard.Clear()

            releaseObject1(oRng2)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

            Try
                For C As Integer = 0 To listColumn.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(listColumn(C) + 1).select()

                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try
            Try
                For C As Integer = 0 To listNumColumn.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(listNumColumn(C) + 1).select()

                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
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
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow().font.bold = True

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            ' The form closes only after both sheets succeed; on any error the Catch below shows
            ' the message and the form stays open.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a 1-based column number into an Excel column name of one or two letters, from 1 (A) to
    ''' 702 (ZZ); anything outside that range returns "-". After the decrement, values under 26 map
    ''' straight to A–Z. Larger values use num \ 26 for the first letter (offset from 64, so 1 gives
    ''' A) and num Mod 26 for the second. For example, 28 becomes 27, giving A and B, so AB; 702
    ''' becomes 701, giving 26 → Z and 25 → Z, so ZZ.
    ''' </summary>
    Private Function ConvertToLetter(ByVal num As Integer) As String
        num -= 1
        If num < 0 Or num >= 702 Then
            Return "-"
        End If
        If num < 26 Then
            Return Chr(num + 65)
        Else
            Return Chr(num \ 26 + 64) & Chr(num Mod 26 + 65)
        End If
    End Function
    ''' <summary>
    ''' Releases the runtime wrapper's hold on a COM object and forces a garbage collection, whether
    ''' or not the release threw. Setting obj to Nothing clears only the ByVal copy, so the caller's
    ''' variable still points at the released wrapper.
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
    ''' Summarises one column of the active tab's grid into lblStat. The caller must first set
    ''' Me.Tag to the column's type tag and ColumnIndex to its position, as the header-click
    ''' handlers do. The tag picks one of three branches: text gives null and non-null counts with
    ''' text maximum and minimum; numbers give count, sum, max, min and mean; dates give the range
    ''' plus counts per month. Each branch swallows its own errors, so an error thrown before the
    ''' text is set leaves lblStat empty.
    ''' </summary>
    Public Sub ShowStatistics()

        ' Assigning Nothing to a Double gives 0, so sum, mean and count all start from zero.
        Dim SumValue As Double = Nothing
        Dim Mean As Double = Nothing
        Dim Count As Double = Nothing
        ' The column name always comes from DataGridView1, and cells are then looked up by that
        ' name in whichever grid is active. The second grid therefore needs a column with the same
        ' name.
        Dim ColName As String = DataGridView1.Columns(ColumnIndex).Name
        Dim findcolumn As Object = Me.Tag
        ' Tags outside the text and date sets, including a missing tag, fall to the numeric
        ' branch, because its last clause accepts anything that is not a date tag.
        If findcolumn = "S" OrElse findcolumn = "System.String" OrElse findcolumn = "System.Boolean" OrElse findcolumn = "System.Byte" OrElse findcolumn = "System.Char" Then
            Dim NoRecord As Integer = 0
            lblStat.Text = Nothing

            Try
                Dim MaxString As Object

                ' Both extremes are seeded from row 0; with no rows the lookup throws and the seed
                ' becomes 0. The first non-empty row replaces the seed anyway, because the
                ' comparison below is skipped while NoRecord is 1.
                Try
                    If TabControl1.SelectedIndex = 0 Then
                        MaxString = DataGridView1.Rows(0).Cells(ColName).Value
                    Else
                        MaxString = DataGridView2.Rows(0).Cells(ColName).Value
                    End If
                Catch ex As Exception
                    MaxString = 0
                End Try
                Dim MinString As Object

                Try
                    If TabControl1.SelectedIndex = 0 Then
                        MinString = DataGridView1.Rows(0).Cells(ColName).Value
                    Else
                        MinString = DataGridView2.Rows(0).Cells(ColName).Value
                    End If

                Catch ex As Exception
                    MinString = 0
                End Try

                ' The If(...) expression picks the active grid only for the loop bound; the loop
                ' body repeats the tab test for each cell.
                For row As Integer = 0 To If(TabControl1.SelectedIndex = 0, DataGridView1, DataGridView2).RowCount - 1
                    Dim value As Object
                    Dim txtValue As Object
                    Try
                        If TabControl1.SelectedIndex = 0 Then
                            value = DataGridView1.Rows(row).Cells(ColName).Value
                        Else
                            value = DataGridView2.Rows(row).Cells(ColName).Value
                        End If

                        ' DBNull.ToString gives an empty string, which VB's = treats as equal to
                        ' vbNullString, so empty and DBNull cells count as null. A cell whose
                        ' Value is Nothing throws on ToString and is also counted as null.
                        If value.ToString = vbNullString Then
                            txtValue = 0
                        Else
                            txtValue = 1
                        End If
                    Catch ex As Exception
                        value = 0
                        txtValue = 0
                    End Try
                    NoRecord += txtValue
                    If txtValue = 1 Then
                        ' Max and min use text comparison, case-insensitive under Option Compare
                        ' Text, so values "b", "A" and "c" give maximum "c" and minimum "A". The
                        ' NoRecord > 1 guard makes the first non-null value replace both seeds.
                        If NoRecord > 1 AndAlso MaxString.ToString > value.ToString Then
                            MaxString = MaxString
                        Else
                            MaxString = value.ToString
                        End If
                        If NoRecord > 1 AndAlso MinString.ToString < value.ToString Then
                            MinString = MinString
                        Else
                            MinString = value.ToString
                        End If
                    End If
                Next
                If TabControl1.SelectedIndex = 0 Then
                    ' The subtraction converts NoRecord.ToString back to a number, so Count is the
                    ' number of nulls: 10 rows with 7 non-empty values give 3.
                    Count = DataGridView1.Rows.Count - NoRecord.ToString
                Else
                    Count = DataGridView2.Rows.Count - NoRecord.ToString
                End If

                ' The "#,#" format prints nothing for zero, so a column with no nulls shows a
                ' blank count.
                lblStat.Text = "Count Of Null Values:" & "   " & Count.ToString("#,#") & "" & "                             Count of Non-Null Values:" & "   " & NoRecord.ToString("#,#") & "                          Maximum Value:  " & MaxString.ToString() & "            Minimum Value:     " & MinString.ToString() & ""
                lblStat.Visible = True

            Catch ex As Exception

            End Try

        ElseIf findcolumn = "N" OrElse findcolumn = "c" OrElse findcolumn = "System.Decimal" OrElse findcolumn = "System.Double" OrElse findcolumn = "System.Int16" OrElse findcolumn = "System.Int32" OrElse findcolumn = "System.Int64" OrElse findcolumn = "System.SByte" OrElse findcolumn = "System.Single" OrElse findcolumn = "System.UInt16" _
                OrElse findcolumn = "System.UInt32" OrElse findcolumn = "System.UInt64" _
                OrElse Not (findcolumn = "D" OrElse findcolumn = "System.DateTime" OrElse findcolumn = "System.TimeSpan") Then
          
            lblStat.Text = Nothing

            Try
                ' Seeds come from row 0. If that cell cannot become a Double, they start at the
                ' opposite extreme, so any real value replaces them.
                Dim MaxValue As Double

                Try
                    If TabControl1.SelectedIndex = 0 Then
                        MaxValue = DataGridView1.Rows(0).Cells(ColName).Value
                    Else
                        MaxValue = DataGridView2.Rows(0).Cells(ColName).Value
                    End If
                Catch ex As Exception
                    MaxValue = Double.MinValue
                End Try
                Dim MinValue As Double
                Try
                    If TabControl1.SelectedIndex = 0 Then
                        MinValue = DataGridView1.Rows(0).Cells(ColName).Value
                    Else
                        MinValue = DataGridView2.Rows(0).Cells(ColName).Value
                    End If

                Catch ex As Exception
                    MinValue = Double.MaxValue
                End Try

                If TabControl1.SelectedIndex = 0 Then
                    For row As Integer = 0 To DataGridView1.RowCount - 1
                        Dim value As Double
                        Dim count1 As Double
                        Try
                            ' Implicit conversion to Double throws for DBNull or non-numeric text.
                            ' Continue For then skips the row, so it adds nothing to the sum or
                            ' the count.
                            value = DataGridView1.Rows(row).Cells(ColName).Value
                            count1 = 1
                        Catch ex As Exception
                            value = 0
                            count1 = 0
                            Continue For
                        End Try
                        SumValue += value
                        Count += count1
                        If MaxValue <= value Then
                            MaxValue = value
                        End If
                        If MinValue >= value Then
                            MinValue = value
                        End If
                    Next
                Else
                    For row As Integer = 0 To DataGridView2.RowCount - 1
                        Dim value As Double
                        Dim count1 As Double
                        Try
                            value = DataGridView2.Rows(row).Cells(ColName).Value
                            count1 = 1
                        Catch ex As Exception
                            value = 0
                            count1 = 0
                            Continue For
                        End Try
                        SumValue += value
                        Count += count1

                        If MaxValue <= value Then
                            MaxValue = value
                        End If
                        If MinValue >= value Then
                            MinValue = value
                        End If
                    Next
                End If

                ' In a single-line If, the statements after the colon also belong to Then, so both
                ' extremes reset to 0 only when no row converted.
                If Count = 0 Then MaxValue = 0 : MinValue = 0
                ' The Count check avoids dividing by zero. The mean is rounded to two places, but
                ' the "#,#" format below prints it as a whole number: a sum of 9 over 4 rows
                ' stores 2.25 and shows 2.
                Mean = If(Count = 0, 0, Convert.ToDecimal(SumValue / Count))
                Mean = Math.Round(CType(Mean, Decimal), 2)
                ' Columns whose name contains PercentageOf get their sum rounded to a whole number
                ' before display.
                If ColName.Contains("PercentageOf") Then SumValue = Math.Round(SumValue)
                ' Every figure uses "#,#", which groups thousands and shows zero as blank.
                lblStat.Text = "                             Count: " & Count.ToString("#,#") & "             Sum: " & SumValue.ToString("#,#") & "             Max: " & MaxValue.ToString("#,#") & "            Min: " & MinValue.ToString("#,#") & "            Avg: " & Mean.ToString("#,#")
                lblStat.Visible = True
              
            Catch ex As Exception
              
            End Try

        ElseIf findcolumn = "D" OrElse findcolumn = "System.DateTime" OrElse findcolumn = "System.TimeSpan" Then

            ' One counter per calendar month, filled from every row that converts to a Date,
            ' whatever its year.
            Dim JanCount As Integer = 0
            Dim FebCount As Integer = 0
            Dim MarCount As Integer = 0
            Dim AprCount As Integer = 0
            Dim MayCount As Integer = 0
            Dim JuneCount As Integer = 0
            Dim JulyCount As Integer = 0
            Dim AugCount As Integer = 0
            Dim SepCount As Integer = 0
            Dim OctCount As Integer = 0
            Dim NovCount As Integer = 0
            Dim DecCount As Integer = 0
           
            lblStat.Text = Nothing
            Try
                Dim StartDate As Date
                Dim EndDate As Date
                ' StartDate is seeded by converting row 0's text, EndDate from the raw value. If
                ' either fails, they start at Date.MaxValue and Date.MinValue, so the first valid
                ' row replaces them.
                Try
                    If TabControl1.SelectedIndex = 0 Then
                        StartDate = (DataGridView1.Rows(0).Cells(ColName).Value.ToString())
                    Else
                        StartDate = (DataGridView2.Rows(0).Cells(ColName).Value.ToString())
                    End If
                Catch ex As Exception
                    StartDate = Date.MaxValue
                End Try

                Try
                    If TabControl1.SelectedIndex = 0 Then
                        EndDate = (DataGridView1.Rows(0).Cells(ColName).Value)
                    Else
                        EndDate = (DataGridView2.Rows(0).Cells(ColName).Value)

                    End If
                Catch ex As Exception
                    EndDate = Date.MinValue
                End Try

                If TabControl1.SelectedIndex = 0 Then
                    For row As Integer = 0 To DataGridView1.RowCount - 1
                        Dim value As Date
                        Dim count1 As Double
                        Try
                            ' Cells that cannot convert to Date are skipped by Continue For and
                            ' appear in none of the count, the month totals or the range.
                            value = (DataGridView1.Rows(row).Cells(ColName).Value)
                            count1 = 1
                        Catch ex As Exception
                            value = Today
                            count1 = 0
                            Continue For
                        End Try
                        If value.Month = 1 Then
                            JanCount += 1
                        ElseIf value.Month = 2 Then
                            FebCount += 1
                        ElseIf value.Month = 3 Then
                            MarCount += 1
                        ElseIf value.Month = 4 Then
                            AprCount += 1
                        ElseIf value.Month = 5 Then
                            MayCount += 1
                        ElseIf value.Month = 6 Then
                            JuneCount += 1
                        ElseIf value.Month = 7 Then
                            JulyCount += 1
                        ElseIf value.Month = 8 Then
                            AugCount += 1
                        ElseIf value.Month = 9 Then
                            SepCount += 1
                        ElseIf value.Month = 10 Then
                            OctCount += 1
                        ElseIf value.Month = 11 Then
                            NovCount += 1
                        ElseIf value.Month = 12 Then
                            DecCount += 1
                        End If

                        Count += count1

                        ' DateDiff by day counts calendar-day boundaries. StartDate moves to value
                        ' unless value falls on a later day, so on the same day the later row's
                        ' value wins. EndDate moves to value unless value falls on an earlier day.
                        If DateDiff(DateInterval.Day, StartDate, value) > 0 Then
                            StartDate = StartDate
                        Else
                            StartDate = value
                        End If
                        If DateDiff(DateInterval.Day, EndDate, value) < 0 Then
                            EndDate = EndDate
                        Else
                            EndDate = value
                        End If

                    Next
                Else
                    For row As Integer = 0 To DataGridView2.RowCount - 1
                        Dim value As Date
                        Dim count1 As Double
                        Try
                            value = (DataGridView2.Rows(row).Cells(ColName).Value)
                            count1 = 1
                        Catch ex As Exception
                            value = Today
                            count1 = 0
                            Continue For
                        End Try
                        If value.Month = 1 Then
                            JanCount += 1
                        ElseIf value.Month = 2 Then
                            FebCount += 1
                        ElseIf value.Month = 3 Then
                            MarCount += 1
                        ElseIf value.Month = 4 Then
                            AprCount += 1
                        ElseIf value.Month = 5 Then
                            MayCount += 1
                        ElseIf value.Month = 6 Then
                            JuneCount += 1
                        ElseIf value.Month = 7 Then
                            JulyCount += 1
                        ElseIf value.Month = 8 Then
                            AugCount += 1
                        ElseIf value.Month = 9 Then
                            SepCount += 1
                        ElseIf value.Month = 10 Then
                            OctCount += 1
                        ElseIf value.Month = 11 Then
                            NovCount += 1
                        ElseIf value.Month = 12 Then
                            DecCount += 1
                        End If

                        Count += count1

                        If DateDiff(DateInterval.Day, StartDate, value) > 0 Then
                            StartDate = StartDate
                        Else
                            StartDate = value
                        End If
                        If DateDiff(DateInterval.Day, EndDate, value) < 0 Then
                            EndDate = EndDate
                        Else
                            EndDate = value
                        End If
                    Next
                End If

                ' Both dates fall back to today only when no row converted, since both assignments
                ' belong to the single-line Then.
                If Count = 0 Then StartDate = Today : EndDate = Today
                ' Dates print as day, full month name and year in the current culture; month
                ' totals of zero print blank under "#,#".
                lblStat.Text = "     Count: " & Count.ToString("#,#") & "     Min: " & StartDate.ToString("dd MMMM yyyy") & "        Max: " & EndDate.ToString("dd MMMM yyyy") & "    Populations in Jan: " & JanCount.ToString("#,#") & "    Feb: " & FebCount.ToString("#,#") & "    March: " & MarCount.ToString("#,#") & "    April: " & AprCount.ToString("#,#") & "    May: " & MayCount.ToString("#,#") & "    June: " & JuneCount.ToString("#,#") & "    July: " & JulyCount.ToString("#,#") & "    August: " & AugCount.ToString("#,#") & "    September: " & SepCount.ToString("#,#") & "    October: " & OctCount.ToString("#,#") & "    November: " & NovCount.ToString("#,#") & "    December: " & DecCount.ToString("#,#") & ""
                lblStat.Visible = True

            Catch ex As Exception

            End Try
        End If
      
    End Sub

    ''' <summary>
    ''' A header click turns sorting on for every column, stops the grid offering a new row and
    ''' selects just the clicked column. The tag and index must be stored before ShowStatistics
    ''' runs, because it reads Me.Tag and ColumnIndex rather than the event arguments. The record
    ''' count is refreshed last.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub

    ''' <summary>
    ''' Mirrors the first grid's handler and writes the same Me.Tag and ColumnIndex, so the
    ''' statistics always follow the most recent click on either tab.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView2.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView2.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Shows the active tab's row count together with the shared condition text gReCondtoDisp.
    ''' RowCount includes the grid's new-row placeholder while AllowUserToAddRows is on; the
    ''' header-click handlers switch it off. Any error leaves the label unchanged.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            If TabControl1.SelectedIndex = 0 Then
                lblRecords.Text = CStr(DataGridView1.RowCount) & " " & "Records" & "     Condition : " & gReCondtoDisp & ""
            Else
                lblRecords.Text = CStr(DataGridView2.RowCount) & " " & "Records" & "     Condition : " & gReCondtoDisp & ""
            End If
        Catch ex As Exception

        End Try
      
    End Sub

    ''' <summary>
    ''' Keeps the record count in step with the visible tab; the statistics label is not refreshed
    ''' here.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Builds a SELECT for the rows behind the double-clicked result row and hands it to
    ''' DrillDownResult; header double-clicks (RowIndex -1) are ignored. The first cell of the
    ''' current row filters gReFirstFld, and in Details mode the second cell also filters gReSecFld.
    ''' The existing condition gReActualcond is appended with its first WHERE turned into and, so
    ''' "WHERE [Amt]&gt;100" becomes " and  [Amt]&gt;100".
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            Dim qry As String = Nothing
            ' Each field in gRESelFld_ToDis is bracketed and comma-joined, then the trailing comma
            ' is trimmed, so fields A and B give [A],[B]. With no fields, qry stays Nothing,
            ' TrimEnd throws and the Catch shows the message.
            For h As Integer = 0 To gRESelFld_ToDis.Count - 1
                qry += "[" + gRESelFld_ToDis.Item(h).ToString + "],"
            Next
            qry = qry.TrimEnd(",")

            ' The value is stored in the shared CelValue rather than in a local variable.
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            If DisplayType = "Summary" Then
                ' DBNull's ToString matches vbNullString, so a blank first cell becomes an IS NULL
                ' test instead of an equality.
                If CelValue.ToString = vbNullString Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" + gReFirstFld + "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                ElseIf gCFNum.Contains(gReFirstFld) Then
                    ' Fields listed in gCFNum compare against a bare literal from SqlValue, so 250
                    ' gives [Amt]=250. Fields in gCFDate compare both sides through
                    ' format(...,'dd/MM/yyyy'), so only the day matters. Anything else is compared
                    ' as quoted text with single quotes doubled.
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" + gReFirstFld + "]=" & SqlValue(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                ElseIf gCFDate.Contains(gReFirstFld) Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" & gReFirstFld & "]=" & "'" & Replace(CStr(CelValue), "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                End If
            ElseIf DisplayType = "Details" Then  ' first Column comparsion
                If CelValue.ToString = vbNullString Then
                    ' Details mode adds an equality on gReSecFld, using the current row's second
                    ' cell rendered by SqlValue.
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" + gReFirstFld + "] is Null and [" & gReSecFld & "]=" & SqlValue(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                ElseIf gCFNum.Contains(gReFirstFld) Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" & gReFirstFld & "]=" & SqlValue(CelValue) & " and [" & gReSecFld & "]=" & SqlValue(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                ElseIf gCFDate.Contains(gReFirstFld) Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & SqlValue(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" & gReFirstFld & "]=" & "'" & Replace(CStr(CelValue), "'", "''") & "' and [" & gReSecFld & "]=" & SqlValue(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                End If
            Else
                ' Any other DisplayType, including Nothing, builds the same single-field filter as
                ' Summary.
                If CelValue.ToString = vbNullString Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" + gReFirstFld + "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" & gReFirstFld & "]=" & SqlValue(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " + qry + " from [" + tabname + "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" & gReFirstFld & "]=" & "'" & Replace(CStr(CelValue), "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            End If
            ' QryStr keeps the query after the call.
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the query the same way as the first grid's handler, reading its cells from
    ''' DataGridView2.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            Dim qry As String = Nothing
            For h As Integer = 0 To gRESelFld_ToDis.Count - 1
                qry += "[" + gRESelFld_ToDis.Item(h).ToString + "],"
            Next
            qry = qry.TrimEnd(",")

            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            If DisplayType = "Summary" Then

                If CelValue.ToString = vbNullString Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" + gReFirstFld + "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                ElseIf gCFNum.Contains(gReFirstFld) Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" + gReFirstFld + "]=" & SqlValue(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                ElseIf gCFDate.Contains(gReFirstFld) Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" & gReFirstFld & "]=" & "'" & Replace(CStr(CelValue), "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                End If
            ElseIf DisplayType = "Details" Then  ' first Column comparsion
                If CelValue.ToString = vbNullString Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" + gReFirstFld + "] is Null and [" & gReSecFld & "]=" & SqlValue(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                ElseIf gCFNum.Contains(gReFirstFld) Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" & gReFirstFld & "]=" & SqlValue(CelValue) & " and [" & gReSecFld & "]=" & SqlValue(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                ElseIf gCFDate.Contains(gReFirstFld) Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & SqlValue(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" & gReFirstFld & "]=" & "'" & Replace(CStr(CelValue), "'", "''") & "' and [" & gReSecFld & "]=" & SqlValue(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                End If
            Else
                If CelValue.ToString = vbNullString Then
                    QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" + gReFirstFld + "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" & gReFirstFld & "]=" & SqlValue(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " + qry + " from [" + tabname + "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " + qry + " from [" + tabname + "] WHERE [" & gReFirstFld & "]=" & "'" & Replace(CStr(CelValue), "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Renders a value as a SQL literal for the drill-down filters. Nothing and DBNull become the
    ''' keyword Null. Boolean and numeric types are written with the invariant culture, so 1234.5
    ''' stays 1234.5 whatever the user's culture. Other values are tried as numbers in the current
    ''' culture, so under en-US "1,234.50" becomes 1234.50. Everything else is single-quoted with
    ''' embedded quotes doubled, so it's becomes 'it''s'.
    ''' </summary>
    Private Function SqlValue(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return "Null"
        Select Case Type.GetTypeCode(value.GetType())
            Case TypeCode.Boolean, TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64, TypeCode.Decimal, TypeCode.Double, TypeCode.Single
                ' A Boolean comes out as True or False.
                Return Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture)
        End Select
        Dim number As Decimal
        ' A DateTime or ordinary text fails this parse and falls through to the quoted form.
        If Decimal.TryParse(CStr(value), System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.CurrentCulture, number) Then
            Return number.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(CStr(value), "'", "''") & "'"
    End Function
    ''' <summary>
    ''' Runs a drill-down query and opens the drill-down dialog when it returns rows. The shared
    ''' DrillDataSet is cleared, refilled by FillDataset and its first table counted; a failure
    ''' shows the error and returns without opening anything. ResultFormName and DrillQryString are
    ''' set before the modal dialog opens, so they hold this query while it is open. Zero rows give
    ''' an information message instead.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)
        DrillDataSet.Clear()
        Dim Norecord As Integer = 0
        Try

            DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            Norecord = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ResultFormName = "Pareto Analysis"
        If Not Norecord < 1 Then
            Dim objfrm_DrillDown As FrmDrillDownResult = New FrmDrillDownResult
            DrillQryString = DrilQuery
            objfrm_DrillDown.ShowDialog()
        Else
            MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

    ''' <summary>
    ''' Hands the result table to the export form through the shared Ds_Export and passes
    ''' DisplayType along. This form is hidden while the modal export dialog runs, then shown and
    ''' closed, and the menu state is updated last. On error, the form is shown again if it is still
    ''' hidden and not disposed, so the user is not left without a window.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        Try
            Ds_Export = New DataTable
            ' Ds_Export ends up pointing at cDs.Tables(0) itself, replacing the DataTable created
            ' on the line before.
            Ds_Export = cDs.Tables(0)
            Me.Hide()
            Dim OBJ As Frm_ExportResult = New Frm_ExportResult
            OBJ.Pareto_DisplayType = DisplayType
            OBJ.ShowDialog()
            OBJ.Dispose()
            DataGridView1.Refresh()
            Me.Show()
            Me.Close()
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception
            If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
            MessageBox.Show(ex.Message)

        End Try

    End Sub
End Class
