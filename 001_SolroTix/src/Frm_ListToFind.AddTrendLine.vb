' Builds a trend summary for the active worksheet. A new sheet is added after it, and the source
' rows are sorted by a chosen grouping column, with the summary column as an optional second key.
' Each run of equal grouping values becomes one row on the new sheet, with the group value in
' column A and the group's summary values laid out across the row. Those rows then feed either
' sparklines in column B or a line chart placed beside or below the data, optionally on a copy of
' the sheet. The routine works through Excel's active sheet and selection, so the order of
' Activate and Select calls decides which sheet each unqualified Range, Selection or ActiveSheet
' call touches. Under Option Compare Text, every string equality here ignores case, including
' header matching and group boundaries.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form


#Region "AddTrendLine"
    ''' <summary>
    ''' The grouping field comes from whichever date, character or numeric combo box matches the
    ''' checked type button, and the summary field comes from cb_SummaryCol. Both are matched
    ''' against the row 1 headers of the active sheet.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' Screen updating and alerts stay off until each exit path below, the early return,
            ' the normal end or the outer Catch, turns them back on.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim varActSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' col_Max holds the used-range row count and row_Max its column count. The header scan
            ' runs over row_Max columns and the grouping loop over rows 2 to col_Max.
            Dim col_Max As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim row_Max As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim trendCol As Integer = 0
            Dim varDateCol As Integer = 0
            ' Worksheets.Add inserts the new sheet after the source sheet and makes it active,
            ' which is the sheet the rename below targets.
            Globals.ThisAddIn.Application.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveSheet)
            Dim varChartSheet As String = ""
            If TrendLineStatus = True Then
                varChartSheet = ListOfSheetNames("TrendLines_" & GFName)
            Else
                varChartSheet = ListOfSheetNames("TrendLines_" & varActSheetName)
            End If
            ' A rename failure is ignored, so the new sheet may keep the name Excel gave it;
            ' varSortSheet reads back whatever name actually stuck.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = varChartSheet
            Catch ex As Exception

            End Try

            Dim varSortSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim colDateFrom As String = ""
            Dim colDateTo As String = ""
            Dim colSummaryFrom As String = ""

            Dim chartRng As Excel.Range = Nothing
            ' Scans the row 1 headers, and the last matching column wins for each field. The
            ' column letter comes from splitting an absolute address such as "$AB$1" on "$", which
            ' gives "", "AB" and "1", so element 1 is the letter.
            For cl = 1 To row_Max
                If Rb_DateType.Checked Then
                    If Cbo_DateField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, cl).Value Then
                        varDateCol = cl
                        colDateFrom = Split(Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, cl).Address, "$")(1)
                    End If
                ElseIf Rb_CharacterType.Checked Then
                    If Cbo_CharacterField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, cl).Value Then
                        varDateCol = cl
                        colDateFrom = Split(Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, cl).Address, "$")(1)
                    End If
                ElseIf Rb_NumericType.Checked Then
                    If Cbo_NumericField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, cl).Value Then
                        varDateCol = cl
                        colDateFrom = Split(Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, cl).Address, "$")(1)
                    End If
                End If
                If cb_SummaryCol.SelectedItem = Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, cl).Value Then
                    trendCol = cl
                    colSummaryFrom = Split(Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, cl).Address, "$")(1)
                End If
            Next
            ' Returns to the source sheet so the ActiveSheet.UsedRange below and the unqualified
            ' Range used in the sort refer to it, not to the new trend sheet.
            Globals.ThisAddIn.Application.Worksheets(varActSheetName).Activate()
            Dim oRg As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Try
                ' Copies the summary column and pastes it onto itself as values, so formulas are
                ' replaced by their results before the rows are sorted and copied out. A failure
                ' here is ignored.
                Globals.ThisAddIn.Application.Worksheets(varActSheetName).Columns(colSummaryFrom & ":" & colSummaryFrom).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(varActSheetName).Columns(colSummaryFrom & ":" & colSummaryFrom).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception

            End Try

            ' The used-range address with its dollar signs removed is the sort range; for example
            ' "$A$1:$F$200" becomes "A1:F200". It includes the header row, which .Header = xlYes
            ' then leaves out of the sort.
            Dim last_Cell As String = oRg.Address.ToString()
            last_Cell = last_Cell.Replace("$", "")

            Try
                Globals.ThisAddIn.Application.Worksheets(varActSheetName).Columns(colDateFrom & ":" & colDateFrom).Select()

                ' The grouping column is the primary key and is always ascending, so equal values
                ' end up in adjacent rows. The summary column is added as a second key only when
                ' one of its order buttons is checked.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(varActSheetName).Sort.SortFields.Clear()
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(varActSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(varActSheetName).Range(colDateFrom & "2:" & colDateFrom & col_Max), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                If rb_TrColAsc.Checked Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(varActSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(varActSheetName).Range(colSummaryFrom & "2:" & colSummaryFrom & col_Max), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                ElseIf rb_TrColDesc.Checked Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(varActSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(varActSheetName).Range(colSummaryFrom & "2:" & colSummaryFrom & col_Max), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                End If

                With Globals.ThisAddIn.Application.Worksheets(varActSheetName).Sort
                    ' Application.Range resolves against the active sheet, which is the source
                    ' sheet after the Activate above.
                    .SetRange(Globals.ThisAddIn.Application.Range(last_Cell))
                    .Header = XlYesNoGuess.xlYes
                    .MatchCase = False
                    .Orientation = Excel.Constants.xlTopToBottom
                    .SortMethod = XlSortMethod.xlPinYin
                    .Apply()
                End With
                Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, 1).Select()
            Catch ex As Exception
                ' Without the sort the groups are not contiguous: the user is told, and the trend
                ' sheet is left active for the caller's AdditionalOptions.
                EndPrb()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Worksheets(varSortSheet).Activate()
                ' Rethrowing sends control to this method's outer Catch, so the form still closes
                ' after the message.
                Throw
            End Try


            Dim firstValue As String = ""
            Dim trendline_Row As New List(Of Integer)
            Dim cntRowNo As Integer = 0

            ' Walks the sorted rows, collecting row numbers while the grouping value equals the
            ' next row's value. When the next value differs, the collected rows form one group and
            ' are flushed to the trend sheet. The row after the last counted row lies past the
            ' used range, so the final group is flushed too. Example: grouping values x, x, y in
            ' rows 2 to 4 give output row 1 from summary rows 2 to 3 and output row 2 from summary
            ' row 4.
            For rowNumber = 2 To col_Max
                Dim secondValue As String = Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(rowNumber, varDateCol).Value
                firstValue = secondValue

                If secondValue = Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(rowNumber + 1, varDateCol).Value Then
                    trendline_Row.Add(rowNumber)

                ElseIf secondValue <> Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(rowNumber + 1, varDateCol).Value Then

                    trendline_Row.Add(rowNumber)
                    ' Only the first and last collected row numbers are used, so the copied block
                    ' is the contiguous summary-column slice for the group.
                    Globals.ThisAddIn.Application.Worksheets(varActSheetName).Range(Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(trendline_Row(0), trendCol), Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(trendline_Row(trendline_Row.Count - 1), trendCol)).Copy()
                    Globals.ThisAddIn.Application.Worksheets(varSortSheet).Activate()
                    cntRowNo = cntRowNo + 1
                    ' cntRowNo counts flushed groups, so group n lands on row n of the trend sheet
                    ' with its grouping value in column A.
                    Globals.ThisAddIn.Application.Worksheets(varSortSheet).Cells(cntRowNo, 1).Value = firstValue
                    ' Sparkline output starts in column C because the sparklines are drawn into
                    ' column B later; chart output starts in column B.
                    If rb_SparkLine.Checked Then
                        Globals.ThisAddIn.Application.Worksheets(varSortSheet).Range("C" & cntRowNo).Select()
                    ElseIf rb_Chart.Checked Then
                        Globals.ThisAddIn.Application.Worksheets(varSortSheet).Range("B" & cntRowNo).Select()
                    End If
                    ' Transpose turns the vertical slice into one horizontal row, so a group of
                    ' five values fills C through G, or B through F for a chart. Groups of
                    ' different sizes give rows of different lengths.
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    trendline_Row.Clear()
                    Globals.ThisAddIn.Application.Worksheets(varActSheetName).Activate()
                End If

            Next
            Globals.ThisAddIn.Application.Worksheets(varSortSheet).Activate()
            Try
                ' If nothing was written and the sheet holds no shapes, a placeholder message is
                ' left and the method returns early. It restores the settings but leaves the form
                ' open and does not call EndPrb.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(varSortSheet).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            If rb_SparkLine.Checked Then
                ' The sparkline cells span B1 down to the last used row, one per group. The source
                ' block runs from C1 to the bottom-right corner of the used range, taken from the
                ' part after ":" in its address; for example "$A$1:$H$12" gives "H12", so the
                ' source is C1:H12. A single-cell used range has no ":", so the Split index fails
                ' into the empty Catch and no sparklines are drawn.
                Dim rwSparkCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim rwSpark As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    rwSpark = Split(rwSpark, ":")(1)

                    rwSpark = rwSpark.Replace("$", "")
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & rwSpark).Select()
                    ' Selecting B1:Bn here is what makes Selection.SparklineGroups below refer to
                    ' the new group. It replaces the earlier selection of the data block.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & rwSparkCount).Select()
                    If rb_Lines.Checked Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rwSparkCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="C1:" & rwSpark)
                    ElseIf rb_Column.Checked Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rwSparkCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="C1:" & rwSpark)
                    ElseIf rb_winLoss.Checked Then
                        ' The win/loss button uses XlSparkType.xlSparkColumnStacked100, the enum
                        ' member for win/loss sparklines.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rwSparkCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & rwSpark)
                    End If

                    ' Colours the series and its negative, marker, high, low, first and last
                    ' points on the first sparkline group of the current selection, using theme
                    ' colour indexes and tints.
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = 6
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.TintAndShade = -0.499984740745262
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.TintAndShade = 0.399975585192419
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.TintAndShade = 0.399975585192419
                Catch ex As Exception

                End Try

            End If

            ' Clears every border style, diagonals included, across all cells of the trend sheet,
            ' which is still the active sheet here.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone

            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone

            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone

            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone

            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone

            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical).LineStyle = Excel.Constants.xlNone

            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.Constants.xlNone

            ' Autofits the trend sheet's columns before any chart is placed, so the chart anchors
            ' below are measured from the fitted widths.
            Globals.ThisAddIn.Application.Worksheets(varSortSheet).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(varSortSheet).Cells(1, 1).Select()
            If rb_Chart.Checked Then
                Dim varChartname As String
                If TrendChartNewsheet = True Then
                    Dim varGraphSheet As String = ""
                    ' Copying the sheet makes the copy active, so the rename and the chart below
                    ' act on the copy, and the trend sheet keeps only the data.
                    Globals.ThisAddIn.Application.Sheets(varSortSheet).Copy(After:=Globals.ThisAddIn.Application.Sheets(varSortSheet))
                    Try
                        varGraphSheet = varSortSheet & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = varGraphSheet
                    Catch ex As Exception
                        ' Excel limits sheet names to 31 characters and rejects duplicates. The
                        ' fallback adds the current second to the suffix and trims the base name
                        ' to fit: at second 7 the suffix is "_Chart7", seven characters, so the
                        ' first 24 characters of the base are kept. A failure on this second
                        ' rename escapes to the outer Catch.
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        varGraphSheet = Strings.Left(varSortSheet, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = varGraphSheet
                    End Try

                    Globals.ThisAddIn.Application.Worksheets(varGraphSheet).Activate()
                End If

                ' The whole used range of the active sheet, grouping values in column A included,
                ' becomes the chart's source data.
                varChartname = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(varChartname).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(varChartname))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                '18/06/2023 - Trend Graph position
                If TrendChartPositionBelow = False Then
                    ' Right placement covers seven columns starting just past the last used
                    ' column, across rows 1 to 13. Example: with columns A to E used, colCount is
                    ' 5 and the anchor is F1:L13. Only column letters are taken from the source
                    ' sheet's addresses, so the sheet they come from does not affect the result.
                    Dim colCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim grphCellAdd As String = ""
                    Dim grphCellTo As String = ""
                    grphCellAdd = Split(Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, colCount + 1).Address, "$")(1)
                    grphCellTo = Split(Globals.ThisAddIn.Application.Worksheets(varActSheetName).Cells(1, colCount + 7).Address, "$")(1)
                    Dim chartRng1 As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(grphCellAdd & "1:" & grphCellTo & "13")
                    ' ChartObjects(1) is the chart just added, since the trend sheet or its copy
                    ' held no chart before.
                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)
                        .Top = chartRng1(1).Top
                        .Left = chartRng1(1).Left
                        .Width = chartRng1.Width
                        .Height = chartRng1.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    ' Below placement spans columns A to G, starting after one blank row under the
                    ' data. Example: 10 used rows give A12:G25.
                    Dim colCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim chartRng1 As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & colCount + 2 & ":" & "G" & colCount + 15)
                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)
                        .Top = chartRng1(1).Top
                        .Left = chartRng1(1).Left
                        .Width = chartRng1.Width
                        .Height = chartRng1.Height
                    End With
                End If
            End If
            '<-----Formating trendLIne sheet----->
            Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Applies the Comma style to columns B through G, skipping any column whose row 1
                ' cell reads Count (case ignored). Columns past G keep their format, and errors
                ' here are ignored.
                For cellNo = 2 To 7
                    Dim cellTxt As String = Nothing
                    cellTxt = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cellNo).Value
                    If cellTxt = "Count" Then
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(cellNo).Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                Next
            Catch ex As Exception

            End Try

            '<-----Formating trendLIne sheet----->
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            ' Runs the same cleanup as the normal end for any error not handled above, so screen
            ' updating and alerts are restored before the form closes.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try
    End Sub

#End Region 'Add Trend Line

End Class
