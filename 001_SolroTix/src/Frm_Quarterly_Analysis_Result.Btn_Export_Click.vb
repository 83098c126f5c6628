' Exports the grid on the selected tab into a new worksheet of the workbook open in Excel, then
' closes the form. Each of the six branches picks its own grid, header table (Ds for the five rule
' tabs, cDs for statistics) and base sheet name. The added sheet becomes the active one, and every
' later step reaches it through ActiveSheet and Selection, so the order of the Select calls
' matters throughout. Headers go to row 1 and grid values go from row 2 down, first cell by cell
' and then again by a tab-separated clipboard paste; after that the sheet is laid out, Date-headed
' columns are re-parsed with TextToColumns, tagged columns are right-aligned, and columns whose
' header contains Perc get the Comma style. Option Compare Text makes the = tests on tab names and
' column tags ignore case, while String.Contains stays case-sensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the export button. Exactly one branch runs, chosen by the selected tab's name. After
    ''' it the form closes and the menu-state routine runs. The Excel alert and screen-updating
    ''' flags switched off at the start are switched back on at the very end, whether or not a step
    ''' failed.
    ''' </summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click

        ' Every branch catches its own errors, so this outer Catch mainly sees failures outside
        ' them, such as SelectedTab being Nothing when no tab is selected. Such a failure skips
        ' Close and EnableDisableMenuAfterExcelView, so the form stays open, while the two
        ' Application flags at the end are still restored.
        Try
            ' Alerts are off so Excel does not stop the export to ask questions. One example is
            ' the prompt TextToColumns raises when its destination already holds data; with alerts
            ' off, Excel goes ahead with its default answer.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Screen updating is off so the many Select calls below do not redraw the sheet step
            ' by step. It stays off until the last line of the handler turns it back on.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' Under Option Compare Text this = test ignores case, so a tab named tabpage_rule5
            ' would match as well. A selected tab whose name matches none of the six branches
            ' exports nothing, and the form simply closes.
            If TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try
                    ' ColRng first receives the column reference of each Date header, and the same
                    ' variable is reused later as the loop variable over DateCols. DateCols keeps
                    ' these references from header writing until the TextToColumns pass, which
                    ' runs only after the data and layout are on the sheet.
                    Dim ColStr As String = Nothing
                    Dim ColRng As String = Nothing
                    Dim DateCols As New ArrayList()
                    ' An empty grid adds no sheet at all. The Then part is empty, so control falls
                    ' through to Close without any message to the user.
                    If DataGridView5.RowCount = 0 Then
                    Else
                        Try
                            ' Worksheets.Add makes the new sheet the active one. Every later step
                            ' writes through ActiveSheet and Selection rather than a stored
                            ' reference, so nothing from here to the end may activate another
                            ' sheet. The new sheet goes after the sheet GlobalVariable1.AVSheet
                            ' picks in GlobalVariable1.objWorkBook; if these globals cannot be
                            ' used, the call throws and the fallback runs.
                            Dim newWorksheet As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                        Catch AS_ExceoAdd As Exception
                            ' The fallback adds the sheet to the active workbook of the add-in's
                            ' own Application with no position argument, which places it before
                            ' the sheet that was active.
                            Dim newWorksheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                        End Try
                        ' Each branch has its own base name: All here, Quarter4 down to Quarter1
                        ' for the other rule tabs, and Statistics for TabPage2.
                        Dim sheetname As String = "All"
                        Dim SheetNameChng As String
                        Try
                            ' ListOfSheetNames turns the base name into the name to use. If it
                            ' throws, or Excel refuses the name (for instance because a sheet
                            ' already carries it), the Catch leaves the sheet with the default
                            ' name Excel gave it, and the export continues.
                            SheetNameChng = ListOfSheetNames(sheetname)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetNameChng
                        Catch NmeChng As Exception
                        End Try
                        ' Headers come from Ds.Tables(0) while values come from DataGridView5, so
                        ' header x lands in column x + 1 and is paired with grid column x only by
                        ' position. With three table columns, headers fill A1, B1 and C1. A grid
                        ' with more columns than the table would get values in those extra columns
                        ' but no header.
                        For x As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = Ds.Tables(0).Columns(x).ToString
                            ColStr = Ds.Tables(0).Columns(x).ToString
                            ' String.Contains is ordinal and case-sensitive, so Option Compare
                            ' Text does not reach it: StartDate matches, while startdate or
                            ' Updated do not. Only matching columns get the Text format here and
                            ' the TextToColumns pass later.
                            If ColStr.Contains("Date") Then
                                Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1).Select()
                                ' Selection.Address of a single cell is an absolute address; for
                                ' the third header it reads $C$1. REMOVEALPHA's result is then
                                ' used as a column reference in Columns(...) and, with 2 appended,
                                ' as a cell address, so it has to be a form Excel accepts as a
                                ' column reference.
                                ColRng = Globals.ThisAddIn.Application.Selection.Address
                                ColRng = REMOVEALPHA(ColRng)
                                DateCols.Add(ColRng)
                                ' The whole column is selected, not only the header cell, so the
                                ' format set next covers every data row written afterwards.
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColRng & "").Select()
                                ' The Text format is set before any value is written, so the date
                                ' strings written below stay as typed text instead of being turned
                                ' into Excel dates. Every Date column gets this format, is kept in
                                ' DateCols, and each one goes through TextToColumns further down.
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                            End If
                        Next
                        ' dgList gathers the grid column indexes whose Tag is N, c or D; these
                        ' columns are right-aligned after the general layout. The Tag test uses =,
                        ' so under Option Compare Text the tags C, n and d count too. If reading a
                        ' Tag throws, the scan stops and the indexes found up to then are kept.
                        Dim dgList As New ArrayList()
                        Try
                            For Each cin As DataGridViewColumn In DataGridView5.Columns
                                If cin.Tag = "N" Or cin.Tag = "c" Or cin.Tag = "D" Then dgList.Add(cin.Index)
                            Next
                        Catch ex As Exception
                        End Try
                        '----------For Grid-------
                        For x As Integer = 0 To DataGridView5.Rows.Count - 1
                            Dim s As String = Nothing
                            For y As Integer = 0 To DataGridView5.Columns.Count - 1
                                Try
                                    ' A cell whose Value is Nothing makes ToString throw, and the
                                    ' Catch then writes the Value as it stands.
                                    s = DataGridView5.Rows(x).Cells(y).Value.ToString
                                    ' The stripped string s serves only the dot test and CDec.
                                    ' Outside the decimal branch the cell receives the grid's
                                    ' Value, so carriage returns in it still reach the sheet here;
                                    ' the paste further down brings in text with them removed.
                                    s = s.Replace(vbCr, "")
                                    ' A dot is taken as the sign of a decimal number. Under a
                                    ' culture with a dot decimal point and comma grouping, 1234.5
                                    ' passes CDec, and {0:n} formats it as 1,234.50, with two
                                    ' decimals; 3.14159 becomes 3.14. Dotted text that CDec cannot
                                    ' read, such as v1.2, throws, and the Catch writes it
                                    ' unchanged. Values without a dot, such as 12, are written as
                                    ' they are.
                                    If s.Contains(".") Then
                                        Dim myvalue As Decimal = CDec(s)
                                        ' The formatted text is written back into the grid cell,
                                        ' so both the form and the clipboard copy taken below
                                        ' carry the formatted value instead of the original.
                                        DataGridView5.Rows(x).Cells(y).Value = String.Format("{0:n}", myvalue)
                                        ' Row x + 2 keeps row 1 for headers: grid row 0 goes to
                                        ' sheet row 2, and grid column 0 goes to column A.
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView5.Rows(x).Cells(y).Value
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView5.Rows(x).Cells(y).Value
                                    End If
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView5.Rows(x).Cells(y).Value
                                End Try
                            Next
                        Next
                        ' xlWorkSheet is the newly added sheet, since it is still active. misValue
                        ' passes Missing for Range's optional second argument.
                        Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                        Dim misValue As Object = System.Reflection.Missing.Value
                        With xlWorkSheet
                            .Range("A1", misValue).EntireRow.Font.Bold = True
                            ' SelectAll together with EnableWithoutHeaderText makes
                            ' GetClipboardContent return every grid cell as text. Cells are
                            ' separated by tabs and rows by carriage return plus line feed, and
                            ' the column headers are left out because row 1 already holds them.
                            DataGridView5.SelectAll()
                            DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                            Dim s1 As String = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                            ' Dropping the carriage returns leaves line feeds between rows and
                            ' also removes any carriage return inside a cell value; fields stay
                            ' separated by tabs.
                            s1 = s1.Replace(vbCr, "")
                            ' This replaces whatever the user had on the clipboard, and the Clear
                            ' after the paste empties it, so that earlier content is gone once the
                            ' export ends.
                            Clipboard.SetText(s1, TextDataFormat.UnicodeText)
                            ' The target runs from A2 to the last grid column at row RowCount + 1.
                            ' With 10 grid rows the row part is 11, the same last row the
                            ' cell-by-cell loop reached at x = 9. The paste therefore covers
                            ' exactly the area written above, and its text replaces those values.
                            .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & "" & DataGridView5.RowCount + 1 & "", misValue).Select()
                            ' Worksheet.Paste with no destination pastes into the current
                            ' selection, the range just selected, spreading tab-separated fields
                            ' across its columns. Because Date columns were set to Text
                            ' beforehand, date strings pasted into them stay text until the
                            ' TextToColumns pass.
                            .Paste()
                            Clipboard.Clear()
                        End With
                        ' releaseObject1 receives the sheet reference; every step after it reaches
                        ' the sheet again through ActiveSheet, not through xlWorkSheet.
                        releaseObject1(xlWorkSheet)
                        ' The tab colour is set by palette index, with the same value in every
                        ' branch, so all exported sheets are marked alike.
                        With Globals.ThisAddIn.Application.ActiveSheet.Tab
                            .ColorIndex = 33
                        End With
                        '--------------Grid Design--------------------------
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        ' Left alignment over the whole used range comes first. Later steps
                        ' override it for their own cells: the header row is centred, and tagged
                        ' columns are right-aligned. That is why the order of these steps has to
                        ' stay as it is.
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                        ' FreezePanes freezes the rows above the selection, so selecting row 2
                        ' keeps the header row in view while scrolling. It acts on the active
                        ' window, which shows the new sheet only because that sheet is still
                        ' active.
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        With Globals.ThisAddIn.Application.ActiveSheet
                            ' These settings run after the used-range alignment, so row 1 ends up
                            ' centred both ways, even though the whole range was just set to
                            ' top-left.
                            .Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                            .Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                            .cells(1, 1).EntireRow.font.bold = True
                        End With
                        ' Autofit runs again after the header row is bold and centred, so the
                        ' column widths reflect the final header formatting.
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        ' Each DateCols item is an Object from the ArrayList and is assigned into
                        ' the String ColRng. The reference stored during header writing is
                        ' therefore used exactly as it was kept.
                        For Each ColRng In DateCols
                        Try
                            ' Converts each Date column in place from row 2 down, with tab as
                            ' the only delimiter. End(xlDown) stops before the first empty cell,
                            ' so values below a gap are not converted; with a single data row it
                            ' runs to the last row of the sheet.
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            ' Tab is the only delimiter, and the paste has already split the text
                            ' on tabs, so each cell stays one field. What the call does is make
                            ' Excel re-read every text cell with the given FieldInfo and write the
                            ' result back from the top cell down. Excel would normally ask before
                            ' overwriting, but with alerts off it just goes ahead.
                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2"), DataType:=XlTextParsingType.xlDelimited, _
                              TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, _
                              Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, _
                              FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                            ' Selection returns to A1, so the next Date column starts from a known
                            ' state.
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch ex As Exception
                            ' The retry uses the whole column as destination. When no header
                            ' contains "Date", DateCols is empty and neither attempt runs, so
                            ' the right alignment and Comma style below are still applied.
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            ' If this retry fails too, the exception leaves the loop and lands in
                            ' the tab-level Catch. That skips the remaining Date columns, the
                            ' right alignment and the Comma styling for this sheet, though the
                            ' form still closes.
                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & ":" & ColRng & ""), DataType:=XlTextParsingType.xlDelimited, _
                              TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, _
                              Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, _
                              FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        End Try
                        Next
                        '-----------Setting content in Number format-------------
                        Try
                            For p As Integer = 0 To dgList.Count - 1
                                ' Grid index plus one is the sheet column number, so a tagged grid
                                ' column at index 2 becomes sheet column 3, C. Right alignment
                                ' runs after the used-range left alignment, so it wins for these
                                ' columns. Selecting the entire column includes the header cell,
                                ' so a tagged column's header ends right-aligned rather than
                                ' centred.
                                Globals.ThisAddIn.Application.ActiveSheet.columns(dgList.Item(p) + 1).select()
                                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Next
                            'Setting focus back to A1 cell in right alligned columns---------
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        Catch ex As Exception
                        End Try
                        '----------------------To Separate all Percentage columns---------------------
                        Try
                            ' The whole sheet is selected first; each matching header below then
                            ' replaces that selection with its own column.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Dim UpdateValue As String = Nothing
                            ' The scan starts at column 50 and walks down to column 1, so a Perc
                            ' header to the right of column 50 is never looked at.
                            Dim i As Integer = 50

Nxt_Val1:
                            ' An empty header cell yields Nothing, and Contains on Nothing throws.
                            ' The inner Catch swallows that, so empty columns are simply skipped
                            ' and the countdown goes on. A numeric header is turned into its
                            ' string form by this assignment.
                            UpdateValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                            Try
                                ' Contains is case-sensitive here: PercChange and Percentage
                                ' match, but percent does not.
                                If UpdateValue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                                    Dim colvalue
                                    ' As with the Date columns, the cell's absolute address goes
                                    ' through REMOVEALPHA, and the result selects the whole
                                    ' column. The Comma style thus reaches every row of it, header
                                    ' included.
                                    colvalue = Globals.ThisAddIn.Application.Selection.Address
                                    colvalue = REMOVEALPHA(colvalue)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colvalue & "").EntireColumn.Select()
                                    ' This is the last formatting step on the sheet, so a column
                                    ' that is both tagged and a Perc column receives the Comma
                                    ' style after its right alignment.
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch Ex As Exception
                            End Try
                            ' VB labels are scoped to the whole procedure, so each branch needs
                            ' its own label name. With i starting at 50, the body runs 50 times,
                            ' for columns 50 down to 1, and exits with i at 0.
                            i = i - 1
                            If i >= 1 Then GoTo Nxt_Val1
                            ' Selection goes back to A1 so the sheet opens at its top-left corner.
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch Ex As Exception
                        End Try
                    End If

                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                '-------------------For Loop for Quarterly 4 analysis to export in excel------------------
                Try
                    ' This branch repeats the TabPage_Rule5 steps in the same order, with
                    ' DataGridView4 and the base name Quarter4. Its headers still come from
                    ' Ds.Tables(0), the table every rule tab uses, so Ds must list DataGridView4's
                    ' columns in the same order for headers and values to line up.
                    Dim ColStr As String = Nothing
                    Dim ColRng As String = Nothing
                    Dim DateCols As New ArrayList()
                    ' An empty DataGridView4 adds no sheet; the form still closes afterwards.
                    If DataGridView4.RowCount = 0 Then
                    Else
                        Try
                            ' Same placement as before: after the AVSheet sheet, or before the
                            ' active sheet if the globals cannot be used. Either way the new sheet
                            ' becomes active.
                            Dim newWorksheet As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                        Catch AS_ExceoAdd As Exception
                            Dim newWorksheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                        End Try
                        Dim sheetname As String = "Quarter4"
                        Dim SheetNameChng As String
                        Try
                            ' A failure in ListOfSheetNames or in the rename leaves Excel's
                            ' default sheet name, and the export goes on.
                            SheetNameChng = ListOfSheetNames(sheetname)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetNameChng
                        Catch NmeChng As Exception
                        End Try
                        For x As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = Ds.Tables(0).Columns(x).ToString
                            ColStr = Ds.Tables(0).Columns(x).ToString
                            ' The same case-sensitive Date test applies, and matched columns are
                            ' set to Text before any value arrives.
                            If ColStr.Contains("Date") Then
                                Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1).Select()
                                ColRng = Globals.ThisAddIn.Application.Selection.Address
                                ColRng = REMOVEALPHA(ColRng)
                                DateCols.Add(ColRng)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColRng & "").Select()
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                            End If
                        Next
                        Dim dgList As New ArrayList()
                        Try
                            For Each cin As DataGridViewColumn In DataGridView4.Columns
                                ' The tags compare case-insensitively here as well, and indexes
                                ' found before any error are kept.
                                If cin.Tag = "N" Or cin.Tag = "c" Or cin.Tag = "D" Then dgList.Add(cin.Index)
                            Next
                        Catch ex As Exception
                        End Try
                        '----------For Grid-------
                        For x As Integer = 0 To DataGridView4.Rows.Count - 1
                            Dim s As String = Nothing
                            For y As Integer = 0 To DataGridView4.Columns.Count - 1
                                Try
                                    ' Dotted values that CDec can read are reformatted in
                                    ' DataGridView4 and on the sheet; all other values, and any
                                    ' that throw, are written unchanged.
                                    s = DataGridView4.Rows(x).Cells(y).Value.ToString
                                    s = s.Replace(vbCr, "")
                                    If s.Contains(".") Then
                                        Dim myvalue As Decimal = CDec(s)
                                        ' Writing back to DataGridView4 means the clipboard copy
                                        ' below carries the formatted text, e.g. 1,234.50 for
                                        ' 1234.5.
                                        DataGridView4.Rows(x).Cells(y).Value = String.Format("{0:n}", myvalue)
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView4.Rows(x).Cells(y).Value
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView4.Rows(x).Cells(y).Value
                                    End If
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView4.Rows(x).Cells(y).Value
                                End Try
                            Next
                        Next
                        Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                        Dim misValue As Object = System.Reflection.Missing.Value
                        With xlWorkSheet
                            .Range("A1", misValue).EntireRow.Font.Bold = True
                            DataGridView4.SelectAll()
                            DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                            Dim s1 As String = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                            s1 = s1.Replace(vbCr, "")
                            Clipboard.SetText(s1, TextDataFormat.UnicodeText)
                            ' With 4 rows in DataGridView4, the range ends at row 5, matching the
                            ' last row written by the cell loop.
                            .Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & "" & DataGridView4.RowCount + 1 & "", misValue).Select()
                            .Paste()
                            Clipboard.Clear()
                        End With
                        ' After this call the branch again works only through ActiveSheet.
                        releaseObject1(xlWorkSheet)
                        With Globals.ThisAddIn.Application.ActiveSheet.Tab
                            .ColorIndex = 33
                        End With
                        '--------------Grid Design--------------------------
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                        ' The header row stays frozen because row 2 is selected on the
                        ' still-active new sheet.
                        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        With Globals.ThisAddIn.Application.ActiveSheet
                            .Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                            .Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                            .cells(1, 1).EntireRow.font.bold = True
                        End With
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        ' The loop only runs for headers that contained Date; each one is
                        ' converted from row 2 downward.
                        For Each ColRng In DateCols
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2"), DataType:=XlTextParsingType.xlDelimited, _
                              TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, _
                              Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, _
                              FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch ex As Exception
                            ' As in the TabPage_Rule5 block, a missing Date header leaves DateCols
                            ' empty, and neither attempt runs.
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            ' A failed retry sends control to this branch's Catch, skipping the
                            ' alignment and Comma steps.
                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & ":" & ColRng & ""), DataType:=XlTextParsingType.xlDelimited, _
                              TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, _
                              Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, _
                              FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        End Try
                        Next
                        '-----------Setting content in Number format-------------
                        Try
                            For p As Integer = 0 To dgList.Count - 1
                                ' Right alignment again comes after the left alignment and the
                                ' header centring, so tagged columns, headers included, end
                                ' right-aligned.
                                Globals.ThisAddIn.Application.ActiveSheet.columns(dgList.Item(p) + 1).select()
                                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Next
                            'Setting focus back to A1 cell in right alligned columns---------
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Dim UpdateValue As String = Nothing
                            Dim i As Integer = 50
' Nxt_Val2 is this branch's own label. The countdown covers header columns 50 to 1, and empty
' headers are skipped through the inner Catch.
Nxt_Val2:
                            UpdateValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                            Try
                                If UpdateValue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                                    Dim colvalue
                                    colvalue = Globals.ThisAddIn.Application.Selection.Address
                                    colvalue = REMOVEALPHA(colvalue)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colvalue & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch Ex As Exception
                            End Try
                            i = i - 1
                            ' Looping stops once i reaches 0, after column 1 has been checked.
                            If i >= 1 Then GoTo Nxt_Val2
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch Ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                '-------------------For Loop for Quarterly 3 analysis to export in excel------------------
                Try
                    ' This branch follows the same sequence for DataGridView3 under the base name
                    ' Quarter3, with headers taken from the shared Ds.Tables(0) by position.
                    Dim ColStr As String = Nothing
                    Dim ColRng As String = Nothing
                    Dim DateCols As New ArrayList()
                    ' No rows means no new sheet, only the closing of the form.
                    If DataGridView3.RowCount = 0 Then
                    Else
                        Try
                            Dim newWorksheet As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                        Catch AS_ExceoAdd As Exception
                            Dim newWorksheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                        End Try
                        Dim sheetname As String = "Quarter3"
                        Dim SheetNameChng As String
                        Try
                            ' The name from ListOfSheetNames is used if Excel accepts it;
                            ' otherwise the default name remains.
                            SheetNameChng = ListOfSheetNames(sheetname)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetNameChng
                        Catch NmeChng As Exception
                        End Try
                        For x As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = Ds.Tables(0).Columns(x).ToString
                            ColStr = Ds.Tables(0).Columns(x).ToString
                            ' Only headers containing Date with that exact casing get the Text
                            ' format and, later, TextToColumns.
                            If ColStr.Contains("Date") Then
                                Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1).Select()
                                ColRng = Globals.ThisAddIn.Application.Selection.Address
                                ColRng = REMOVEALPHA(ColRng)
                                DateCols.Add(ColRng)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColRng & "").Select()
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                            End If
                        Next
                        Dim dgList As New ArrayList()
                        Try
                            For Each cin As DataGridViewColumn In DataGridView3.Columns
                                ' These indexes feed the right-alignment pass; a Tag of C or n
                                ' counts under Option Compare Text.
                                If cin.Tag = "N" Or cin.Tag = "c" Or cin.Tag = "D" Then dgList.Add(cin.Index)
                            Next
                        Catch ex As Exception
                        End Try
                        '----------For Grid-------
                        For x As Integer = 0 To DataGridView3.Rows.Count - 1
                            Dim s As String = Nothing
                            For y As Integer = 0 To DataGridView3.Columns.Count - 1
                                Try
                                    ' A Nothing value throws at ToString, and the Catch writes it
                                    ' as it stands.
                                    s = DataGridView3.Rows(x).Cells(y).Value.ToString
                                    s = s.Replace(vbCr, "")
                                    If s.Contains(".") Then
                                        Dim myvalue As Decimal = CDec(s)
                                        ' The grid cell is overwritten with the {0:n} text, so
                                        ' DataGridView3 shows grouped, two-decimal values after
                                        ' export.
                                        DataGridView3.Rows(x).Cells(y).Value = String.Format("{0:n}", myvalue)
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView3.Rows(x).Cells(y).Value
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView3.Rows(x).Cells(y).Value
                                    End If
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView3.Rows(x).Cells(y).Value
                                End Try
                            Next
                        Next
                        Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                        Dim misValue As Object = System.Reflection.Missing.Value
                        With xlWorkSheet
                            .Range("A1", misValue).EntireRow.Font.Bold = True
                            DataGridView3.SelectAll()
                            DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                            Dim s1 As String = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                            s1 = s1.Replace(vbCr, "")
                            Clipboard.SetText(s1, TextDataFormat.UnicodeText)
                            ' The paste target is A2 to the last DataGridView3 column, down to row
                            ' RowCount + 1.
                            .Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & "" & DataGridView3.RowCount + 1 & "", misValue).Select()
                            .Paste()
                            Clipboard.Clear()
                        End With
                        releaseObject1(xlWorkSheet)
                        With Globals.ThisAddIn.Application.ActiveSheet.Tab
                            .ColorIndex = 33
                        End With
                        '--------------Grid Design--------------------------
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                        ' The freeze sits under row 1 because row 2 is the current selection.
                        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        With Globals.ThisAddIn.Application.ActiveSheet
                            .Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                            .Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                            .cells(1, 1).EntireRow.font.bold = True
                        End With
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        ' Each stored Date reference is re-parsed from row 2 down; a gap in the
                        ' column stops End(xlDown) early.
                        For Each ColRng In DateCols
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2"), DataType:=XlTextParsingType.xlDelimited, _
                              TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, _
                              Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, _
                              FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch ex As Exception
                            ' As in the TabPage_Rule5 block, a missing Date header leaves DateCols
                            ' empty, and neither attempt runs.
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            ' If this whole-column retry throws, the rest of this branch's
                            ' formatting is skipped.
                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & ":" & ColRng & ""), DataType:=XlTextParsingType.xlDelimited, _
                              TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, _
                              Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, _
                              FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        End Try
                        Next
                        '-----------Setting content in Number format-------------
                        Try
                            For p As Integer = 0 To dgList.Count - 1
                                ' Sheet column is index plus one; index 0 right-aligns column A.
                                Globals.ThisAddIn.Application.ActiveSheet.columns(dgList.Item(p) + 1).select()
                                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Next
                            'Setting focus back to A1 cell in right alligned columns---------
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Dim UpdateValue As String = Nothing
                            Dim i As Integer = 50
' Nxt_Val3 is unique to this branch, as a procedure-wide label must be.
Nxt_Val3:
                            UpdateValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                            Try
                                If UpdateValue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                                    Dim colvalue
                                    colvalue = Globals.ThisAddIn.Application.Selection.Address
                                    colvalue = REMOVEALPHA(colvalue)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colvalue & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch Ex As Exception
                            End Try
                            i = i - 1
                            ' The label loop checks columns 50 to 1 and then returns to A1.
                            If i >= 1 Then GoTo Nxt_Val3
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch Ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                '-------------------For Loop for Quarterly 2 analysis to export in excel------------------
                Try
                    ' The same steps run for DataGridView2 under the base name Quarter2, and the
                    ' headers again come from Ds.Tables(0).
                    Dim ColStr As String = Nothing
                    Dim ColRng As String = Nothing
                    Dim DateCols As New ArrayList()
                    ' An empty DataGridView2 is skipped, and the form closes without a new sheet.
                    If DataGridView2.RowCount = 0 Then
                    Else
                        Try
                            Dim newWorksheet As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                        Catch AS_ExceoAdd As Exception
                            Dim newWorksheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                        End Try
                        Dim sheetname As String = "Quarter2"
                        Dim SheetNameChng As String
                        Try
                            ' The sheet keeps Excel's default name if the rename fails.
                            SheetNameChng = ListOfSheetNames(sheetname)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetNameChng
                        Catch NmeChng As Exception
                        End Try
                        For x As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = Ds.Tables(0).Columns(x).ToString
                            ColStr = Ds.Tables(0).Columns(x).ToString
                            ' Only headers containing Date with that casing mark a column as Text
                            ' and queue it for TextToColumns.
                            If ColStr.Contains("Date") Then
                                Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1).Select()
                                ColRng = Globals.ThisAddIn.Application.Selection.Address
                                ColRng = REMOVEALPHA(ColRng)
                                DateCols.Add(ColRng)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColRng & "").Select()
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                            End If
                        Next
                        Dim dgList As New ArrayList()
                        Try
                            For Each cin As DataGridViewColumn In DataGridView2.Columns
                                ' An exception while reading a Tag ends the scan, keeping the
                                ' indexes already found.
                                If cin.Tag = "N" Or cin.Tag = "c" Or cin.Tag = "D" Then dgList.Add(cin.Index)
                            Next
                        Catch ex As Exception
                        End Try
                        '----------For Grid-------
                        For x As Integer = 0 To DataGridView2.Rows.Count - 1
                            Dim s As String = Nothing
                            For y As Integer = 0 To DataGridView2.Columns.Count - 1
                                Try
                                    ' For dotted values CDec can read, the formatted text goes
                                    ' both to DataGridView2 and to the sheet cell.
                                    s = DataGridView2.Rows(x).Cells(y).Value.ToString
                                    s = s.Replace(vbCr, "")
                                    If s.Contains(".") Then
                                        Dim myvalue As Decimal = CDec(s)
                                        DataGridView2.Rows(x).Cells(y).Value = String.Format("{0:n}", myvalue)
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView2.Rows(x).Cells(y).Value
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView2.Rows(x).Cells(y).Value
                                    End If
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView2.Rows(x).Cells(y).Value
                                End Try
                            Next
                        Next
                        Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                        Dim misValue As Object = System.Reflection.Missing.Value
                        With xlWorkSheet
                            .Range("A1", misValue).EntireRow.Font.Bold = True
                            DataGridView2.SelectAll()
                            DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                            Dim s1 As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                            s1 = s1.Replace(vbCr, "")
                            Clipboard.SetText(s1, TextDataFormat.UnicodeText)
                            ' For 12 grid rows the range reaches row 13, the last row written by
                            ' the cell loop.
                            .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & "" & DataGridView2.RowCount + 1 & "", misValue).Select()
                            .Paste()
                            Clipboard.Clear()
                        End With
                        releaseObject1(xlWorkSheet)
                        With Globals.ThisAddIn.Application.ActiveSheet.Tab
                            .ColorIndex = 33
                        End With
                        '--------------Grid Design--------------------------
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        ' The top-left used-range alignment is later overridden for the header row
                        ' and the tagged columns.
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        With Globals.ThisAddIn.Application.ActiveSheet
                            .Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                            .Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                            .cells(1, 1).EntireRow.font.bold = True
                        End With
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        ' Nothing runs here when no header contained Date.
                        For Each ColRng In DateCols
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2"), DataType:=XlTextParsingType.xlDelimited, _
                              TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, _
                              Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, _
                              FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch ex As Exception
                            ' As in the TabPage_Rule5 block, a missing Date header leaves DateCols
                            ' empty, and neither attempt runs.
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            ' The fallback destination is the whole column, written as
                            ' ColRng:ColRng.
                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & ":" & ColRng & ""), DataType:=XlTextParsingType.xlDelimited, _
                              TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, _
                              Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, _
                              FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        End Try
                        Next
                        '-----------Setting content in Number format-------------
                        Try
                            For p As Integer = 0 To dgList.Count - 1
                                ' Right alignment is applied column by column, through a selection
                                ' of each whole column.
                                Globals.ThisAddIn.Application.ActiveSheet.columns(dgList.Item(p) + 1).select()
                                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Next
                            'Setting focus back to A1 cell in right alligned columns---------
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Dim UpdateValue As String = Nothing
                            Dim i As Integer = 50
' Nxt_Val4 is the label for this branch's countdown from column 50.
Nxt_Val4:
                            UpdateValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                            Try
                                If UpdateValue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                                    Dim colvalue
                                    colvalue = Globals.ThisAddIn.Application.Selection.Address
                                    colvalue = REMOVEALPHA(colvalue)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colvalue & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch Ex As Exception
                            End Try
                            i = i - 1
                            ' Once the loop ends with i at 0, selection goes back to A1.
                            If i >= 1 Then GoTo Nxt_Val4
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch Ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                '-------------------For Loop for Quarterly 1 analysis to export in excel------------------
                Try

                    ' The same steps run for DataGridView1 under the base name Quarter1, with
                    ' headers from the shared Ds.Tables(0).
                    Dim ColStr As String = Nothing
                    Dim ColRng As String = Nothing
                    Dim DateCols As New ArrayList()
                    ' Zero rows in DataGridView1 add no sheet.
                    If DataGridView1.RowCount = 0 Then
                    Else
                        Try
                            Dim newWorksheet As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                        Catch AS_ExceoAdd As Exception
                            Dim newWorksheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                        End Try
                        Dim sheetname As String = "Quarter1"
                        Dim SheetNameChng As String
                        Try
                            ' The sheet name comes from ListOfSheetNames; a refused name is
                            ' ignored.
                            SheetNameChng = ListOfSheetNames(sheetname)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetNameChng
                        Catch NmeChng As Exception
                        End Try
                        For x As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = Ds.Tables(0).Columns(x).ToString
                            ColStr = Ds.Tables(0).Columns(x).ToString
                            ' Headers containing Date get a Text column, and their references go
                            ' into DateCols.
                            If ColStr.Contains("Date") Then
                                Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1).Select()
                                ColRng = Globals.ThisAddIn.Application.Selection.Address
                                ColRng = REMOVEALPHA(ColRng)
                                DateCols.Add(ColRng)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColRng & "").Select()
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                            End If
                        Next
                        Dim dgList As New ArrayList()
                        Try
                            For Each cin As DataGridViewColumn In DataGridView1.Columns
                                ' Tags N, c and D, in any case, mark columns to right-align.
                                If cin.Tag = "N" Or cin.Tag = "c" Or cin.Tag = "D" Then dgList.Add(cin.Index)
                            Next
                        Catch ex As Exception
                        End Try
                        '----------For Grid-------
                        For x As Integer = 0 To DataGridView1.Rows.Count - 1
                            Dim s As String = Nothing
                            For y As Integer = 0 To DataGridView1.Columns.Count - 1
                                Try
                                    ' Values whose ToString throws are written by the Catch
                                    ' unchanged.
                                    s = DataGridView1.Rows(x).Cells(y).Value.ToString
                                    s = s.Replace(vbCr, "")
                                    If s.Contains(".") Then
                                        Dim myvalue As Decimal = CDec(s)
                                        DataGridView1.Rows(x).Cells(y).Value = String.Format("{0:n}", myvalue)
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView1.Rows(x).Cells(y).Value
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView1.Rows(x).Cells(y).Value
                                    End If
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView1.Rows(x).Cells(y).Value
                                End Try
                            Next
                        Next
                        Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                        Dim misValue As Object = System.Reflection.Missing.Value
                        With xlWorkSheet
                            .Range("A1", misValue).EntireRow.Font.Bold = True
                            DataGridView1.SelectAll()
                            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                            Dim s1 As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                            s1 = s1.Replace(vbCr, "")
                            Clipboard.SetText(s1, TextDataFormat.UnicodeText)
                            ' The paste replaces the cell-by-cell values in A2 through the last
                            ' column at row RowCount + 1.
                            .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & "" & DataGridView1.RowCount + 1 & "", misValue).Select()
                            .Paste()
                            Clipboard.Clear()
                        End With
                        releaseObject1(xlWorkSheet)
                        With Globals.ThisAddIn.Application.ActiveSheet.Tab
                            .ColorIndex = 33
                        End With
                        '--------------Grid Design--------------------------
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                        ' Freezing relies on the new sheet still being in the active window.
                        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        With Globals.ThisAddIn.Application.ActiveSheet
                            .Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                            .Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                            .cells(1, 1).EntireRow.font.bold = True
                        End With
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        ' The Date columns are processed in header order, one TextToColumns call
                        ' each.
                        For Each ColRng In DateCols
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2"), DataType:=XlTextParsingType.xlDelimited, _
                              TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, _
                              Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, _
                              FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch ex As Exception
                            ' As in the TabPage_Rule5 block, a missing Date header leaves DateCols
                            ' empty, and neither attempt runs.
                            Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & "2").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                            ' A second failure falls through to this branch's Catch.
                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(ColRng & ":" & ColRng & ""), DataType:=XlTextParsingType.xlDelimited, _
                              TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, _
                              Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, _
                              FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        End Try
                        Next
                        '-----------Setting content in Number format-------------
                        Try
                            For p As Integer = 0 To dgList.Count - 1
                                ' Tagged grid columns are right-aligned by sheet column number,
                                ' which is the grid index plus one.
                                Globals.ThisAddIn.Application.ActiveSheet.columns(dgList.Item(p) + 1).select()
                                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Next
                            'Setting focus back to A1 cell in right alligned columns---------
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Dim UpdateValue As String = Nothing
                            Dim i As Integer = 50
' Nxt_Val5 drives the Perc scan for this branch, from column 50 down to 1.
Nxt_Val5:
                            UpdateValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                            Try
                                If UpdateValue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                                    Dim colvalue
                                    colvalue = Globals.ThisAddIn.Application.Selection.Address
                                    colvalue = REMOVEALPHA(colvalue)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colvalue & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch Ex As Exception
                            End Try
                            i = i - 1
                            ' The branch ends with A1 selected.
                            If i >= 1 Then GoTo Nxt_Val5
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch Ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage2" Then
                'statistics Export to excel'
                Try
                    ' The Statistics branch exports DataGridView7 with headers from cDs.Tables(0)
                    ' instead of Ds. It has no Date handling: no Text format, no DateCols and no
                    ' TextToColumns pass.
                    If DataGridView7.RowCount = 0 Then
                    Else
                        Try
                            ' The new sheet is placed and activated just as in the rule tabs.
                            Dim newWorksheet As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                        Catch AS_ExceoAdd As Exception
                            Dim newWorksheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                        End Try
                        Dim sheetname As String = "Statistics"
                        ' Unlike the rule tabs, this name does not go through ListOfSheetNames;
                        ' Statistics is tried as it is first.
                        Dim sheetNameChng As String = sheetname
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = sheetNameChng
                        Catch AS_AlreadyTakenName As Exception
                            ' On a name clash the current second is appended, e.g. "Statistics_37"
                            ' at 37 seconds past the minute. If that name is taken too, the
                            ' added sheet keeps the name Excel gave it and the export carries on.
                            Try
                                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetNameChng & "_" & Now.Second
                            Catch AS_SecondNameTaken As Exception
                            End Try
                        End Try
                        ' Header i goes to row 1, column i + 1, and is paired with DataGridView7
                        ' column i by position only.
                        For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
                        Next
                        Dim dgx As New ArrayList()
                        Try
                            For Each cn As DataGridViewColumn In DataGridView7.Columns
                                ' dgx plays the role dgList plays in the rule tabs; tags compare
                                ' case-insensitively.
                                If cn.Tag = "N" Or cn.Tag = "c" Or cn.Tag = "D" Then dgx.Add(cn.Index)
                            Next
                        Catch ex As Exception
                        End Try
                        ' Data starts at row 2, one sheet row per grid row.
                        For x As Integer = 0 To DataGridView7.Rows.Count - 1
                            Dim s As String = Nothing
                            For y As Integer = 0 To DataGridView7.Columns.Count - 1
                                Try
                                    ' A Nothing value throws here, and the Catch writes it as it
                                    ' stands.
                                    s = DataGridView7.Rows(x).Cells(y).Value.ToString
                                    s = s.Replace(vbCr, "")
                                    If s.Contains(".") Then
                                        Dim myvalue As Decimal = CDec(s)
                                        DataGridView7.Rows(x).Cells(y).Value = String.Format("{0:n}", myvalue)
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView7.Rows(x).Cells(y).Value
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView7.Rows(x).Cells(y).Value
                                    End If
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(x + 2, y + 1) = DataGridView7.Rows(x).Cells(y).Value
                                End Try
                            Next
                        Next
                        Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                        Dim misValue As Object = System.Reflection.Missing.Value
                        With xlWorkSheet
                            .Range("A1", misValue).EntireRow.Font.Bold = True
                            DataGridView7.SelectAll()
                            DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                            Dim s1 As String = TryCast(DataGridView7.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                            s1 = s1.Replace(vbCr, "")
                            Clipboard.SetText(s1, TextDataFormat.UnicodeText)
                            ' For 7 rows in DataGridView7 the range ends at row 8.
                            .Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & "" & DataGridView7.RowCount + 1 & "", misValue).Select()
                            .Paste()
                            Clipboard.Clear()
                        End With
                        ' After this call the sheet is reached only through ActiveSheet.
                        releaseObject1(xlWorkSheet)

                        With Globals.ThisAddIn.Application.ActiveSheet.Tab
                            .ColorIndex = 33
                        End With

                        '--------------Grid Design--------------------------
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                        ' Row 2 is selected, so the freeze keeps the header row visible.
                        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                        With Globals.ThisAddIn.Application.ActiveSheet
                            .Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                            .Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                            .cells(1, 1).EntireRow.font.bold = True
                        End With

                        ' Autofit runs again once the header row is bold and centred.
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Try
                            ' These columns end right-aligned because this pass comes after the
                            ' left alignment and the header centring.
                            For m As Integer = 0 To dgx.Count - 1
                                Globals.ThisAddIn.Application.ActiveSheet.columns(dgx.Item(m) + 1).select()
                                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Next
                            'Setting focus back to A1 cell in right alligned columns---------
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        Catch ex As Exception
                        End Try
                        Try
                            ' The whole sheet is selected before the Perc scan; matches then
                            ' replace that selection.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Dim UpdateValue As String = Nothing
                            Dim i As Integer = 50
' Nxt_Val8 is this branch's own label for the countdown from column 50.
Nxt_Val8:
                            UpdateValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                            Try
                                If UpdateValue.Contains("Perc") Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                                    Dim colvalue
                                    colvalue = Globals.ThisAddIn.Application.Selection.Address
                                    colvalue = REMOVEALPHA(colvalue)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & colvalue & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch Ex As Exception
                            End Try
                            i = i - 1
                            ' After column 1 is checked, i is 0, and the scan ends at A1.
                            If i >= 1 Then GoTo Nxt_Val8
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Catch Ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try
            End If
            ' Close runs after any branch that did not throw past its own Catch, including an
            ' empty grid or an unmatched tab, so the form goes away whether or not a sheet was
            ' added.
            Close()
            ' EnableDisableMenuAfterExcelView is called after Close from this same handler;
            ' anything it throws is swallowed by the outer Catch.
            EnableDisableMenuAfterExcelView()

        Catch ex As Exception
        End Try
        ' These two lines sit after the outer Try, so they run even when an exception was
        ' swallowed, giving Excel back its alerts and screen redrawing.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
