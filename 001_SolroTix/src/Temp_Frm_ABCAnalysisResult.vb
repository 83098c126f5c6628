' Presents analysis results in three tabbed grids and lets the user inspect, drill into or export
' them. Load tags each grid column as text ("S"), number ("c") or date ("D"). A header click
' copies that tag into Me.Tag and stores ColumnIndex, and ShowStatistics reads both to pick its
' summary. A row double-click builds a SQL query from the row's key cells and the shared condition
' text, and DrillDownResult runs it and opens a drill-down dialog. Export pastes each grid onto a
' new Excel sheet through the clipboard, while Extract passes the first table of cDs to the export
' form.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data
Imports System.Linq
Partial Public Class Temp_Frm_ABCAnalysisResult


    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    Public ChkFlag As Integer = 0
    ''' <summary>
    ''' Shapes the drill-down query and the cursor. "Details" also filters on the second key field
    ''' taken from grid column 1. "Summary", any other value and Nothing filter on the first key
    ''' field only. Only Nothing keeps the default cursor in Load.
    ''' </summary>
    Public DisplayType As String = Nothing
    ''' <summary>
    ''' Holds the last query built by a double-click handler; it is passed straight to
    ''' DrillDownResult and stays set afterwards.
    ''' </summary>
    Dim QryStr As String = Nothing
    ''' <summary>
    ''' Index of the header last clicked in any of the three grids; ShowStatistics uses it to read
    ''' the column name from DataGridView1.
    ''' </summary>
    Public ColumnIndex As Integer
  
    ''' <summary>
    ''' Turns sorting off on every column of the three grids and sets display formats on two columns
    ''' per grid, chosen by DecimalPlaces (0, 1 or 2; any other value formats nothing) and ThouSep.
    ''' In .NET custom formats, a comma between digit placeholders only switches on the culture's
    ''' group separator. So "##,##,##,###.##" prints 1234567.891 as "1,234,567.89" under three-digit
    ''' grouping, and "#########.##" prints "1234567.89". Because # drops insignificant zeros, 0
    ''' shows as an empty cell with every pattern here.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        ' The format writes below do not use dgc, so each pass repeats the same assignments and
        ' only SortMode differs per column; a grid with no columns gets no formats at all.
        For Each dgc As DataGridViewColumn In DataGridView1.Columns
            dgc.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Cases 0 and 1 index columns 2 and 4 outside any Try, so a grid with fewer than five
            ' columns throws to the caller and the later grids are left unset; case 2 swallows
            ' that error.
            Select Case DecimalPlaces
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
                    Try
                        ' The column count picks the two-decimal pair: seven columns format
                        ' indexes 4 and 6, six columns format 3 and 5, any other count formats 2
                        ' and 4. A five-column grid therefore formats its third and fifth columns.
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

        ' Same rules as for DataGridView1, applied to the second tab's grid.
        For Each dgc As DataGridViewColumn In DataGridView2.Columns
            dgc.SortMode = DataGridViewColumnSortMode.NotSortable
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
        ' Same rules again for the third tab's grid.
        For Each dgc As DataGridViewColumn In DataGridView3.Columns
            dgc.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    If ThouSep = False Then
                        DataGridView3.Columns(2).DefaultCellStyle.Format = "#########"
                        DataGridView3.Columns(4).DefaultCellStyle.Format = "#########"
                    Else
                        DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                        DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                    End If
                Case 1
                    If ThouSep = False Then
                        DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.#"
                        DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.#"
                    Else
                        DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                        DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                    End If
                Case 2
                    Try
                        If DataGridView3.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView3.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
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
        Next
    End Sub

    ''' <summary>
    ''' Runs on first load: refreshes the record label, applies two-decimal formats without
    ''' separators, tags each column of the three grids by its value type, then sets the cursor and
    ''' raises the form. The tag written here is what a header click copies into Me.Tag for
    ''' ShowStatistics. A column whose type matches none of the lists keeps its previous tag and
    ''' alignment.
    ''' </summary>
    Public Sub Temp_Frm_ABCAnalysisResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpDateMyStatus()

        ' Only the two-decimal, no-separator case of NumericSettings is used here; it also leaves
        ' every column unsortable until a header is clicked.
        NumericSettings(2, False)
        ' dgc is declared Object, so Tag and DefaultCellStyle are reached through late binding.
        ' Every column needs a ValueType, because reading FullName from Nothing throws and ends
        ' the load. For example, an Int32 column becomes "c" and is aligned bottom-right.
        For Each dgc As Object In DataGridView1.Columns
            ' FullName gives names such as "System.Decimal", matched against the lists below;
            ' Option Compare Text makes the matches case-insensitive.
            Dim FieldType As String = CType(dgc, DataGridViewColumn).ValueType.FullName
            ' Boolean, Byte and Char join String as text, so their statistics later use string
            ' ordering rather than sums.
            If FieldType = "S" Or FieldType = "System.String" Or FieldType = "System.Boolean" Or FieldType = "System.Byte" Or FieldType = "System.Char" Then
                dgc.tag = "S"
                dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf FieldType = "N" Or FieldType = "c" Or FieldType = "System.Decimal" Or FieldType = "System.Double" Or FieldType = "System.Int16" Or FieldType = "System.Int32" Or FieldType = "System.Int64" Or FieldType = "System.SByte" Or FieldType = "System.Single" Or FieldType = "System.UInt16" Or FieldType = "System.UInt32" Or FieldType = "System.UInt64" Then
                dgc.tag = "c"
                dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            ElseIf FieldType = "D" Or FieldType = "System.DateTime" Or FieldType = "System.TimeSpan" Then
                dgc.tag = "D"
                dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End If
        Next

        ' Same classification for the second grid.
        For Each dgc As Object In DataGridView2.Columns
            Dim FieldType As String = CType(dgc, DataGridViewColumn).ValueType.FullName
            If FieldType = "S" Or FieldType = "System.String" Or FieldType = "System.Boolean" Or FieldType = "System.Byte" Or FieldType = "System.Char" Then
                dgc.tag = "S"
                dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf FieldType = "N" Or FieldType = "c" Or FieldType = "System.Decimal" Or FieldType = "System.Double" Or FieldType = "System.Int16" Or FieldType = "System.Int32" Or FieldType = "System.Int64" Or FieldType = "System.SByte" Or FieldType = "System.Single" Or FieldType = "System.UInt16" Or FieldType = "System.UInt32" Or FieldType = "System.UInt64" Then
                dgc.tag = "c"
                dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            ElseIf FieldType = "D" Or FieldType = "System.DateTime" Or FieldType = "System.TimeSpan" Then
                dgc.tag = "D"
                dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End If
        Next

        ' Same classification for the third grid.
        For Each dgc As Object In DataGridView3.Columns
            Dim FieldType As String = CType(dgc, DataGridViewColumn).ValueType.FullName
            If FieldType = "S" Or FieldType = "System.String" Or FieldType = "System.Boolean" Or FieldType = "System.Byte" Or FieldType = "System.Char" Then
                dgc.tag = "S"
                dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf FieldType = "N" Or FieldType = "c" Or FieldType = "System.Decimal" Or FieldType = "System.Double" Or FieldType = "System.Int16" Or FieldType = "System.Int32" Or FieldType = "System.Int64" Or FieldType = "System.SByte" Or FieldType = "System.Single" Or FieldType = "System.UInt16" Or FieldType = "System.UInt32" Or FieldType = "System.UInt64" Then
                dgc.tag = "c"
                dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            ElseIf FieldType = "D" Or FieldType = "System.DateTime" Or FieldType = "System.TimeSpan" Then
                dgc.tag = "D"
                dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End If
        Next

        ' EndProgressBar is reached only when everything above succeeded; an exception earlier in
        ' Load skips it.
        EndProgressBar()
        ' Any non-Nothing DisplayType, "Summary" and "Details" included, gives all three grids the
        ' hand cursor. The double-click handlers run whatever the cursor is.
        If DisplayType Is Nothing Then
            DataGridView1.Cursor = Cursors.Default
            DataGridView2.Cursor = Cursors.Default
            DataGridView3.Cursor = Cursors.Default
        Else
            DataGridView1.Cursor = Cursors.Hand
            DataGridView2.Cursor = Cursors.Hand
            DataGridView3.Cursor = Cursors.Hand
        End If

        Me.BringToFront()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes each of the three grids to its own new worksheet, then closes the form. Each block
    ''' follows one order: add a sheet after objWorkBook.Sheets(AVSheet), rename it, write headers,
    ''' paste the grid body through the clipboard, then align, style and freeze the header row.
    ''' Worksheets.Add makes the new sheet active, so every later step works on ActiveSheet. All
    ''' three sheets go right after the same AVSheet, so the final order is AVSheet, third tab,
    ''' second tab, first tab.
    ''' </summary>
    Public Sub Btn_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Export.Click
        Try
            ' Only the first grid is checked for rows; the second and third blocks run even when
            ' their grids are empty.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim objWorkSheet1 As Object
            With objExcel.ActiveWorkbook.Worksheets
                ' The new sheet is held in objWorkSheet1, but all later steps reach it through
                ' ActiveSheet instead.
                objWorkSheet1 = .Add(After:=objWorkBook.Sheets(AVSheet))
            End With
            ' The name is "Temp_" plus GFName plus the first tab's caption. The string
            ' ListOfSheetNames returns is what gets assigned and recorded in temp_sheetnames. If
            ' the rename throws, the sheet keeps Excel's default name and nothing is recorded.
            Dim DSheetName1 As String = "Temp_" & GFName & "_" & Me.TabControl1.TabPages(0).Text
            Try
                Dim DValidSheetName1 As String = ListOfSheetNames(DSheetName1)
                Globals.ThisAddIn.Application.ActiveSheet.Name = DValidSheetName1
                temp_sheetnames.Add(DValidSheetName1)
            Catch ex As Exception

            End Try

            ' An error anywhere in the first sheet's body shows a message and ends the export; the
            ' sheet already added stays in the workbook and the form stays open.
            Try
                Dim xz As Integer = 0
                ' Row 1 gets the column names of the first table of cDs, not the grid's headers,
                ' so the pasted grid columns must follow that table's order. Excel cells are
                ' 1-based, hence xz + 1.
                For xz = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, xz + 1) = cDs.Tables(0).Columns(xz).ToString
                Next
                ' Columns are sorted by grid value type. String and Char are skipped, Decimal goes
                ' to storedecimalcol, and every other type, Date and Boolean included, goes to
                ' storenumcol. Both lists hold 0-based grid indexes.
                Dim storenumcol As New ArrayList
                Dim storedecimalcol As New ArrayList
                Dim dtype_chk As Type
                ' A column with no ValueType throws on .Name; the Catch keeps whatever was
                ' collected before it, and later columns are left out of both lists.
                Try
                    Dim tcols As Integer = 0
                    For tcols = 0 To DataGridView1.Columns.Count - 1 Step 1
                        dtype_chk = DataGridView1.Columns(tcols).ValueType
                        If dtype_chk.Name = "String" Or dtype_chk.Name = "Char" Then
                            Continue For
                        ElseIf dtype_chk.Name = "Decimal" Then
                            storedecimalcol.Add(DataGridView1.Columns(tcols).Index)
                        Else
                            storenumcol.Add(DataGridView1.Columns(tcols).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try
                Dim tRng1 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim tmisval As Object = System.Reflection.Missing.Value
                ' Bolds row 1; Missing.Value fills the optional second argument of Range in this
                ' late-bound call.
                tRng1.Range("A1", tmisval).EntireRow.Font.Bold = True


                ' Without header text, the clipboard holds only body rows as tab-separated Unicode
                ' text, which Excel splits into cells on paste. This overwrites whatever the user
                ' had on the clipboard, and Clipboard.Clear empties it afterwards.
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView1.SelectAll()
                ' SelectAll is needed because GetClipboardContent covers only selected cells; with
                ' nothing selected it returns Nothing, and GetData on it throws.
                Dim innt As DataObject = DataGridView1.GetClipboardContent()
                Dim CbVal As String = TryCast(innt.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(CbVal, TextDataFormat.UnicodeText)
                ' The target runs from A2 to the last column letter and last data row; 5 columns
                ' and 10 rows give "A2:E11". Past 702 columns, ConvertToLetter returns "-", giving
                ' a string such as "A2:-11".
                tRng1.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, tmisval).Select()
                tRng1.Paste()
                Clipboard.Clear()
                ' tRng1 is not used after this release; later steps reach the sheet again through
                ' Globals.ThisAddIn.Application.ActiveSheet.
                releaseObject1(tRng1)

                ' Sets tab colour index 33, autofits the columns and aligns the used range
                ' top-left. Numeric columns are switched to right alignment below.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                ' Grid index + 1 gives the sheet column, so grid column 2 becomes column 3 (C).
                ' Each listed column is selected whole and right-aligned, then A1 is reselected so
                ' the selection does not stay on the last column.
                Try
                    For cols As Integer = 0 To storenumcol.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(storenumcol(cols) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                ' Decimal columns are also right-aligned and given Excel's built-in "Comma" style,
                ' which applies a thousands-separated number format.
                Try
                    For cols As Integer = 0 To storedecimalcol.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(storedecimalcol(cols) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                ' Selecting row 2 before FreezePanes freezes the row above it, so the header stays
                ' visible while scrolling. The header is then centred and bolded, and a second
                ' autofit picks up the widths after styling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
                ' Reports the error and stops; the second and third blocks swallow their errors
                ' instead.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' Second tab: the same steps as the first sheet, with DataGridView2 supplying the body
            ' and types.
            Dim objWorkSheet2 As Object
            With objExcel.ActiveWorkbook.Worksheets
                objWorkSheet2 = .Add(After:=objWorkBook.Sheets(AVSheet))
            End With
            ' Named from the second tab's caption; a failed rename leaves Excel's default name and
            ' records nothing in temp_sheetnames.
            Dim DSheetName2 As String = "Temp_" & GFName & "_" & Me.TabControl1.TabPages(1).Text
            Try
                Dim DValidSheetName2 As String = ListOfSheetNames(DSheetName2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = DValidSheetName2
                temp_sheetnames.Add(DValidSheetName2)
            Catch ex As Exception

            End Try

            Try
                Dim xz As Integer = 0
                ' The header row again comes from the first table of cDs, the same names written
                ' on the first sheet.
                For xz = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, xz + 1) = cDs.Tables(0).Columns(xz).ToString
                Next
                Dim storenumcol As New ArrayList
                Dim storedecimalcol As New ArrayList
                Dim dtype_chk As Type
                Try
                    Dim tcols As Integer = 0
                    For tcols = 0 To DataGridView2.Columns.Count - 1 Step 1
                        dtype_chk = DataGridView2.Columns(tcols).ValueType
                        If dtype_chk.Name = "String" Or dtype_chk.Name = "Char" Then
                            Continue For
                        ElseIf dtype_chk.Name = "Decimal" Then
                            storedecimalcol.Add(DataGridView2.Columns(tcols).Index)
                        Else
                            storenumcol.Add(DataGridView2.Columns(tcols).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try
                Dim tRng1 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim tmisval As Object = System.Reflection.Missing.Value
                tRng1.Range("A1", tmisval).EntireRow.Font.Bold = True


                DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView2.SelectAll()
                Dim innt As DataObject = DataGridView2.GetClipboardContent()
                Dim CbVal As String = TryCast(innt.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(CbVal, TextDataFormat.UnicodeText)
                ' The range size comes from DataGridView2; 4 columns and 3 rows give "A2:D4". An
                ' empty grid leaves nothing selected, so the clipboard step above throws and the
                ' rest of this sheet is skipped without a message.
                tRng1.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, tmisval).Select()
                tRng1.Paste()
                Clipboard.Clear()
                releaseObject1(tRng1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                Try
                    For cols As Integer = 0 To storenumcol.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(storenumcol(cols) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                Try
                    For cols As Integer = 0 To storedecimalcol.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(storedecimalcol(cols) + 1).select()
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
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try

            ' Third tab: the same steps using DataGridView3. It is added last after AVSheet, so it
            ' ends up directly to its right.
            Dim objWorkSheet3 As Object
            With objExcel.ActiveWorkbook.Worksheets
                objWorkSheet3 = .Add(After:=objWorkBook.Sheets(AVSheet))
            End With
            ' A workbook with fewer than three tab pages throws on TabPages(2), which the outer
            ' Catch reports, leaving the form open.
            Dim DSheetName3 As String = "Temp_" & GFName & "_" & Me.TabControl1.TabPages(2).Text
            Try
                Dim DValidSheetName3 As String = ListOfSheetNames(DSheetName3)
                Globals.ThisAddIn.Application.ActiveSheet.Name = DValidSheetName3
                temp_sheetnames.Add(DValidSheetName3)
            Catch ex As Exception

            End Try

            Try
                Dim xz As Integer = 0
                For xz = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, xz + 1) = cDs.Tables(0).Columns(xz).ToString
                Next
                Dim storenumcol As New ArrayList
                Dim storedecimalcol As New ArrayList
                Dim dtype_chk As Type
                Try
                    Dim tcols As Integer = 0
                    For tcols = 0 To DataGridView3.Columns.Count - 1 Step 1
                        dtype_chk = DataGridView3.Columns(tcols).ValueType
                        If dtype_chk.Name = "String" Or dtype_chk.Name = "Char" Then
                            Continue For
                        ElseIf dtype_chk.Name = "Decimal" Then
                            storedecimalcol.Add(DataGridView3.Columns(tcols).Index)
                        Else
                            storenumcol.Add(DataGridView3.Columns(tcols).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try
                Dim tRng1 As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim tmisval As Object = System.Reflection.Missing.Value
                tRng1.Range("A1", tmisval).EntireRow.Font.Bold = True


                DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView3.SelectAll()
                Dim innt As DataObject = DataGridView3.GetClipboardContent()
                Dim CbVal As String = TryCast(innt.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(CbVal, TextDataFormat.UnicodeText)
                ' Range from DataGridView3's size, e.g. 6 columns and 20 rows give "A2:F21".
                tRng1.Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, tmisval).Select()
                tRng1.Paste()
                Clipboard.Clear()
                releaseObject1(tRng1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                Try
                    For cols As Integer = 0 To storenumcol.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(storenumcol(cols) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                Try
                    For cols As Integer = 0 To storedecimalcol.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(storedecimalcol(cols) + 1).select()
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
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try

            ' The form closes only after all three blocks; an error in the first block exits
            ' earlier and leaves it open.
            Me.Close()
        Catch ex As Exception
            ' Catches failures outside the inner blocks, such as adding a worksheet or reading a
            ' tab caption.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a 1-based column number into a one- or two-letter Excel column name for 1 to 702 (A to
    ''' ZZ). After subtracting 1, values under 26 map straight to A-Z. Larger ones take the first
    ''' letter from num \ 26 and the second from num Mod 26. Worked: 27 → 26 → "A" &amp; "A" = "AA";
    ''' 53 → 52 → Chr(66) "B" &amp; Chr(65) "A" = "BA"; 702 → 701 → "ZZ". Zero, negatives and 703
    ''' upward return "-".
    ''' </summary>
    Private Function ConvertToLetter(ByVal num As Integer) As String
        num = num - 1
        If ((num < 0) Or (num >= 702)) Then
            Return "-"
        End If
        If (num < 26) Then
            Return Chr(num + 65)
        End If
        Return Chr((num \ 26) + 64) & Chr((num Mod 26) + 65)
    End Function

    ''' <summary>
    ''' Releases the runtime wrapper around a COM object, then forces a garbage collection in
    ''' Finally whether or not the release threw. Setting obj to Nothing clears only this ByVal
    ''' parameter; the caller's variable still holds its reference. A non-COM argument makes
    ''' ReleaseComObject throw, which the Catch absorbs.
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
    ''' Fills lblStat with figures for the column last clicked, reading from the grid of the
    ''' selected tab. Me.Tag, copied from that column by a header click, picks the branch. Text-like
    ''' tags get null and non-null counts and text max and min. Date-like tags get the date range
    ''' and per-month counts, and every other tag gets count, sum, max, min and average. lblStat is
    ''' cleared first and each branch's Catch is empty, so a failure leaves the label blank.
    ''' </summary>
    Public Sub ShowStatistics()
        Dim SumVal As Double = 0
        Dim AvgVal As Double = 0
        Dim ValCnt As Double = 0
        Dim NullCnt As Double = 0
        ' The name always comes from DataGridView1 at ColumnIndex and is then looked up by name in
        ' the selected tab's grid, so the grids need the same column name at each index. This line
        ' sits outside every Try, so a bad index throws to the caller.
        Dim ColName As String = DataGridView1.Columns(Me.ColumnIndex).Name
        ' Tags compared here are the ones Load writes plus full type names; with Option Compare
        ' Text these late-bound comparisons ignore case.
        If (Me.Tag = "S" Or Me.Tag = "System.String" Or Me.Tag = "System.Boolean" Or Me.Tag = "System.Byte" Or Me.Tag = "System.Char") Then
            lblStat.Text = Nothing
            Try
                ' Max and min start from row 0 of the selected grid, or 0 if that read fails. The
                ' first non-empty value in the loop replaces both, so a seed only shows when no
                ' row is non-empty.
                Dim vmax As Object
                Dim vmin As Object
                Try
                    If TabControl1.SelectedIndex = 0 Then
                        vmax = DataGridView1.Rows(0).Cells(ColName).Value
                    ElseIf TabControl1.SelectedIndex = 1 Then
                        vmax = DataGridView2.Rows(0).Cells(ColName).Value
                    Else
                        vmax = DataGridView3.Rows(0).Cells(ColName).Value
                    End If
                Catch ex As Exception
                    vmax = 0
                End Try
                Try
                    If TabControl1.SelectedIndex = 0 Then
                        vmin = DataGridView1.Rows(0).Cells(ColName).Value
                    ElseIf TabControl1.SelectedIndex = 1 Then
                        vmin = DataGridView2.Rows(0).Cells(ColName).Value
                    Else
                        vmin = DataGridView3.Rows(0).Cells(ColName).Value
                    End If
                Catch ex As Exception
                    vmin = 0
                End Try
                ' Each read picks its grid by tab index: 0 is the first grid, 1 the second,
                ' anything else the third.
                For i As Integer = 0 To If(TabControl1.SelectedIndex = 0, DataGridView1, If(TabControl1.SelectedIndex = 1, DataGridView2, DataGridView3)).RowCount - 1
                    Dim cval As Object
                    Dim cont As Object
                    Try
                        If TabControl1.SelectedIndex = 0 Then
                            cval = DataGridView1.Rows(i).Cells(ColName).Value
                        ElseIf TabControl1.SelectedIndex = 1 Then
                            cval = DataGridView2.Rows(i).Cells(ColName).Value
                        Else
                            cval = DataGridView3.Rows(i).Cells(ColName).Value
                        End If
                        ' Comparing a string to Nothing with = treats Nothing as "", so empty
                        ' strings and DBNull (whose ToString is "") count as null. A cell whose
                        ' Value is Nothing throws on ToString and is also counted as null through
                        ' the Catch.
                        If cval.ToString = Nothing Then
                            cont = 0
                        Else
                            cont = 1
                        End If
                    Catch ex As Exception
                        cval = 0
                        cont = 0
                    End Try
                    ValCnt += cont
                    ' From the second non-empty value on, a value replaces vmax unless vmax is
                    ' greater, and replaces vmin unless vmin is smaller, in case-insensitive text
                    ' order. "b", "A", "c" give max "c" and min "A". Numbers compare as text here,
                    ' so "9" ranks above "10".
                    If cont = 1 Then
                        If ValCnt > 1 AndAlso vmax.ToString > cval.ToString Then

                        Else
                            vmax = cval.ToString
                        End If
                        If ValCnt > 1 AndAlso vmin.ToString < cval.ToString Then

                        Else
                            vmin = cval.ToString
                        End If
                    Else

                    End If
                Next
                If TabControl1.SelectedIndex = 0 Then
                    ' Null count is total rows minus ValCnt, whose string is converted back to a
                    ' number implicitly; 12 rows with 9 non-empty values give 3.
                    NullCnt = DataGridView1.Rows.Count - ValCnt.ToString
                ElseIf TabControl1.SelectedIndex = 1 Then
                    NullCnt = DataGridView2.Rows.Count - ValCnt.ToString
                Else
                    NullCnt = DataGridView3.Rows.Count - ValCnt.ToString
                End If
                ' "#,#" prints zero as an empty string, so a count of 0 appears blank rather than
                ' "0".
                lblStat.Text = "Count Of Null Values:   " & NullCnt.ToString("#,#") & "                             Count of Non-Null Values:   " & ValCnt.ToString("#,#") & "                          Maximum Value:  " & vmax.ToString() & "            Minimum Value:     " & vmin.ToString() & ""
                lblStat.Visible = True
            Catch ex As Exception

            End Try
        ElseIf (Me.Tag = "N" Or Me.Tag = "c" Or Me.Tag = "System.Decimal" Or Me.Tag = "System.Double" Or Me.Tag = "System.Int16" Or Me.Tag = "System.Int32" Or Me.Tag = "System.Int64" Or Me.Tag = "System.SByte" Or Me.Tag = "System.Single" Or Me.Tag = "System.UInt16" Or Me.Tag = "System.UInt32" Or Me.Tag = "System.UInt64") Or Not (Me.Tag = "D" Or Me.Tag = "System.DateTime" Or Me.Tag = "System.TimeSpan") Then
            lblStat.Text = Nothing
            Try
                ' Seeds come from row 0 converted to Double. If that read or conversion fails they
                ' start at Double.MinValue and Double.MaxValue, so the first valid row replaces
                ' both.
                Dim vmax As Double
                Dim vmin As Double
                Try
                    If TabControl1.SelectedIndex = 0 Then
                        vmax = DataGridView1.Rows(0).Cells(ColName).Value
                    Else
                        vmax = If(TabControl1.SelectedIndex = 1, DataGridView2, DataGridView3).Rows(0).Cells(ColName).Value
                    End If
                Catch ex As Exception
                    vmax = Double.MinValue
                End Try
                Try
                    If TabControl1.SelectedIndex = 0 Then
                        vmin = DataGridView1.Rows(0).Cells(ColName).Value
                    Else
                        vmin = If(TabControl1.SelectedIndex = 1, DataGridView2, DataGridView3).Rows(0).Cells(ColName).Value
                    End If
                Catch ex As Exception
                    vmin = Double.MaxValue
                End Try
                ' Each cell is converted to Double. DBNull or non-numeric text fails the
                ' conversion and the row is skipped, counting toward neither Sum nor Count. The <=
                ' and >= tests let an equal value replace the current max or min without changing
                ' the result.
                If TabControl1.SelectedIndex = 0 Then
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        Dim cval As Double
                        Dim cont As Double
                        Try
                            cval = DataGridView1.Rows(i).Cells(ColName).Value
                            cont = 1
                        Catch ex As Exception
                            cval = 0
                            cont = 0
                            Continue For
                        End Try
                        SumVal += cval
                        ValCnt += cont
                        If vmax <= cval Then
                            vmax = cval
                        End If
                        If vmin >= cval Then
                            vmin = cval
                        End If
                    Next
                Else
                    ' Same loop for the second or third grid, re-chosen by tab index each time a
                    ' cell is read.
                    For i As Integer = 0 To If(TabControl1.SelectedIndex = 1, DataGridView2, DataGridView3).RowCount - 1
                        Dim cval As Double
                        Dim cont As Double
                        Try
                            cval = If(TabControl1.SelectedIndex = 1, DataGridView2, DataGridView3).Rows(i).Cells(ColName).Value
                            cont = 1
                        Catch ex As Exception
                            cval = 0
                            cont = 0
                            Continue For
                        End Try
                        SumVal += cval
                        ValCnt += cont
                        If vmax <= cval Then
                            vmax = cval
                        End If
                        If vmin >= cval Then
                            vmin = cval
                        End If
                    Next
                End If
                ' With no valid values, max and min reset to 0 so the seed extremes never reach
                ' the label; both assignments belong to the single-line If.
                If ValCnt = 0 Then vmax = 0 : vmin = 0
                ' The average is computed in Decimal, rounded to 2 places, then shown with "#,#",
                ' which drops the decimals. Values 10, 20 and 25 give Sum 55, Count 3, Max 25, Min
                ' 10, and Avg 18.33 stored but "18" shown.
                AvgVal = If(ValCnt = 0, 0, Convert.ToDecimal(SumVal / ValCnt))
                AvgVal = Convert.ToDouble(Math.Round(CDec(AvgVal), 2))
                ' For columns whose name contains "PercentageOf" (String.Contains is
                ' case-sensitive and ignores Option Compare), the sum is rounded to a whole
                ' number. Math.Round's default rounds halves to even, so 99.5 becomes 100 and
                ' 100.5 becomes 100.
                If ColName.Contains("PercentageOf") Then
                    SumVal = Math.Round(SumVal)
                End If
                ' Every figure uses "#,#", so fractions are rounded off and zeros show blank; a
                ' sum of 1234567.8 appears as "1,234,568" under three-digit grouping.
                lblStat.Text = "                             Count: " & ValCnt.ToString("#,#") & "             Sum: " & SumVal.ToString("#,#") & "             Max: " & vmax.ToString("#,#") & "            Min: " & vmin.ToString("#,#") & "            Avg: " & AvgVal.ToString("#,#")
                lblStat.Visible = True
            Catch ex As Exception

            End Try

        Else
            ' Date branch: one counter per calendar month, filled from each row that converts to
            ' Date.
            Dim jancnt As Integer = 0
            Dim febcnt As Integer = 0
            Dim marcnt As Integer = 0
            Dim aprcnt As Integer = 0
            Dim maycnt As Integer = 0
            Dim juncnt As Integer = 0
            Dim julcnt As Integer = 0
            Dim augcnt As Integer = 0
            Dim sepcnt As Integer = 0
            Dim octcnt As Integer = 0
            Dim novcnt As Integer = 0
            Dim deccnt As Integer = 0
            lblStat.Text = Nothing
            Try
                ' vmax is seeded by parsing the text of row 0's value as a Date, while vmin is
                ' seeded from the value itself. A failed seed falls back to Date.MinValue or
                ' Date.MaxValue, so the first valid row replaces it.
                Dim vmax As Date
                Dim vmin As Date
                Try
                    If TabControl1.SelectedIndex = 0 Then
                        vmax = DataGridView1.Rows(0).Cells(ColName).Value.ToString
                    Else
                        vmax = If(TabControl1.SelectedIndex = 1, DataGridView2, DataGridView3).Rows(0).Cells(ColName).Value.ToString
                    End If
                Catch ex As Exception
                    vmax = Date.MinValue
                End Try
                Try
                    If TabControl1.SelectedIndex = 0 Then
                        vmin = DataGridView1.Rows(0).Cells(ColName).Value
                    Else
                        vmin = If(TabControl1.SelectedIndex = 1, DataGridView2, DataGridView3).Rows(0).Cells(ColName).Value
                    End If
                Catch ex As Exception
                    vmin = Date.MaxValue
                End Try
                ' Rows that fail the Date conversion, such as DBNull, are skipped before the month
                ' count, so they count toward nothing.
                If TabControl1.SelectedIndex = 0 Then
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        Dim cval As Date
                        Dim cont As Double
                        Try
                            cval = DataGridView1.Rows(i).Cells(ColName).Value
                            cont = 1
                        Catch ex As Exception
                            cval = Today
                            cont = 0
                            Continue For
                        End Try
                        ' Exactly one counter rises per valid row; three rows falling in months 3,
                        ' 1 and 6 add 1 to March, January and June.
                        If cval.Month = 1 Then
                            jancnt += 1
                        ElseIf cval.Month = 2 Then
                            febcnt += 1
                        ElseIf cval.Month = 3 Then
                            marcnt += 1
                        ElseIf cval.Month = 4 Then
                            aprcnt += 1
                        ElseIf cval.Month = 5 Then
                            maycnt += 1
                        ElseIf cval.Month = 6 Then
                            juncnt += 1
                        ElseIf cval.Month = 7 Then
                            julcnt += 1
                        ElseIf cval.Month = 8 Then
                            augcnt += 1
                        ElseIf cval.Month = 9 Then
                            sepcnt += 1
                        ElseIf cval.Month = 10 Then
                            octcnt += 1
                        ElseIf cval.Month = 11 Then
                            novcnt += 1
                        ElseIf cval.Month = 12 Then
                            deccnt += 1
                        End If
                        ValCnt += cont
                        ' DateDiff in days decides replacement. A later date keeps vmin, while a
                        ' zero or negative difference replaces it, so an equal date overwrites.
                        ' vmax is replaced unless the new date is earlier.
                        If DateDiff(DateInterval.Day, vmin, cval) > 0 Then

                        Else
                            vmin = cval
                        End If
                        If DateDiff(DateInterval.Day, vmax, cval) < 0 Then

                        Else
                            vmax = cval
                        End If

                    Next
                Else
                    ' Same logic for the second or third grid, chosen by tab index for each read.
                    For i As Integer = 0 To If(TabControl1.SelectedIndex = 1, DataGridView2, DataGridView3).RowCount - 1
                        Dim cval As Date
                        Dim cont As Double
                        Try
                            cval = If(TabControl1.SelectedIndex = 1, DataGridView2, DataGridView3).Rows(i).Cells(ColName).Value
                            cont = 1
                        Catch ex As Exception
                            cval = Today
                            cont = 0
                            Continue For
                        End Try
                        If cval.Month = 1 Then
                            jancnt += 1
                        ElseIf cval.Month = 2 Then
                            febcnt += 1
                        ElseIf cval.Month = 3 Then
                            marcnt += 1
                        ElseIf cval.Month = 4 Then
                            aprcnt += 1
                        ElseIf cval.Month = 5 Then
                            maycnt += 1
                        ElseIf cval.Month = 6 Then
                            juncnt += 1
                        ElseIf cval.Month = 7 Then
                            julcnt += 1
                        ElseIf cval.Month = 8 Then
                            augcnt += 1
                        ElseIf cval.Month = 9 Then
                            sepcnt += 1
                        ElseIf cval.Month = 10 Then
                            octcnt += 1
                        ElseIf cval.Month = 11 Then
                            novcnt += 1
                        ElseIf cval.Month = 12 Then
                            deccnt += 1
                        End If
                        ValCnt += cont
                        If DateDiff(DateInterval.Day, vmin, cval) > 0 Then

                        Else
                            vmin = cval
                        End If
                        If DateDiff(DateInterval.Day, vmax, cval) < 0 Then

                        Else
                            vmax = cval
                        End If

                    Next
                End If

                ' With no valid rows, both ends show today's date instead of the seed extremes;
                ' both assignments belong to the single-line If.
                If ValCnt = 0 Then vmin = Today : vmax = Today
                ' Dates print as day, full month name and four-digit year in the current culture;
                ' months with no rows show blank because of "#,#".
                lblStat.Text = "     Count: " & ValCnt.ToString("#,#") & "     Min: " & vmin.ToString("dd MMMM yyyy") & "        Max: " & vmax.ToString("dd MMMM yyyy") & "    Populations in Jan: " & jancnt.ToString("#,#") & "    Feb: " & febcnt.ToString("#,#") & "    March: " & marcnt.ToString("#,#") & "    April: " & aprcnt.ToString("#,#") & "    May: " & maycnt.ToString("#,#") & "    June: " & juncnt.ToString("#,#") & "    July: " & julcnt.ToString("#,#") & "    August: " & augcnt.ToString("#,#") & "    September: " & sepcnt.ToString("#,#") & "    October: " & octcnt.ToString("#,#") & "    November: " & novcnt.ToString("#,#") & "    December: " & deccnt.ToString("#,#")
                lblStat.Visible = True
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' A header click switches every column of this grid to automatic sorting, which
    ''' NumericSettings turned off at load. It turns off the new-row line and multi-select and
    ''' selects the clicked column. It stores the column's tag and index for ShowStatistics, then
    ''' refreshes the record label.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each dgc As DataGridViewColumn In DataGridView1.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' Me.Tag now holds the tag Load assigned, or the column's earlier tag if its type matched
        ' none of Load's lists.
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same as the DataGridView1 handler for the second grid; ColumnIndex is shared, so
    ''' ShowStatistics still reads the column name from DataGridView1 at this index.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each dgc As DataGridViewColumn In DataGridView2.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView2.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex

        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same as the DataGridView1 handler for the third grid.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each dgc As DataGridViewColumn In DataGridView3.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView3.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView3.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex

        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Shows the selected tab's row count followed by gReCondtoDisp in lblRecords, e.g. "250
    ''' Records     Condition : " plus that text. Tab indexes 0 and 1 pick the first two grids, any
    ''' other the third, and an error leaves the label unchanged.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            If TabControl1.SelectedIndex = 0 Then
                lblRecords.Text = DataGridView1.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedIndex = 1 Then
                lblRecords.Text = DataGridView2.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            Else
                lblRecords.Text = DataGridView3.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the record label in step with the tab now shown.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Double-clicking a body row builds a query for the source rows behind it and passes it to
    ''' DrillDownResult; header double-clicks have RowIndex -1 and are ignored. The row's first
    ''' cell, and for "Details" its second, supply the key values. gReFirstFld and gReSecFld name
    ''' the matched fields, and gReActualcond adds the shared condition.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try

            Dim SelStr As String = Nothing
            ' Builds the bracketed select list: fields A and B give "[A],[B]," and then "[A],[B]"
            ' after TrimEnd. An empty list leaves SelStr as Nothing, so TrimEnd throws and the
            ' Catch shows the error.
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelStr = SelStr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            SelStr = SelStr.TrimEnd(",")
            ' The key comes from column 0 of the current cell's row, not from e.RowIndex. CelValue
            ' is assigned here and keeps this value after the handler ends.
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            ' DBNull or an empty key gives "is Null", and a Nothing key throws on ToString and is
            ' reported. gCFNum fields compare as numbers through SqlNumber. gCFDate fields compare
            ' both sides through format(...,'dd/MM/yyyy'), so time parts are ignored, and other
            ' fields compare as quoted text with quotes doubled.
            If DisplayType = "Summary" Then
                If CelValue.ToString = Nothing Then
                    ' Replace with start 1 and count 1 changes only the first "WHERE" in
                    ' gReActualcond to " and ", which appends the shared condition to this WHERE
                    ' clause; a condition without "WHERE" is appended unchanged.
                    QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        ' Example: field Region, key North, table T and condition "WHERE [Qty]>5"
                        ' give "Select [A],[B] from [T] WHERE [Region]='North' and  [Qty]>5 ".
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            ElseIf DisplayType = "Details" Then
                ' Details adds SecFldCondition on the row's second cell, so both key fields must
                ' match. Keys North and 7 on a numeric second field Zone give "WHERE
                ' [Region]='North' and [Zone]=7" before the shared condition.
                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & SecFldCondition(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & SecFldCondition(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & SecFldCondition(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & SecFldCondition(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            Else
                ' Any other DisplayType, Nothing included, builds the same first-field filter as
                ' "Summary".
                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the DataGridView1 handler, reading both keys from DataGridView2's current row.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            Dim SelStr As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelStr = SelStr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            SelStr = SelStr.TrimEnd(",")
            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            If DisplayType = "Summary" Then
                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            ElseIf DisplayType = "Details" Then
                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & SecFldCondition(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & SecFldCondition(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & SecFldCondition(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & SecFldCondition(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            Else
                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the DataGridView1 handler, reading both keys from DataGridView3's current row.
    ''' </summary>
    Private Sub DataGridView3_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            Dim SelStr As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelStr = SelStr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            SelStr = SelStr.TrimEnd(",")
            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            If DisplayType = "Summary" Then
                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            ElseIf DisplayType = "Details" Then
                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & SecFldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & SecFldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & SecFldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & SecFldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            Else
                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " & SelStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Renders a key as a SQL literal. Text that parses as a Decimal under the current culture
    ''' becomes an invariant-culture number, and anything else becomes a quoted string with quotes
    ''' doubled. NumberStyles.Float allows sign, decimal point and exponent but not thousands
    ''' separators. So under en-US "12.50" gives 12.50 and "1,234" gives '1,234', while under a
    ''' decimal-comma culture "12,5" gives 12.5. Nothing or DBNull returns an empty string.
    ''' </summary>
    Private Function SqlNumber(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        ' CStr formats numbers with the current culture, which the TryParse below reads back under
        ' that same culture.
        Dim text As String = CStr(value)
        Dim parsed As Decimal
        If Decimal.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, parsed) Then
            Return parsed.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Doubles every single quote for use inside a quoted SQL literal, e.g. it's becomes it''s; the
    ''' caller adds the surrounding quotes. Nothing or DBNull gives an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return Replace(CStr(value), "'", "''")
    End Function

    ''' <summary>
    ''' Builds the clause that matches the second key against gReSecFld. DBNull or Nothing gives "is
    ''' Null" and a field listed in gCFStr gives a quoted text match. Any other field goes through
    ''' SqlNumber, which quotes the value itself when it does not parse as a number.
    ''' </summary>
    Private Function SecFldCondition(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return " and [" & gReSecFld & "] is Null"
        End If
        If gCFStr.Contains(gReSecFld) Then
            Return " and [" & gReSecFld & "]='" & SqlText(value) & "'"
        End If
        Return " and [" & gReSecFld & "]=" & SqlNumber(value)
    End Function

    ''' <summary>
    ''' Runs the drill-down query and opens the drill-down form modally when the first table has at
    ''' least one row. An empty result shows an information message, and a failed query shows the
    ''' error and returns. DrillDataSet is cleared before the fill, so after a failed query it stays
    ''' empty.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)

        DrillDataSet.Clear()
        Dim DrillRecordCount As Integer = 0
        Try
            DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            DrillRecordCount = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ResultFormName = "ABC Analysis"
        If DrillRecordCount >= 1 Then
            Dim drf As New FrmDrillDownResult
            ' ResultFormName and DrillQryString are both set before the dialog opens.
            DrillQryString = DrilQuery
            ' ShowDialog blocks until the drill-down form closes, so this handler finishes only
            ' afterwards.
            drf.ShowDialog()
        Else
            MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Hands the first table of cDs to the export form through Ds_Export. This form is hidden while
    ''' Frm_ExportResult runs modally with DisplayType passed as Pareto_DisplayType. Afterwards this
    ''' form is shown, closed, and EnableDisableMenuAfterExcelView runs.
    ''' </summary>
    Private Sub Btn_Extract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Extract.Click
        Try
            Ds_Export = New DataTable
            ' Ds_Export now refers to cDs's table itself, replacing the empty DataTable created on
            ' the line above.
            Ds_Export = cDs.Tables(0)
            Me.Hide()
            Dim FED As New Frm_ExportResult

            FED.Pareto_DisplayType = DisplayType
            FED.ShowDialog()
            FED.Dispose()
            DataGridView1.Refresh()
            Me.Show()
            Me.Close()
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception
            ' IsDisposed avoids calling Show on a form that Close already disposed, and Visible
            ' avoids re-showing one that is already up.
            If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
            MessageBox.Show(ex.Message)

        End Try
    End Sub
End Class
