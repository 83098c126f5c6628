' Copies the nine result grids on this form into nine new Excel worksheets, one per tab page, then
' closes the form. Export works through tab pages 0 to 8 in order, pairing tab page k with
' DataGridView(k+1). For each one it adds a sheet, renames it through
' GlobalVariable1.ListOfSheetNames and records the name in temp_sheetnames, writes header text
' from GlobalVariable1.Ds.Tables(0), pastes the grid's rows through the Windows clipboard, and
' formats the sheet by column type. Every step addresses Excel's ActiveSheet and Selection, so
' each block relies on the sheet it just added staying active. Option Compare Text makes the =
' comparisons on type names below case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlHAlign
Imports Microsoft.Office.Interop.Excel.XlVAlign


Partial Public Class Frm_AgingAnalysisResult
    Inherits Form

    ''' <summary>
    ''' Builds the sheets in a fixed sequence of nine near-identical blocks, each wrapped in its own
    ''' Try with an empty Catch. A failure inside one block therefore skips only the rest of that
    ''' sheet. A failure outside those blocks, such as adding a sheet or reading a tab page that
    ''' does not exist, falls to the outer empty Catch. That ends the export silently, and the form
    ''' stays open because Me.Close is never reached.
    ''' </summary>
    Sub Export()
        Try
            ' Only DataGridView1 is checked here. The other eight grids are exported even when
            ' they have no rows.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


                ' Leaves before any sheet is added, so the workbook and temp_sheetnames are
                ' unchanged when the first grid is empty.
                Exit Sub
            End If
            ' In Excel a newly added worksheet becomes the active sheet, which is why everything
            ' below writes to ActiveSheet. Every sheet is inserted After the same sheet at index
            ' AVSheet, so each later sheet lands between that sheet and the one added before it.
            ' After all nine, tab page 8's sheet sits next to AVSheet and tab page 0's sheet is
            ' furthest right.
            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))


            Dim IAV_Trace As String = Nothing
            ' The lookup key is "Temp_" followed by the tab caption. For example, a tab captioned
            ' "Summary" gives the key "Temp_Summary".
            IAV_Trace = "Temp_" & TabControl1.TabPages(0).Text


            ' If the lookup or the rename throws (for example, an absent key, or a name Excel
            ' rejects or already uses), the sheet keeps Excel's default name. Because the Add
            ' comes after the rename, that name is then never recorded in temp_sheetnames.
            Try
                Dim d As String = GlobalVariable1.ListOfSheetNames(IAV_Trace)
                Globals.ThisAddIn.Application.ActiveSheet.Name = d
                GlobalVariable1.temp_sheetnames.Add(d)
            Catch ex As Exception

            End Try
            Try
                ' Header text comes from the columns of the first table in the shared data set,
                ' not from DataGridView1. Row 1 therefore matches the pasted rows only when the
                ' grid shows that table's columns in the same order. Excel cells are 1-based, so
                ' table column 0 goes to cell (1,1).
                For i As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next

                ' Indexes of typed grid columns: Decimal columns go to NumericColumn, and any
                ' other type except String and Char goes to NonNumericColumn. String and Char
                ' columns appear in neither list and so stay left-aligned.
                Dim NonNumericColumn As New ArrayList
                Dim NumericColumn As New ArrayList
                Try
                    For cb As Integer = 0 To DataGridView1.Columns.Count - 1
                        ' ValueType can be Nothing for a column with no declared type. Reading
                        ' .Name then throws, and the empty Catch leaves that column and all later
                        ' ones unclassified.
                        Dim valueType As Type = (DataGridView1.Columns(cb).ValueType())
                        If valueType.Name = "String" Or valueType.Name = "Char" Then
                            Continue For
                        Else
                            If valueType.Name = "Decimal" Then
                                ' Index is 0-based. The formatting loops add 1 to turn it into an
                                ' Excel column number.
                                NumericColumn.Add(DataGridView1.Columns(cb).Index)
                            Else
                                NonNumericColumn.Add(DataGridView1.Columns(cb).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim oSheet As Object
                oSheet = Globals.ThisAddIn.Application.ActiveSheet
                ' Missing.Value stands in for Range's optional second cell argument in this
                ' late-bound call, so the range is just A1.
                Dim Missing As Object = System.Reflection.Missing.Value
                ' Bolds row 1, the header row written above. The header row is bolded again at the
                ' end of this block.
                oSheet.Range("A1", Missing).EntireRow.Font.Bold = True


                ' Leaves the grid's own header text out of the copied data. Row 1 already holds
                ' headers, and a copied header line would otherwise paste into row 2 and push
                ' every data row down by one.
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' SelectAll marks every cell, so GetClipboardContent returns the whole grid as
                ' tab-separated rows. If the grid has no cells it returns Nothing, the next line
                ' throws, and the sheet keeps only its bold header row with none of the formatting
                ' below.
                DataGridView1.SelectAll()
                Dim dataObj As DataObject = DataGridView1.GetClipboardContent()
                ' TryCast yields Nothing if no UnicodeText format is present, and SetText then
                ' throws, ending this sheet's work.
                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                ' Overwrites whatever the user had on the Windows clipboard. The content is
                ' cleared after the paste and not restored.
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                ' The target starts at A2, just under the headers, and ends at the column
                ' reference ConvertToLetter returns for the grid's column count, in row RowCount +
                ' 1. For example, a grid with 10 rows ends on row 11.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, Missing).Select()
                ' Worksheet.Paste drops the clipboard into the current selection, which is why the
                ' target range is selected on the line before.
                oSheet.Paste()
                ''Clear the CLipboard
                Clipboard.Clear()


                ' After this call the code reaches the sheet only through
                ' Globals.ThisAddIn.Application.ActiveSheet, never through oSheet.
                releaseObject1(oSheet)


                ' Sets tab colour palette index 33. All nine sheets get the same index.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' The first autofit sizes columns to the pasted text before alignment and number
                ' styles are applied.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                ' Top and left alignment over the used range is the baseline. The loops below
                ' override it for typed columns, and row 1 is re-centred last, so this order
                ' decides the final look.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = xlHAlignLeft


                Try
                    ' Each stored grid index plus 1 is the Excel column. For example, grid index 2
                    ' becomes column 3. Selecting and then formatting through Selection depends on
                    ' this sheet being in the active window.
                    For i As Integer = 0 To NonNumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NonNumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                    Next
                    ' Puts the selection back on A1 so the whole-column selection does not stay
                    ' highlighted.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try


                Try
                    ' Decimal columns are right-aligned and given Excel's built-in Comma style,
                    ' which changes how the numbers display and so can change the width they need.
                    For i As Integer = 0 To NumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                ' FreezePanes freezes the rows above the selection. Selecting row 2 keeps the
                ' header row in view while scrolling. The call goes through ActiveWindow, so it
                ' acts on whichever sheet is showing there.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


                ' Row 1 is centred both ways and bolded. This overrides the top alignment from the
                ' used range and the right alignment from the column loops for the header cells
                ' only.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                ' The final autofit runs after the Comma style and header centring, so widths
                ' reflect the displayed values.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try

            ''''Setting Sheet two aging
            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            ' Second sheet, from tab page 1 and DataGridView2. A form with fewer tab pages makes
            ' this index throw into the outer Catch, which stops all later sheets.
            IAV_Trace = Nothing
            IAV_Trace = "Temp_" & TabControl1.TabPages(1).Text

            ' The same naming rule as the first sheet applies. Any failure leaves the default
            ' sheet name unrecorded in temp_sheetnames.
            Try
                Dim d As String = GlobalVariable1.ListOfSheetNames(IAV_Trace)
                Globals.ThisAddIn.Application.ActiveSheet.Name = d
                GlobalVariable1.temp_sheetnames.Add(d)
            Catch ex As Exception

            End Try
            Try
                Dim yt As Integer = 0
                ' Header text again comes from Ds.Tables(0). Every sheet uses that same table for
                ' row 1, whichever grid supplies the rows.
                For yt = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, yt + 1) = GlobalVariable1.Ds.Tables(0).Columns(yt).ToString
                Next

                Dim NonNumericColumn As New ArrayList
                Dim NumericColumn As New ArrayList
                Try
                    ' Alignment and Comma style follow DataGridView2's own column types, while the
                    ' header text above follows the shared table.
                    For cb As Integer = 0 To DataGridView2.Columns.Count - 1
                        Dim valueType As Type = (DataGridView2.Columns(cb).ValueType())
                        If valueType.Name = "String" Or valueType.Name = "Char" Then
                            Continue For
                        Else
                            If valueType.Name = "Decimal" Then
                                NumericColumn.Add(DataGridView2.Columns(cb).Index)
                            Else
                                NonNumericColumn.Add(DataGridView2.Columns(cb).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim oSheet As Object
                oSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing As Object = System.Reflection.Missing.Value
                ' Bolds row 1 before the paste. If the paste step throws, the sheet still keeps
                ' its bold headers.
                oSheet.Range("A1", Missing).EntireRow.Font.Bold = True


                DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' DataGridView2 was not checked for rows at the start. With no cells selected,
                ' GetClipboardContent returns Nothing and the next line throws, leaving this sheet
                ' with headers only.
                DataGridView2.SelectAll()
                Dim dataObj As DataObject = DataGridView2.GetClipboardContent()
                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                ' The target runs from A2 to row DataGridView2.RowCount + 1. For example, 25 rows
                ' fill rows 2 to 26.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, Missing).Select()
                oSheet.Paste()
                ''Clear the CLipboard
                Clipboard.Clear()


                ' From here the sheet is reached only through ActiveSheet.
                releaseObject1(oSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = xlVAlignTop
                ' The baseline is left and top alignment. Typed columns and the header row
                ' override it below.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = xlHAlignLeft

                Try
                    ' Other typed columns (not text and not Decimal) are right-aligned only, with
                    ' no number style.
                    For i As Integer = 0 To NonNumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NonNumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try


                Try
                    ' Decimal columns of DataGridView2 are right-aligned and given the Comma
                    ' style.
                    For i As Integer = 0 To NumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                ' Selecting row 2 before freezing keeps row 1 fixed on this sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                ' The final autofit follows the number style and header changes.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try

            '''''' end of Agin two 

            ''''Setting Sheet three aging

            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            IAV_Trace = Nothing
            ' Third sheet, from tab page 2 and DataGridView3. It needs at least three tab pages.
            IAV_Trace = "Temp_" & TabControl1.TabPages(2).Text

            ' A lookup or rename failure keeps the default name and skips adding it to
            ' temp_sheetnames.
            Try
                Dim d As String = GlobalVariable1.ListOfSheetNames(IAV_Trace)
                Globals.ThisAddIn.Application.ActiveSheet.Name = d
                GlobalVariable1.temp_sheetnames.Add(d)
            Catch ex As Exception

            End Try
            Try
                Dim yt As Integer = 0
                ' Header row from the shared table's columns, in table order, starting at column
                ' 1.
                For yt = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, yt + 1) = GlobalVariable1.Ds.Tables(0).Columns(yt).ToString
                Next

                Dim NonNumericColumn As New ArrayList
                Dim NumericColumn As New ArrayList
                Try
                    ' Classification uses DataGridView3's column types. A column whose ValueType
                    ' is Nothing stops classification at that column.
                    For cb As Integer = 0 To DataGridView3.Columns.Count - 1
                        Dim valueType As Type = (DataGridView3.Columns(cb).ValueType())
                        If valueType.Name = "String" Or valueType.Name = "Char" Then
                            Continue For
                        Else
                            If valueType.Name = "Decimal" Then
                                NumericColumn.Add(DataGridView3.Columns(cb).Index)
                            Else
                                NonNumericColumn.Add(DataGridView3.Columns(cb).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim oSheet As Object
                oSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing As Object = System.Reflection.Missing.Value
                ' Bolds the header row before the paste, so it survives a failed paste.
                oSheet.Range("A1", Missing).EntireRow.Font.Bold = True


                ' Without header text, the copied block holds only data rows, matching a target
                ' that starts at row 2.
                DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView3.SelectAll()
                Dim dataObj As DataObject = DataGridView3.GetClipboardContent()
                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                ' The end row is DataGridView3.RowCount + 1. For example, 3 rows end on row 4.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, Missing).Select()
                ' Pastes into the selection made on the previous line.
                oSheet.Paste()
                ''Clear the CLipboard
                Clipboard.Clear()


                ' Later steps use ActiveSheet rather than oSheet.
                releaseObject1(oSheet)

                ' Same tab colour index as the other sheets, then a first autofit over the raw
                ' text.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                ' The baseline alignment is overridden per column and for row 1 below.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = xlHAlignLeft

                ' Grid index plus 1 gives the Excel column to right-align.
                Try
                    For i As Integer = 0 To NonNumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NonNumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try


                ' Decimal columns get right alignment and the Comma style.
                Try
                    For i As Integer = 0 To NumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                ' Freezes the header row by selecting row 2 first.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Centres and bolds the header row after the column-wide settings so the header
                ' wins.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                ' Autofits again after the number formatting.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try

            '''' end of agin 3

            ''''Setting Sheet four aging

            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            IAV_Trace = Nothing
            ' Fourth sheet, from tab page 3 and DataGridView4, added after the AVSheet sheet like
            ' the others. It therefore sits to the left of the first three.
            IAV_Trace = "Temp_" & TabControl1.TabPages(3).Text

            ' The sheet name is recorded in temp_sheetnames only if the rename succeeds.
            Try
                Dim d As String = GlobalVariable1.ListOfSheetNames(IAV_Trace)
                Globals.ThisAddIn.Application.ActiveSheet.Name = d
                GlobalVariable1.temp_sheetnames.Add(d)
            Catch ex As Exception

            End Try
            Try
                ' The header loop counts Ds.Tables(0) columns, not DataGridView4 columns. A grid
                ' with more columns leaves the extra pasted columns without a header.
                For i As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next


                Dim NonNumericColumn As New ArrayList
                Dim NumericColumn As New ArrayList
                ' The index lists are built fresh for this sheet, so types from earlier grids do
                ' not carry over.
                Try
                    For cb As Integer = 0 To DataGridView4.Columns.Count - 1
                        Dim valueType As Type = (DataGridView4.Columns(cb).ValueType())
                        If valueType.Name = "String" Or valueType.Name = "Char" Then
                            Continue For
                        Else
                            If valueType.Name = "Decimal" Then
                                NumericColumn.Add(DataGridView4.Columns(cb).Index)
                            Else
                                NonNumericColumn.Add(DataGridView4.Columns(cb).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim oSheet As Object
                oSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing As Object = System.Reflection.Missing.Value
                ' Row 1 is bolded ahead of the paste.
                oSheet.Range("A1", Missing).EntireRow.Font.Bold = True


                ' The clipboard is filled from DataGridView4 without its header text, then cleared
                ' after the paste.
                DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView4.SelectAll()
                Dim dataObj As DataObject = DataGridView4.GetClipboardContent()
                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                ' The target ends at the column ConvertToLetter gives for
                ' DataGridView4.ColumnCount, in row RowCount + 1.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, Missing).Select()
                ' Paste fills the selected target range.
                oSheet.Paste()
                ''Clear the CLipboard
                Clipboard.Clear()


                ' No later line uses oSheet.
                releaseObject1(oSheet)

                ' Tab colour and first autofit.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = xlHAlignLeft

                ' Right-aligns non-text, non-Decimal columns of DataGridView4.
                Try
                    For i As Integer = 0 To NonNumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NonNumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try


                ' Right alignment plus Comma style for Decimal columns.
                Try

                    For i As Integer = 0 To NumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NumericColumn(i) + 1).select()

                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                ' Freezes panes above row 2.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' The header row gets centred, bold formatting last so it overrides the column
                ' settings.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                ' The final autofit after formatting.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try
            '''' end of agin 4


            '' Aging PAge 5
            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            IAV_Trace = Nothing
            ' Fifth sheet, from tab page 4 and DataGridView5.
            IAV_Trace = "Temp_" & TabControl1.TabPages(4).Text

            ' Renaming depends on the lookup. On failure the default name stays and is not
            ' recorded.
            Try
                Dim d As String = GlobalVariable1.ListOfSheetNames(IAV_Trace)
                Globals.ThisAddIn.Application.ActiveSheet.Name = d
                GlobalVariable1.temp_sheetnames.Add(d)
            Catch ex As Exception

            End Try
            Try

                ' The header text is the same as on every other sheet, from the shared table.
                For i As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next


                Dim NonNumericColumn As New ArrayList
                Dim NumericColumn As New ArrayList
                ' Each DataGridView5 column goes into one of two lists, or none for String and
                ' Char.
                Try
                    For cb As Integer = 0 To DataGridView5.Columns.Count - 1
                        Dim valueType As Type = (DataGridView5.Columns(cb).ValueType())
                        If valueType.Name = "String" Or valueType.Name = "Char" Then
                            Continue For
                        Else
                            If valueType.Name = "Decimal" Then
                                NumericColumn.Add(DataGridView5.Columns(cb).Index)
                            Else
                                NonNumericColumn.Add(DataGridView5.Columns(cb).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try


                ' oSheet is the sheet just added and made active.
                Dim oSheet As Object
                oSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing As Object = System.Reflection.Missing.Value
                oSheet.Range("A1", Missing).EntireRow.Font.Bold = True


                ' Header text is excluded so the data lines up under the row 1 headers.
                DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView5.SelectAll()
                Dim dataObj As DataObject = DataGridView5.GetClipboardContent()
                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                ' The target starts at A2 and ends at row DataGridView5.RowCount + 1.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, Missing).Select()
                oSheet.Paste()
                ''Clear the CLipboard
                Clipboard.Clear()


                ' The sheet is used only via ActiveSheet from here on.
                releaseObject1(oSheet)

                ' Tab colour, then autofit before alignment.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = xlHAlignLeft

                ' Right-aligns other typed columns, one whole column at a time.
                Try
                    For i As Integer = 0 To NonNumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NonNumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try


                ' Decimal columns receive the Comma style as well as right alignment.
                Try

                    For i As Integer = 0 To NumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NumericColumn(i) + 1).select()

                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                ' Header row frozen via the active window.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Header formatting is applied last so it takes precedence.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                ' Autofit after all formatting.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try
            '' End of AGing Page 5

            '' Agging Sheet 6

            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            IAV_Trace = Nothing
            ' Sixth sheet, from tab page 5 and DataGridView6.
            IAV_Trace = "Temp_" & TabControl1.TabPages(5).Text

            ' A failed rename leaves Excel's default name off temp_sheetnames.
            Try
                Dim d As String = GlobalVariable1.ListOfSheetNames(IAV_Trace)
                Globals.ThisAddIn.Application.ActiveSheet.Name = d
                GlobalVariable1.temp_sheetnames.Add(d)
            Catch ex As Exception

            End Try
            Try
                ' Header cells are written before the paste, into row 1.
                For i As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next


                Dim NonNumericColumn As New ArrayList
                Dim NumericColumn As New ArrayList
                ' Classifies DataGridView6 columns by value type.
                Try
                    For cb As Integer = 0 To DataGridView6.Columns.Count - 1
                        Dim valueType As Type = (DataGridView6.Columns(cb).ValueType())
                        If valueType.Name = "String" Or valueType.Name = "Char" Then
                            Continue For
                        Else
                            If valueType.Name = "Decimal" Then
                                NumericColumn.Add(DataGridView6.Columns(cb).Index)
                            Else
                                NonNumericColumn.Add(DataGridView6.Columns(cb).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try


                ' oSheet points at the newly added active sheet.
                Dim oSheet As Object
                oSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing As Object = System.Reflection.Missing.Value
                oSheet.Range("A1", Missing).EntireRow.Font.Bold = True


                ' Copy mode without headers, then select all cells for export.
                DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView6.SelectAll()
                Dim dataObj As DataObject = DataGridView6.GetClipboardContent()
                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                ' The end row is one past RowCount because data starts at row 2.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & DataGridView6.RowCount + 1, Missing).Select()
                oSheet.Paste()
                ''Clear the CLipboard
                Clipboard.Clear()


                ' Only ActiveSheet is used after this.
                releaseObject1(oSheet)

                ' The same tab colour index as the other sheets.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = xlHAlignLeft

                ' Right alignment for non-text, non-Decimal columns.
                Try
                    For i As Integer = 0 To NonNumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NonNumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try


                ' Comma style and right alignment for Decimal columns.
                Try
                    For i As Integer = 0 To NumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NumericColumn(i) + 1).select()

                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                ' Freezes row 1 in place.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Centres and bolds the header row over earlier alignment.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' Autofits after formatting.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try
            '' End of ageing sheet 6


            '' Aging Sheet 7
            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            IAV_Trace = Nothing
            ' Seventh sheet, from tab page 6 and DataGridView7.
            IAV_Trace = "Temp_" & TabControl1.TabPages(6).Text

            ' The sheet name comes from the lookup. Failure leaves the default name unrecorded.
            Try
                Dim d As String = GlobalVariable1.ListOfSheetNames(IAV_Trace)
                Globals.ThisAddIn.Application.ActiveSheet.Name = d
                GlobalVariable1.temp_sheetnames.Add(d)
            Catch ex As Exception

            End Try

            Try
                ' Headers from the shared table, 1-based columns.
                For i As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next

                Dim NonNumericColumn As New ArrayList
                Dim NumericColumn As New ArrayList
                ' DataGridView7 types decide the formatting lists.
                Try
                    For cb As Integer = 0 To DataGridView7.Columns.Count - 1
                        Dim valueType As Type = (DataGridView7.Columns(cb).ValueType())
                        If valueType.Name = "String" Or valueType.Name = "Char" Then
                            Continue For
                        Else
                            If valueType.Name = "Decimal" Then
                                NumericColumn.Add(DataGridView7.Columns(cb).Index)
                            Else
                                NonNumericColumn.Add(DataGridView7.Columns(cb).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try


                ' oSheet is the newly active sheet.
                Dim oSheet As Object
                oSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing As Object = System.Reflection.Missing.Value
                oSheet.Range("A1", Missing).EntireRow.Font.Bold = True

                ' The grid is copied without header text onto the clipboard.
                DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView7.SelectAll()
                Dim dataObj As DataObject = DataGridView7.GetClipboardContent()
                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                ' Target rows 2 through RowCount + 1.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & DataGridView7.RowCount + 1, Missing).Select()
                oSheet.Paste()
                ''Clear the CLipboard
                Clipboard.Clear()


                ' ActiveSheet only, after this point.
                releaseObject1(oSheet)

                ' Tab colour and initial autofit.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = xlHAlignLeft

                ' Right-aligns other typed columns.
                Try
                    For i As Integer = 0 To NonNumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NonNumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try


                ' Decimal columns get right alignment and the Comma style.
                Try
                    For i As Integer = 0 To NumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NumericColumn(i) + 1).select()

                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                ' Freezes the header row by selecting row 2.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Header centred and bolded last.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                ' The final autofit.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try
            '' End of Aging Sheet 7

            '' Aging Sheet 8

            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            IAV_Trace = Nothing
            ' Eighth sheet, from tab page 7 and DataGridView8.
            IAV_Trace = "Temp_" & TabControl1.TabPages(7).Text

            ' The name is recorded only after a successful rename.
            Try
                Dim d As String = GlobalVariable1.ListOfSheetNames(IAV_Trace)
                Globals.ThisAddIn.Application.ActiveSheet.Name = d
                GlobalVariable1.temp_sheetnames.Add(d)
            Catch ex As Exception

            End Try
            Try
                ' Header row from the shared table.
                For i As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next

                Dim NonNumericColumn As New ArrayList
                Dim NumericColumn As New ArrayList
                Try
                    ' Classifies DataGridView8 columns. A Nothing ValueType ends classification
                    ' early.
                    For cb As Integer = 0 To DataGridView8.Columns.Count - 1
                        Dim valueType As Type = (DataGridView8.Columns(cb).ValueType())
                        If valueType.Name = "String" Or valueType.Name = "Char" Then
                            Continue For
                        Else
                            If valueType.Name = "Decimal" Then
                                NumericColumn.Add(DataGridView8.Columns(cb).Index)
                            Else
                                NonNumericColumn.Add(DataGridView8.Columns(cb).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try


                ' oSheet refers to the active new sheet.
                Dim oSheet As Object
                oSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing As Object = System.Reflection.Missing.Value
                oSheet.Range("A1", Missing).EntireRow.Font.Bold = True

                ' DataGridView8 cells are copied without their header text.
                DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView8.SelectAll()
                Dim dataObj As DataObject = DataGridView8.GetClipboardContent()
                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                ' Target from A2 to row RowCount + 1.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView8.ColumnCount) & DataGridView8.RowCount + 1, Missing).Select()
                oSheet.Paste()
                ''Clear the CLipboard
                Clipboard.Clear()


                ' Only ActiveSheet is used afterwards.
                releaseObject1(oSheet)

                ' Tab colour and first autofit.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = xlHAlignLeft

                ' Right-aligns non-text, non-Decimal columns.
                Try
                    For i As Integer = 0 To NonNumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NonNumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception

                End Try


                ' Decimal columns get right alignment plus the Comma style.
                Try
                    For i As Integer = 0 To NumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()

                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception

                End Try

                ' Keeps row 1 frozen.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' The header row is styled after the column formatting.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                ' The final autofit for this sheet.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try
            '' End of Aging Sheet 

            '' Aging Sheet 9

            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            IAV_Trace = Nothing
            ' Ninth and last sheet, from tab page 8 and DataGridView9. It ends up immediately
            ' after the AVSheet sheet, ahead of the other eight.
            IAV_Trace = "Temp_" & TabControl1.TabPages(8).Text

            ' A failed lookup or rename leaves the default name and no entry in temp_sheetnames.
            Try
                Dim d As String = GlobalVariable1.ListOfSheetNames(IAV_Trace)
                Globals.ThisAddIn.Application.ActiveSheet.Name = d
                GlobalVariable1.temp_sheetnames.Add(d)
            Catch ex As Exception

            End Try

            Try
                ' Header text from Ds.Tables(0), as on every sheet.
                For i As Integer = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.Ds.Tables(0).Columns(i).ToString
                Next

                Dim NonNumericColumn As New ArrayList
                Dim NumericColumn As New ArrayList
                Try
                    ' DataGridView9 column types fill the two formatting lists.
                    For cb As Integer = 0 To DataGridView9.Columns.Count - 1
                        Dim valueType As Type = (DataGridView9.Columns(cb).ValueType())
                        If valueType.Name = "String" Or valueType.Name = "Char" Then
                            Continue For
                        Else
                            If valueType.Name = "Decimal" Then
                                NumericColumn.Add(DataGridView9.Columns(cb).Index)
                            Else
                                NonNumericColumn.Add(DataGridView9.Columns(cb).Index)
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try


                ' oSheet is the last sheet added.
                Dim oSheet As Object
                oSheet = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing As Object = System.Reflection.Missing.Value
                oSheet.Range("A1", Missing).EntireRow.Font.Bold = True

                ' The ninth grid is copied to the clipboard without headers.
                DataGridView9.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView9.SelectAll()
                Dim dataObj As DataObject = DataGridView9.GetClipboardContent()
                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                ' Target rows 2 through DataGridView9.RowCount + 1.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView9.ColumnCount) & DataGridView9.RowCount + 1, Missing).Select()
                oSheet.Paste()
                ''Clear the CLipboard
                Clipboard.Clear()


                ' Later steps use ActiveSheet.
                releaseObject1(oSheet)

                ' Tab colour and first autofit.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = xlHAlignLeft

                ' Right-aligns other typed columns of DataGridView9.
                Try
                    For i As Integer = 0 To NonNumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NonNumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try


                ' Applies right alignment and the Comma style to Decimal columns.
                Try
                    For i As Integer = 0 To NumericColumn.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(NumericColumn(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()

                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try

                ' Freezes the header row.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Header row centred and bold.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                ' This is the last formatting step. Me.Close follows only when no exception
                ' reached the outer Catch, so the form closes after all nine sheets have been
                ' attempted.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception

            End Try
            '' End of Aging Sheet 9


            Me.Close()
        Catch ex As Exception

        End Try
    End Sub


End Class
