' Builds up to six formatted worksheets in the host Excel workbook from the form's result grids:
' one sheet each for DataGridView1 to DataGridView5 (Quarter1 to Quarter4 and All), then a
' Statistics sheet from DataGridView7. Each sheet goes through the same steps: add a sheet, name
' it and record the name, write headers and values, paste the grid text over them, then align,
' freeze and style columns. Every step acts on ActiveSheet and Selection, so the order of Add,
' Select and format calls matters. Each sheet has its own Try, so an empty or failing grid does
' not stop the others. Option Compare Text makes the = tests on column tags case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads shared state it does not own: objExcel, objWorkBook and AVSheet to place sheets, Ds
    ''' and cDs for header names, and the AryClassifyFld and AryClassifyDel lists, which receive the
    ''' name of each sheet it renames. It also rewrites some of the grids' cell values and replaces
    ''' the system clipboard while it runs.
    ''' </summary>
    Public Sub ExportToExcel()
        Try
            With Globals.ThisAddIn.Application
                ' With alerts off, Excel does not stop to ask before TextToColumns overwrites
                ' destination cells. The many Select calls below also run without redrawing. Both
                ' settings stay off for every sheet this method builds.
                .DisplayAlerts = False
                .ScreenUpdating = False
            End With
            Try


                Dim strColName As String = Nothing
                Dim strColIndex As String = Nothing

                ' Exit Try leaves only the Quarter1 block. No sheet is added for an empty grid,
                ' and control moves on to the Quarter2 block.
                If DataGridView1.RowCount = 0 Then Exit Try
                Try
                    ' A newly added sheet becomes the active sheet, and every ActiveSheet and
                    ' Selection call below depends on that. If objExcel, objWorkBook or the
                    ' AVSheet lookup fails, the catch adds the sheet to the add-in's active
                    ' workbook at Excel's default position instead.
                    objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try
                Dim sName As String = "Quarter1"
                Try
                    ' ListOfSheetNames turns the "Quarter1" key into the sheet name. If it throws,
                    ' or Excel rejects the name, the empty catch leaves the sheet with Excel's
                    ' default name. That name goes into neither list, but the export of the sheet
                    ' still goes on.
                    Dim RepName As String = ListOfSheetNames(sName)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = RepName
                    ' Both lists receive the same name, and only after the rename succeeds, so
                    ' they hold exactly the sheets that this method named.
                    AryClassifyFld.Add(RepName)
                    AryClassifyDel.Add(RepName)
                Catch
                End Try

                ' Header text comes from the first table of Ds and goes into row 1 at column i+1,
                ' because Excel indexes are 1-based. The pasted data width later comes from
                ' DataGridView1.ColumnCount, so the header count and the data width are taken from
                ' different sources.
                For i As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                    strColName = Ds.Tables(0).Columns(i).ToString
                    ' String.Contains is ordinal and case-sensitive; Option Compare Text does not
                    ' affect it. "StartDate" matches, but "date" does not.
                    If strColName.Contains("Date") Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).Select()
                        ' The header cell is selected so that its address can be read. For the
                        ' third column Excel returns "$C$1". REMOVEALPHA's result is then used
                        ' both as a Columns key and as the prefix of a cell address such as
                        ' strColIndex & "2", so it must be a column reference.
                        strColIndex = Globals.ThisAddIn.Application.Selection.Address
                        strColIndex = REMOVEALPHA(strColIndex)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & strColIndex & "" & "").Select()
                        ' Text format "@" is set on the whole column before any value is written,
                        ' so the date values written or pasted later stay as typed text.
                        ' strColIndex is overwritten on each match, so only the last Date column
                        ' reaches the text-to-columns step.
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                    End If
                Next
                ' Holds 0-based DataGridView column indexes. They are shifted by one when they are
                ' used as Excel columns during right alignment.
                Dim ary_Numberindex As New ArrayList
                Try
                    For Each Col As DataGridViewColumn In DataGridView1.Columns
                        ' Under Option Compare Text, tags "n", "C" and "d" also match. A Nothing
                        ' tag compares as an empty string and does not match. If a comparison
                        ' throws, the loop ends and the indexes collected so far are kept.
                        If Col.Tag = "N" Or Col.Tag = "c" Or Col.Tag = "D" Then
                            ary_Numberindex.Add(Col.Index)
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' Grid row r goes to sheet row r+2, because row 1 holds the headers. For example,
                ' grid row 0 lands on sheet row 2.
                For r As Integer = 0 To DataGridView1.Rows.Count - 1
                    Dim strCellValue As String = Nothing
                    For i As Integer = 0 To DataGridView1.Columns.Count - 1
                        Try
                            ' A cell whose Value is Nothing makes ToString throw. The catch then
                            ' writes Nothing, which leaves the sheet cell blank.
                            strCellValue = DataGridView1.Rows(r).Cells(i).Value.ToString
                            strCellValue = strCellValue.Replace(vbCr, "")
                            ' Only text that contains a "." is treated as a decimal. For example,
                            ' "1234.5" passes CDec as 1234.5, and "{0:n}" turns it into "1,234.50"
                            ' under a culture with a "." decimal point and "," grouping. Both CDec
                            ' and the format follow the current culture.
                            If strCellValue.Contains(".") Then
                                Dim strVal As Decimal = CDec(strCellValue)
                                ' The formatted string replaces the grid's own cell value. The
                                ' clipboard text copied from the grid later therefore carries
                                ' "1,234.50", not the original value.
                                DataGridView1.Rows(r).Cells(i).Value = String.Format("{0:n}", strVal)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView1.Rows(r).Cells(i).Value
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView1.Rows(r).Cells(i).Value
                            End If
                        Catch ex As Exception
                            ' Reached when CDec cannot parse the text, for example "v1.2" or
                            ' "1.2.3". The original cell value is written unchanged.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView1.Rows(r).Cells(i).Value
                        End Try
                    Next
                Next
                Dim oSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                ' Range("A1", missing) is the single cell A1, and its entire row becomes bold
                ' here, before the paste.
                Dim range As Object = oSheet.Range("A1", missing)
                range.EntireRow.Font.Bold = True
                ' SelectAll and EnableWithoutHeaderText make GetClipboardContent produce
                ' tab-separated cells with one line per row and no header line. If the UnicodeText
                ' data is not a string, TryCast gives Nothing, the Replace call below throws, and
                ' the rest of this sheet's formatting is skipped.
                DataGridView1.SelectAll()
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Dim str As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                ' Removing CR leaves LF as the only row break, and also strips CRs inside cell
                ' text. The paste then still puts one grid row on each sheet row.
                str = str.Replace(vbCr, "")
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' With 4 columns and 10 rows the range runs from A2 to row 11 of the column
                ' ConvertToLetter returns for 4. The paste then overwrites the values just written
                ' cell by cell with the same grid text.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & (DataGridView1.RowCount + 1), missing).Select()
                oSheet.Paste()
                ' Clearing empties the system clipboard. Whatever the user had there was already
                ' replaced by the grid text.
                Clipboard.Clear()
                range = Nothing
                ' oSheet is not used after releaseObject1. Later steps fetch ActiveSheet again for
                ' each call.
                releaseObject1(oSheet)
                ' Sets the tab colour by palette index. Every sheet this method builds uses the
                ' same index.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                ' The whole used range is aligned top and left first. The header row and the
                ' number columns then override this in the steps below.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                ' With row 2 selected, FreezePanes freezes everything above it, so the header row
                ' stays visible while scrolling. This works only because the new sheet is the one
                ' in the active window.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()


                ' The header row is centred and bold, which overrides the top-left alignment just
                ' applied to row 1.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' A second autofit runs after the header formatting, so column widths fit the
                ' centred, bold headers.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                'Text-to-column for alignment in excel
                If Not String.IsNullOrEmpty(strColIndex) Then
                Try
                    ' Starts below the header, on row 2 of the last Date column. End(xlDown) stops
                    ' at the last filled cell of the first unbroken run, so a blank cell in the
                    ' column cuts the range short.
                    Globals.ThisAddIn.Application.ActiveSheet.Range(strColIndex & "2").Select()
                    ' Then convert activesheet column(Text to column)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

                    ' Tab is the only delimiter, and each cell has already had its CRs removed.
                    ' The text in the selection is re-entered into the same cells from row 2 down,
                    ' so Excel parses it again under the given FieldInfo.
                    Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("" & strColIndex & "2" & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, _
                            ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                    ' The selection goes back to A1 before the next group of column selections.
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                    ' Fallback if the first TextToColumns fails: the same selection is rebuilt and
                    ' parsed into the whole column. If this also throws, the exception leaves the
                    ' Quarter1 block, and its number alignment and Perc styling are skipped.
                    Globals.ThisAddIn.Application.ActiveSheet.Range(strColIndex & "2").Select()
                    ' Then convert activesheet column(Text to column)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

                    Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("" & strColIndex & ":" & strColIndex & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, _
                            ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                End Try
                End If
                'End Of Text-To-Column
                Try
                    For iCnt As Integer = 0 To ary_Numberindex.Count - 1
                        ' A stored grid index of 2 becomes Excel column 3. If any step throws, the
                        ' loop ends, and the remaining tagged columns keep the left alignment from
                        ' the used-range step.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ary_Numberindex(iCnt) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    ' ScreenUpdating is already off from the start of the method. It is set again
                    ' before the scan below selects many columns.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim Headername As String = Nothing
                    ' Despite the variable name, this walks columns 50 down to 1 of header row 1.
                    ' Headers beyond column 50 are never checked.
                    For row As Integer = 50 To 1 Step -1
                        ' An empty header cell yields Nothing, so Contains throws and the inner
                        ' catch skips that column. Any other column's failure does not stop the
                        ' scan.
                        Headername = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Value
                        Try
                            ' The test is case-sensitive: "Perc_Count" matches, but "perc" does
                            ' not.
                            If Headername.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Select()
                                Dim Selectioncolumn = Globals.ThisAddIn.Application.Selection.Address
                                Selectioncolumn = REMOVEALPHA(Selectioncolumn)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & "" & Selectioncolumn & "" & "").EntireColumn.Select()
                                ' The whole column of a matching header, for example one in column
                                ' E, receives Excel's built-in "Comma" cell style.
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    ' The sheet is left with A1 selected before the next block adds another sheet.
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception

                End Try

            Catch ex As Exception
            End Try

            '------------------------QTR2
            Try
                ' Quarter2 repeats the Quarter1 steps with DataGridView2. strColName and
                ' strColIndex are declared again here, so a Date column found on Quarter1 does not
                ' carry over to this sheet.
                Dim strColName As String = Nothing
                Dim strColIndex As String = Nothing
                ' An empty DataGridView2 skips the whole Quarter2 sheet; Quarter3 is still tried.
                If DataGridView2.RowCount = 0 Then Exit Try
                Try
                    ' Each block adds its sheet directly after the same AVSheet sheet. When this
                    ' path succeeds for every block, later sheets land to the left of earlier
                    ' ones, so the final order after AVSheet runs Statistics, All, Quarter4,
                    ' Quarter3, Quarter2, Quarter1.
                    objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try
                Dim sName As String = "Quarter2"
                Try
                    ' The "Quarter2" key goes through ListOfSheetNames. If naming fails, the sheet
                    ' stays under Excel's default name and is not recorded in either list.
                    Dim RepName As String = ListOfSheetNames(sName)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = RepName
                    AryClassifyFld.Add(RepName)
                    AryClassifyDel.Add(RepName)
                Catch
                End Try
                ' Headers again come from the first table of Ds, not from DataGridView2. So every
                ' quarter sheet gets the same header row, whatever columns its own grid has.
                For i As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                    strColName = Ds.Tables(0).Columns(i).ToString
                    If strColName.Contains("Date") Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).Select()
                        strColIndex = Globals.ThisAddIn.Application.Selection.Address
                        strColIndex = REMOVEALPHA(strColIndex)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & strColIndex & "" & "").Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                    End If
                Next
                Dim ary_Numberindex As New ArrayList

                Try
                    For Each Col As DataGridViewColumn In DataGridView2.Columns
                        ' Number-column detection uses DataGridView2's own column tags, with the
                        ' same case-insensitive match as the Quarter1 block.
                        If Col.Tag = "N" Or Col.Tag = "c" Or Col.Tag = "D" Then
                            ary_Numberindex.Add(Col.Index)
                        End If
                    Next
                Catch ex As Exception

                End Try


                For r As Integer = 0 To DataGridView2.Rows.Count - 1
                    Dim strCellValue As String = Nothing
                    For i As Integer = 0 To DataGridView2.Columns.Count - 1
                        Try
                            ' A blank cell throws here and is written as Nothing by the catch,
                            ' which leaves the sheet cell empty.
                            strCellValue = DataGridView2.Rows(r).Cells(i).Value.ToString
                            strCellValue = strCellValue.Replace(vbCr, "")
                            ' Same decimal rule: "0.5" becomes "0.50", while "42" has no "." and
                            ' is written as it stands.
                            If strCellValue.Contains(".") Then
                                Dim strVal As Decimal = CDec(strCellValue)
                                ' DataGridView2 keeps the reformatted text after the export, just
                                ' as DataGridView1 does.
                                DataGridView2.Rows(r).Cells(i).Value = String.Format("{0:n}", strVal)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView2.Rows(r).Cells(i).Value
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView2.Rows(r).Cells(i).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView2.Rows(r).Cells(i).Value
                        End Try
                    Next
                Next
                Dim oSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                Dim range As Object = oSheet.Range("A1", missing)
                range.EntireRow.Font.Bold = True
                DataGridView2.SelectAll()
                DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' The copied text reflects the values rewritten in the loop above, because it is
                ' read from DataGridView2 after that loop.
                Dim str As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                str = str.Replace(vbCr, "")
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' The paste target is sized from DataGridView2's column and row counts, starting
                ' at A2 below the headers.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & (DataGridView2.RowCount + 1), missing).Select()
                oSheet.Paste()
                Clipboard.Clear()
                range = Nothing
                releaseObject1(oSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezes row 1 on the Quarter2 sheet, which must be the active window's sheet at
                ' this point.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                'Text-to-column for alignment in excel
                If Not String.IsNullOrEmpty(strColIndex) Then
                Try
                    ' Runs only when a header of Ds contained "Date", and only on the last such
                    ' column.
                    Globals.ThisAddIn.Application.ActiveSheet.Range(strColIndex & "2").Select()
                    ' Then convert activesheet column(Text to column)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

                    Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("" & strColIndex & "2" & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, _
                            ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Range(strColIndex & "2").Select()
                    ' Then convert activesheet column(Text to column)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

                    ' Whole-column fallback; a second failure skips the rest of this block's
                    ' formatting.
                    Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("" & strColIndex & ":" & strColIndex & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, _
                            ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                End Try
                End If
                'End Of Text-To-Column
                Try
                    For iCnt As Integer = 0 To ary_Numberindex.Count - 1
                        ' Right-aligns each tagged DataGridView2 column at Excel index + 1.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ary_Numberindex(iCnt) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    Dim Headername As String = Nothing
                    ' Scans header columns 50 down to 1 and gives each "Perc" column the Comma
                    ' style.
                    For row As Integer = 50 To 1 Step -1
                        Headername = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Value
                        Try
                            If Headername.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Select()
                                Dim Selectioncolumn = Globals.ThisAddIn.Application.Selection.Address
                                Selectioncolumn = REMOVEALPHA(Selectioncolumn)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & "" & Selectioncolumn & "" & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception

                End Try

            Catch ex As Exception
            End Try

            'Export Quarter 3 in Excel Sheet
            Try
                ' Quarter3 follows the same steps with DataGridView3, with its own fresh
                ' strColIndex.
                Dim strColName As String = Nothing
                Dim strColIndex As String = Nothing
                ' An empty DataGridView3 adds no Quarter3 sheet.
                If DataGridView3.RowCount = 0 Then Exit Try
                Try
                    ' Placed after AVSheet when possible; otherwise it is added to the active
                    ' workbook at the default position.
                    objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try
                ' "Quarter3" is the key passed to ListOfSheetNames for this sheet's name.
                Dim sName As String = "Quarter3"
                Try
                    Dim RepName As String = ListOfSheetNames(sName)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = RepName
                    AryClassifyFld.Add(RepName)
                    AryClassifyDel.Add(RepName)
                Catch
                End Try
                ' Header row 1 again takes the column names of Ds's first table.
                For i As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                    strColName = Ds.Tables(0).Columns(i).ToString
                    ' Each "Date" header column is set to text format. strColIndex ends as the
                    ' last one found.
                    If strColName.Contains("Date") Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).Select()
                        strColIndex = Globals.ThisAddIn.Application.Selection.Address
                        strColIndex = REMOVEALPHA(strColIndex)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & strColIndex & "" & "").Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                    End If
                Next

                Dim ary_Numberindex As New ArrayList
                Try
                    For Each Col As DataGridViewColumn In DataGridView3.Columns
                        ' Tags N, c and D, in any case, mark DataGridView3 columns for right
                        ' alignment.
                        If Col.Tag = "N" Or Col.Tag = "c" Or Col.Tag = "D" Then
                            ary_Numberindex.Add(Col.Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                For r As Integer = 0 To DataGridView3.Rows.Count - 1
                    Dim strCellValue As String = Nothing
                    For i As Integer = 0 To DataGridView3.Columns.Count - 1
                        Try
                            ' A cell with no value throws at ToString; the catch leaves the sheet
                            ' cell empty.
                            strCellValue = DataGridView3.Rows(r).Cells(i).Value.ToString
                            strCellValue = strCellValue.Replace(vbCr, "")
                            ' Text with a "." that CDec accepts is reformatted with grouping and
                            ' two decimals, both in the grid and on the sheet.
                            If strCellValue.Contains(".") Then
                                Dim strVal As Decimal = CDec(strCellValue)
                                DataGridView3.Rows(r).Cells(i).Value = String.Format("{0:n}", strVal)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView3.Rows(r).Cells(i).Value
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView3.Rows(r).Cells(i).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView3.Rows(r).Cells(i).Value
                        End Try
                    Next
                Next
                Dim oSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                Dim range As Object = oSheet.Range("A1", missing)
                range.EntireRow.Font.Bold = True
                DataGridView3.SelectAll()
                DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' The tab-separated text of all DataGridView3 cells, without headers, is built
                ' here.
                Dim str As String = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                str = str.Replace(vbCr, "")
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' The paste covers A2 through the last grid column on row RowCount+1. For 20 rows
                ' that is row 21.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & (DataGridView3.RowCount + 1), missing).Select()
                oSheet.Paste()
                Clipboard.Clear()
                range = Nothing
                ' Later steps use ActiveSheet, not oSheet.
                releaseObject1(oSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezes the header row of the Quarter3 sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                'Text-to-column for alignment in excel
                If Not String.IsNullOrEmpty(strColIndex) Then
                Try
                    ' Re-parses the last Date column from row 2 down through the end of its first
                    ' unbroken run.
                    Globals.ThisAddIn.Application.ActiveSheet.Range(strColIndex & "2").Select()
                    ' Then convert activesheet column(Text to column)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

                    Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("" & strColIndex & "2" & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, _
                            ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Range(strColIndex & "2").Select()
                    ' Then convert activesheet column(Text to column)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

                    ' Whole-column fallback for the Quarter3 Date column.
                    Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("" & strColIndex & ":" & strColIndex & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, _
                            ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                End Try
                End If
                'End Of Text-To-Column
                Try
                    For iCnt As Integer = 0 To ary_Numberindex.Count - 1

                        ' For example, a tagged DataGridView3 column at index 0 right-aligns Excel
                        ' column 1.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ary_Numberindex(iCnt) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    Dim Headername As String = Nothing
                    For row As Integer = 50 To 1 Step -1
                        Headername = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Value
                        Try
                            ' A header such as "Perc_Amount" gets the Comma style; empty header
                            ' cells are skipped through the catch.
                            If Headername.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Select()
                                Dim Selectioncolumn = Globals.ThisAddIn.Application.Selection.Address
                                Selectioncolumn = REMOVEALPHA(Selectioncolumn)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & "" & Selectioncolumn & "" & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        Catch ex As Exception

                        End Try
                    Next

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception

                End Try


            Catch ex As Exception
            End Try
            'Export Quarter4
            Try
                ' Quarter4 repeats the same sequence with DataGridView4.
                Dim strColName As String = Nothing
                Dim strColIndex As String = Nothing
                ' An empty DataGridView4 means no Quarter4 sheet is created and nothing is added
                ' to either list.
                If DataGridView4.RowCount = 0 Then Exit Try
                Try
                    objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try
                ' "Quarter4" is resolved to a sheet name by ListOfSheetNames; if that fails, the
                ' default name is kept.
                Dim sName As String = "Quarter4"
                Try
                    Dim RepName As String = ListOfSheetNames(sName)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = RepName
                    AryClassifyFld.Add(RepName)
                    AryClassifyDel.Add(RepName)
                Catch
                End Try

                ' Header names again come from the first table of Ds, as on every quarter sheet.
                For i As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                    strColName = Ds.Tables(0).Columns(i).ToString
                    If strColName.Contains("Date") Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).Select()
                        strColIndex = Globals.ThisAddIn.Application.Selection.Address
                        strColIndex = REMOVEALPHA(strColIndex)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & strColIndex & "" & "").Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                    End If
                Next

                Dim ary_Numberindex As New ArrayList
                Try
                    ' Collects DataGridView4's indexes tagged N, c or D. A throw ends the loop and
                    ' keeps what was collected so far.
                    For Each Col As DataGridViewColumn In DataGridView4.Columns
                        If Col.Tag = "N" Or Col.Tag = "c" Or Col.Tag = "D" Then
                            ary_Numberindex.Add(Col.Index)
                        End If
                    Next
                Catch ex As Exception

                End Try
                For r As Integer = 0 To DataGridView4.Rows.Count - 1
                    Dim strCellValue As String = Nothing
                    For i As Integer = 0 To DataGridView4.Columns.Count - 1
                        Try
                            ' Each DataGridView4 cell goes to sheet row r+2, column i+1.
                            strCellValue = DataGridView4.Rows(r).Cells(i).Value.ToString
                            strCellValue = strCellValue.Replace(vbCr, "")
                            If strCellValue.Contains(".") Then
                                Dim strVal As Decimal = CDec(strCellValue)
                                ' Rewrites the DataGridView4 cell with the grouped two-decimal
                                ' text before it is written to the sheet.
                                DataGridView4.Rows(r).Cells(i).Value = String.Format("{0:n}", strVal)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView4.Rows(r).Cells(i).Value
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView4.Rows(r).Cells(i).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView4.Rows(r).Cells(i).Value
                        End Try
                    Next
                Next
                Dim oSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                Dim range As Object = oSheet.Range("A1", missing)
                range.EntireRow.Font.Bold = True
                DataGridView4.SelectAll()
                DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' The DataGridView4 selection is copied as tab-separated rows with no header line.
                Dim str As String = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                str = str.Replace(vbCr, "")
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' The paste range spans DataGridView4's columns, rows 2 through RowCount+1.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & (DataGridView4.RowCount + 1), missing).Select()
                oSheet.Paste()
                Clipboard.Clear()
                range = Nothing
                releaseObject1(oSheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezes header row 1 on the Quarter4 sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                'Text-to-column for alignment in excel
                If Not String.IsNullOrEmpty(strColIndex) Then
                Try
                    ' Text-to-columns runs on the last Date column of this sheet, starting at row
                    ' 2.
                    Globals.ThisAddIn.Application.ActiveSheet.Range(strColIndex & "2").Select()
                    ' Then convert activesheet column(Text to column)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

                    Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("" & strColIndex & "2" & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, _
                            ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Range(strColIndex & "2").Select()
                    ' Then convert activesheet column(Text to column)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

                    ' On failure, the whole Date column is used as the destination instead.
                    Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("" & strColIndex & ":" & strColIndex & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, _
                            ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                End Try
                End If
                'End Of Text-To-Column
                Try
                    For iCnt As Integer = 0 To ary_Numberindex.Count - 1
                        ' Right-aligns the columns of each tagged DataGridView4 index.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ary_Numberindex(iCnt) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    Dim Headername As String = Nothing
                    ' Checks the first 50 header cells from right to left for "Perc".
                    For row As Integer = 50 To 1 Step -1
                        Headername = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Value
                        Try
                            If Headername.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Select()
                                Dim Selectioncolumn = Globals.ThisAddIn.Application.Selection.Address
                                Selectioncolumn = REMOVEALPHA(Selectioncolumn)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & "" & Selectioncolumn & "" & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception

                End Try

            Catch ex As Exception
            End Try

            'Export All Quarter in Excel Sheet
            Try
                ' The All sheet uses DataGridView5 and the same steps as the quarter sheets.
                Dim strColName As String = Nothing
                Dim strColIndex As String = Nothing
                ' An empty DataGridView5 skips the All sheet; the Statistics block still runs.
                If DataGridView5.RowCount = 0 Then Exit Try
                Try
                    objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try
                ' "All" is the key passed to ListOfSheetNames for this sheet's name.
                Dim sName As String = "All"
                Try
                    Dim RepName As String = ListOfSheetNames(sName)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = RepName
                    AryClassifyFld.Add(RepName)
                    AryClassifyDel.Add(RepName)
                Catch
                End Try
                ' This sheet also uses Ds's first table for its headers, so they match the quarter
                ' sheets.
                For i As Integer = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
                    strColName = Ds.Tables(0).Columns(i).ToString
                    If strColName.Contains("Date") Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).Select()
                        strColIndex = Globals.ThisAddIn.Application.Selection.Address
                        strColIndex = REMOVEALPHA(strColIndex)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & strColIndex & "" & "").Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                    End If
                Next
                Dim ary_Numberindex As New ArrayList
                Try
                    ' DataGridView5 tags decide which columns are right-aligned later.
                    For Each Col As DataGridViewColumn In DataGridView5.Columns
                        If Col.Tag = "N" Or Col.Tag = "c" Or Col.Tag = "D" Then
                            ary_Numberindex.Add(Col.Index)
                        End If
                    Next
                Catch ex As Exception

                End Try
                For r As Integer = 0 To DataGridView5.Rows.Count - 1
                    Dim strCellValue As String = Nothing
                    For i As Integer = 0 To DataGridView5.Columns.Count - 1
                        Try
                            ' Reads each DataGridView5 cell; a Nothing value ends up as a blank
                            ' sheet cell.
                            strCellValue = DataGridView5.Rows(r).Cells(i).Value.ToString
                            strCellValue = strCellValue.Replace(vbCr, "")
                            If strCellValue.Contains(".") Then
                                Dim strVal As Decimal = CDec(strCellValue)
                                ' Rewrites DataGridView5 decimals, for example "10.25" to "10.25"
                                ' and "1500.5" to "1,500.50".
                                DataGridView5.Rows(r).Cells(i).Value = String.Format("{0:n}", strVal)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView5.Rows(r).Cells(i).Value
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView5.Rows(r).Cells(i).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(r + 2, i + 1) = DataGridView5.Rows(r).Cells(i).Value
                        End Try
                    Next
                Next
                Dim oSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                Dim range As Object = oSheet.Range("A1", missing)
                range.EntireRow.Font.Bold = True
                DataGridView5.SelectAll()
                DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' Copies all DataGridView5 cells without headers as tab-separated text.
                Dim str As String = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                str = str.Replace(vbCr, "")
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' Pastes the DataGridView5 text from A2 across the grid's full size.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & (DataGridView5.RowCount + 1), missing).Select()
                oSheet.Paste()
                Clipboard.Clear()
                range = Nothing
                releaseObject1(oSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezes the All sheet's header row.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()


                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                'Text-to-column for alignment in excel
                If Not String.IsNullOrEmpty(strColIndex) Then
                Try
                    ' Text-to-columns on the All sheet's last Date column, if it has one.
                    Globals.ThisAddIn.Application.ActiveSheet.Range(strColIndex & "2").Select()
                    ' Then convert activesheet column(Text to column)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

                    Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("" & strColIndex & "2" & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, _
                            ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Range(strColIndex & "2").Select()
                    ' Then convert activesheet column(Text to column)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

                    ' Fallback with the whole column as the destination for the All sheet.
                    Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("" & strColIndex & ":" & strColIndex & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier:=XlTextQualifier.xlTextQualifierDoubleQuote, _
                            ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, Comma:=False, Space:=False, Other:=False, FieldInfo:=New Integer() {3, 4}, TrailingMinusNumbers:=True)

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                End Try
                End If
                'End Of Text-To-Column
                Try
                    For iCnt As Integer = 0 To ary_Numberindex.Count - 1

                        ' Right-aligns the Excel column at each stored DataGridView5 index + 1.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ary_Numberindex(iCnt) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim Headername As String = Nothing
                    ' Comma style goes on every "Perc" header column within the first 50.
                    For row As Integer = 50 To 1 Step -1
                        Headername = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Value
                        Try
                            If Headername.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Select()
                                Dim Selectioncolumn = Globals.ThisAddIn.Application.Selection.Address
                                Selectioncolumn = REMOVEALPHA(Selectioncolumn)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & "" & Selectioncolumn & "" & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception

                End Try

            Catch ex As Exception
            End Try


            'Export Statistics Toexcel
            Try
                ' Statistics export from DataGridView7. Unlike the quarter sheets it has no
                ' cell-by-cell write and no text-to-columns step. The data arrives only by paste,
                ' and fixed header names replace the start of row 1 before the Perc scan.
                If DataGridView7.RowCount = 0 Then Exit Try
                ' Same placement as the other sheets: after AVSheet, or at the default spot in the
                ' active workbook.
                Try
                    objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try
                Dim sName As String = "Statistics"
                ' Unlike the other sheets, this name does not go through ListOfSheetNames.
                Dim newsname As String = sName
                Try
                    ' If "Statistics" is rejected, for example because a sheet with that name
                    ' already exists, the catch retries with a suffixed name.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = newsname
                    AryClassifyFld.Add(newsname)
                    AryClassifyDel.Add(newsname)
                Catch
                    ' The suffix is the current second. At second 7 the name becomes
                    ' "Statistics_7". If that name is also taken, the exception leaves this block
                    ' and no Statistics formatting happens.
                    newsname = newsname & "_" & Now.Second
                    Globals.ThisAddIn.Application.ActiveSheet.Name = newsname
                    AryClassifyFld.Add(newsname)
                    AryClassifyDel.Add(newsname)

                End Try


                Try

                    ' Writes cDs headers into row 1. If cDs has no table, the empty catch ignores
                    ' it and the fixed names below are still written.
                    For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString

                    Next
                Catch ex As Exception

                End Try
                ' Overwrites A1 to E1 with fixed names, so any cDs names for the first five
                ' columns are replaced before the paste.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Value = "Rule"
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 2).Value = "Count"
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 3).Value = "Perc_Count"
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 4).Value = "Sum_PrimaryFld"
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 5).Value = "Perc_PrimaryFld"
                ' Right alignment on this sheet follows DataGridView7's tags, with the same
                ' case-insensitive match.
                Dim ary_Numberindex As New ArrayList
                Try
                    For Each Col As DataGridViewColumn In DataGridView7.Columns
                        If Col.Tag = "N" Or Col.Tag = "c" Or Col.Tag = "D" Then
                            ary_Numberindex.Add(Col.Index)
                        End If
                    Next
                Catch ex As Exception
                End Try


                Dim oSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                Dim range As Object = oSheet.Range("A1", missing)
                ' Row 1 is bolded before the paste, which starts at A2 and does not touch it.
                range.EntireRow.Font.Bold = True
                DataGridView7.SelectAll()
                DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Dim str As String = TryCast(DataGridView7.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                str = str.Replace(vbCr, "")
                Clipboard.SetText(str, TextDataFormat.UnicodeText)
                ' With 5 columns and 8 rows, the target runs from A2 to row 9 of column 5.
                oSheet.Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & (DataGridView7.RowCount + 1), missing).Select()
                oSheet.Paste()
                Clipboard.Clear()
                range = Nothing
                releaseObject1(oSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezes the Statistics header row; the sheet is active after Add.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Try
                    ' Right-aligns DataGridView7's tagged columns. The later With block sets
                    ' alignment again for columns A onward.
                    For iCnt As Integer = 0 To ary_Numberindex.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(ary_Numberindex(iCnt) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Catch ex As Exception
                End Try
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    Dim Headername As String = Nothing
                    ' This runs after the fixed headers are written, so Perc styling follows
                    ' "Perc_Count" and "Perc_PrimaryFld", not the cDs header names.
                    For row As Integer = 50 To 1 Step -1
                        ' Reads the header cell; an empty one gives Nothing, and the Contains call
                        ' then throws into the inner catch.
                        Headername = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Value

                        Try

                            If Headername.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row).Select()
                                Dim Selectioncolumn = Globals.ThisAddIn.Application.Selection.Address
                                Selectioncolumn = REMOVEALPHA(Selectioncolumn)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & "" & Selectioncolumn & "" & "").EntireColumn.Select()
                                ' With the fixed headers, columns C and E receive the Comma style.
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"

                            End If

                        Catch ex As Exception

                        End Try

                    Next

                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                Catch ex As Exception

                End Try


                With Globals.ThisAddIn.Application
                    ' The fixed names are written as constants through FormulaR1C1, because the
                    ' text has no leading "=".
                    .Range("A1").Select()

                    ' The fixed names were already written before the Perc scan and are written
                    ' again here. Any cDs headers from column F on stay in place.
                    .ActiveCell.FormulaR1C1 = "Rule"
                    .Range("B1").Select()
                    .ActiveCell.FormulaR1C1 = "Count"
                    .Range("C1").Select()
                    .ActiveCell.FormulaR1C1 = "Perc_Count"
                    .Range("D1").Select()
                    .ActiveCell.FormulaR1C1 = "Sum_PrimaryFld"
                    .Range("E1").Select()
                    .ActiveCell.FormulaR1C1 = "Perc_PrimaryFld"
                    .Range("A1").Select()
                    ' Selects from A1 to the last filled cell of the unbroken header run, at least
                    ' A1:E1 when the five fixed names are present.
                    .Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                    With .Selection
                        ' This horizontal setting is replaced at once by the next With block,
                        ' which centres the same selection.
                        .HorizontalAlignment = Excel.Constants.xlBoth
                        .VerticalAlignment = Excel.Constants.xlTop
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                    With .Selection
                        ' The end result for the header run is centred and top-aligned, with no
                        ' merge or indent.
                        .HorizontalAlignment = Excel.Constants.xlCenter
                        .VerticalAlignment = Excel.Constants.xlTop
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With

                    .Range("A1").Select()
                    ' Autofits every column of the sheet before the column alignments below.
                    .Cells.EntireColumn.AutoFit()
                    ' Selects all of column B so that End(xlToRight) below starts from B1.
                    .Columns("B:B").Select()

                    ' Range(column B, last header cell) covers whole columns B through that
                    ' column. With exactly the five fixed headers, that is B:E.
                    .Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()

                    With .Selection

                        ' Right alignment is applied to the whole columns, row 1 included. That is
                        ' why the header run is centred again afterwards.
                        .HorizontalAlignment = Excel.Constants.xlRight
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With
                    ' Column A, which holds the Rule values, is left-aligned with wrapping off,
                    ' headers included.
                    .Columns("A:A").Select()
                    With .Selection
                        .HorizontalAlignment = Excel.Constants.xlLeft
                        .WrapText = False
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False
                        .ReadingOrder = Excel.Constants.xlContext
                        .MergeCells = False
                    End With
                    ' Reselects the header run from A1 to restore the header alignment that the
                    ' column formats just overrode.
                    .Range("A1").Select()
                    .Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()

                    ' This must come after the column-wide alignments, or the headers would stay
                    ' right- or left-aligned.
                    With .Selection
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
                    ' The Statistics sheet is left with A1 selected.
                    .Range("A1").Select()

                End With

            Catch ex As Exception
            End Try


            ' Runs after all six blocks, whether or not each one succeeded, because each block
            ' swallows its own failures.
            Me.Close()
            ' Called after the form is closed. If Close throws, the outer catch skips this call.
            Call GlobalVariable1.EnableDisableMenuAfterExcelView()
        Catch ex As Exception
        End Try
    End Sub
End Class
