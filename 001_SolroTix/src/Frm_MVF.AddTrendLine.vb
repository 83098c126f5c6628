' Builds a per-key trend summary from the active worksheet and draws it as sparklines beside each
' key or as one line chart. The rows are sorted by a chosen key column, optionally also by a
' numeric column, and each run of equal keys becomes one row on a new sheet with its numbers laid
' out across that row. Every step drives Excel through the add-in's Application object and depends
' on the active sheet and the current selection, so the order of the Activate and Select calls
' decides which sheet each later call touches. Screen updating and alerts are switched off at the
' start and restored, along with EndPrb and closing the form, on the normal, empty-result and
' error exits. Option Compare Text makes the string comparisons used for header matching, key
' grouping and the "Count" check case-insensitive.
Option Compare Text

Imports System.Reflection
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports SolroTix.Helper
Imports SolroTix.Library1
Imports SolroTix.Library3
Imports SolroTix.Library4
Imports SolroTix.WordAutomation

Partial Public Class Frm_MVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form's choices (key field, numeric field, sort directions, sparkline or chart,
    ''' sparkline type, chart placement) and writes the summary. It expects the source data to start
    ''' at A1 with headers in row 1, because the UsedRange row and column counts are used directly
    ''' as the last row and column numbers.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' The source sheet is kept by name because the sheet added below becomes the active
            ' sheet.
            Dim ExSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name

            ' Despite its name this holds the number of used rows, which serves below as the last
            ' data row for the sort keys and the grouping loop. For example, a header plus 19 data
            ' rows gives 20.
            Dim firstColNum As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim lastColNum As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            Dim KeyColnum As Integer = 0
            Dim TrColNum As Integer = 0


            ' The new sheet is inserted directly after the source sheet and becomes active, which
            ' the rename below relies on.
            Globals.ThisAddIn.Application.Worksheets.Add(Before:=Missing.Value, After:=Globals.ThisAddIn.Application.ActiveSheet, Count:=Missing.Value, Type:=Missing.Value)

            Dim MyTrendSheetName As String = ""

            ' The base name comes from form state: GFName when TrendLineStatus is set, otherwise
            ' the source sheet's name. The name tried is whatever ListOfSheetNames returns for it.
            If TrendLineStatus = True Then
                MyTrendSheetName = ListOfSheetNames("TrendLines_" & GFName)
            Else
                MyTrendSheetName = ListOfSheetNames("TrendLines_" & ExSheet)
            End If

            ' A failed rename is ignored and the sheet keeps Excel's default name. HostData reads
            ' the actual name afterwards, so later lookups still find the sheet.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = MyTrendSheetName
            Catch ex As Exception

            End Try

            Dim HostData As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim KeyCol As String = ""
            Dim TrCol As String = ""


            ' Scans the row-1 headers for the two fields chosen in the combo boxes. If a header
            ' repeats, the last match wins, and an unmatched field leaves its number 0 and its
            ' letter empty. The letter comes from splitting an absolute address: "$D$1" splits
            ' into "", "D" and "1", so index 1 is "D".
            For i As Integer = 1 To lastColNum
                If cbo_MVFField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(1, i).Value Then
                    KeyColnum = i
                    KeyCol = Split(Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(1, i).Address, "$", , CompareMethod.Text)(1)
                End If
                If Cbo_NumericField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(1, i).Value Then
                    TrColNum = i
                    TrCol = Split(Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(1, i).Address, "$", , CompareMethod.Text)(1)
                End If
            Next

            ' Re-activates the source sheet so that UsedRange here and the unqualified
            ' Application.Range in the sort refer to it.
            Globals.ThisAddIn.Application.Worksheets(ExSheet).Activate()

            Dim MyUsedRange As Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            ' Copying the numeric column and pasting its values onto itself replaces formulas with
            ' their results, so sorting cannot change the numbers. Any failure here, such as an
            ' empty column letter, is skipped silently.
            Try
                Globals.ThisAddIn.Application.Worksheets(ExSheet).Columns(TrCol & ":" & TrCol).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(ExSheet).Columns(TrCol & ":" & TrCol).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception

            End Try

            ' The used-range address without dollar signs is the whole block to sort; for example,
            ' "$A$1:$F$20" becomes "A1:F20".
            Dim lastCell As String = MyUsedRange.Address(, , XlReferenceStyle.xlA1).ToString
            lastCell = lastCell.Replace("$", "")

            ' The key column is the primary sort field over rows 2 to the last row, and the
            ' numeric column is an optional second field; header row 1 stays in place. If neither
            ' primary direction is selected, no sort happens. Errors are rethrown to the outer
            ' handler.
            Try
                If rb_PriAscending.Checked = True Then
                    Globals.ThisAddIn.Application.Worksheets(ExSheet).Columns(KeyCol & ":" & KeyCol).Select()

                    ' Clearing first stops fields left on the sheet's Sort object by an earlier
                    ' run from also being applied.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ExSheet).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ExSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ExSheet).Range(KeyCol & "2:" & KeyCol & firstColNum), _
                     SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)

                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ExSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ExSheet).Range(TrCol & "2:" & TrCol & firstColNum), _
                        SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ExSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ExSheet).Range(TrCol & "2:" & TrCol & firstColNum), _
                        SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    End If

                    With Globals.ThisAddIn.Application.Worksheets(ExSheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(lastCell))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    Globals.ThisAddIn.Application.Worksheets(ExSheet).Columns(KeyCol & ":" & KeyCol).Select()

                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ExSheet).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ExSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ExSheet).Range(KeyCol & "2:" & KeyCol & firstColNum), _
                     SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)

                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ExSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ExSheet).Range(TrCol & "2:" & TrCol & firstColNum), _
                        SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ExSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ExSheet).Range(TrCol & "2:" & TrCol & firstColNum), _
                        SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    End If

                    With Globals.ThisAddIn.Application.Worksheets(ExSheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(lastCell))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If

                ' Selecting A1 replaces the whole-column selection made for the sort.
                Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(1, 1).Select()

            Catch ex As Exception
                Throw
            End Try

            ' Groups consecutive rows with equal keys. Each row number joins PrKeyColNums, and
            ' when the next row's key differs, the run is flushed to the next row of the summary
            ' sheet. This needs equal keys to be adjacent, which only the sort ensures; unsorted
            ' data gives one summary row per run, so a key can appear more than once.
            Dim IsMatchingTrKey As String = ""
            Dim PrKeyColNums As New List(Of Integer)
            Dim c As Integer = 0

            ' The last data row is compared with the empty row below the used range, so the final
            ' run is flushed too. For example, keys A, A, B in rows 2 to 4 give summary row 1 for
            ' A from rows 2 and 3, and summary row 2 for B from row 4.
            For k As Integer = 2 To firstColNum
                IsMatchingTrKey = Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(k, KeyColnum).Value
                If IsMatchingTrKey = Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(k + 1, KeyColnum).Value Then
                    PrKeyColNums.Add(k)

                Else

                    If IsMatchingTrKey <> Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(k + 1, KeyColnum).Value Then
                        PrKeyColNums.Add(k)
                        ' Copies the numeric cells from the run's first to its last row.
                        Globals.ThisAddIn.Application.Worksheets(ExSheet).Range(Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(PrKeyColNums(0), TrColNum), Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(PrKeyColNums(PrKeyColNums.Count - 1), TrColNum)).Copy()
                        Globals.ThisAddIn.Application.Worksheets(HostData).Activate()
                        c = c + 1
                        ' c counts the runs flushed so far, so each key lands on its own row in
                        ' column A of the summary sheet.
                        Globals.ThisAddIn.Application.Worksheets(HostData).Cells(c, 1).value = IsMatchingTrKey
                        ' Sparkline mode pastes from column C because column B is left for the
                        ' sparklines. Chart mode pastes from column B, next to the key.
                        If rb_SparkLine.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(HostData).Range("C" & c).Select()
                        ElseIf rb_Chart.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(HostData).Range("B" & c).Select()
                        End If

                        ' Transpose turns the copied column into a row, so a run of n values fills
                        ' n cells to the right of the start cell.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                        Globals.ThisAddIn.Application.CutCopyMode = False

                        ' The list must be emptied so that the next run's first row becomes
                        ' PrKeyColNums(0).
                        PrKeyColNums.Clear()

                        Globals.ThisAddIn.Application.Worksheets(ExSheet).Activate()

                    End If

                End If

            Next

            ' From here on, everything works on the summary sheet through ActiveSheet and
            ' Selection.
            Globals.ThisAddIn.Application.Worksheets(HostData).Activate()

            Try
                ' This path runs the closing steps itself because it leaves before them.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(HostData).Cells(1, 1).Value = "No Records available"
                    EndPrb()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Close()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            If rb_SparkLine.Checked = True Then

                ' The sparkline source runs from C1 to the bottom-right used cell. For example, a
                ' used range "$A$1:$F$3" gives "F3", source C1:F3 and one sparkline per summary
                ' row in B1:B3. A single-cell used range has no colon, so the split index fails
                ' and the catch skips the sparklines.
                Dim RowCnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim addr As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    addr = Split(addr, ":", , CompareMethod.Text)(1)
                    addr = addr.Replace("$", "")

                    Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & addr).Select()
                    ' Only this last selection matters: the colouring lines below read the
                    ' sparkline group from the current selection, which is the same column B range
                    ' the group is added to.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & RowCnt).Select()

                    If rb_Lines.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & RowCnt).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="C1:" & addr)
                    ElseIf rb_Column.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & RowCnt).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="C1:" & addr)
                    ElseIf rb_winLoss.Checked = True Then
                        ' The win/loss option is mapped to xlSparkColumnStacked100.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & RowCnt).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & addr)
                    End If

                    ' Colours are set as theme colour indices with TintAndShade, where negative
                    ' values darken and positive values lighten. Only the series, negative,
                    ' marker, high, low, first and last point colours are changed.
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

            ' Removes every border, diagonals included, from all cells of the active sheet, which
            ' is the summary sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = Constants.xlNone

            ' Calling Columns() with no argument covers all columns, so every column on the
            ' summary sheet is auto-fitted.
            Globals.ThisAddIn.Application.Worksheets(HostData).Columns().AutoFit()
            Globals.ThisAddIn.Application.Worksheets(HostData).Cells(1, 1).Select()

            If rb_Chart.Checked = True Then
                Dim DataRange As String

                ' With TrendChartNewsheet set, the chart goes on a copy of the summary sheet. The
                ' copy becomes active, and the summary sheet itself gets no chart.
                If TrendChartNewsheet = True Then
                    Dim ChartSheetName As String = ""

                    Globals.ThisAddIn.Application.Sheets(HostData).Copy(After:=Globals.ThisAddIn.Application.Sheets(HostData))
                    Try
                        ChartSheetName = HostData & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ChartSheetName
                    Catch ex As Exception
                        ' The plain "_Chart" name fails when it is already taken or longer than
                        ' Excel's 31-character limit. The fallback appends the current second and
                        ' trims the base so the total fits: a 28-character HostData with
                        ' "_Chart45" (8 characters) keeps its first 23 characters. If this rename
                        ' also fails, the exception reaches the outer handler.
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        ChartSheetName = Strings.Left(HostData, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ChartSheetName
                    End Try

                    Globals.ThisAddIn.Application.Worksheets(ChartSheetName).Activate()
                End If

                ' The chart plots the whole used range of the active sheet, with keys in column A
                ' and values across each row.
                DataRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(DataRange).Select()

                ' AddChart followed by Select makes the new chart the ActiveChart for the calls
                ' that follow.
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()

                Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(DataRange) _
                                                                      , PlotBy:=Missing.Value)

                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)

                ' To the right: the chart is sized to a block that starts at the first unused
                ' column, spans 7 columns and covers rows 1 to 13. For example, 5 used columns
                ' give F1:L13. The addresses from the source sheet supply only the column letters;
                ' the range itself is taken on the active sheet.
                If TrendChartPositionBelow = False Then
                    Dim LastColumnName As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim ColumnRangeAdd As String = ""
                    Dim ColumnRangeAdd2 As String = ""

                    ColumnRangeAdd = Split(Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(1, LastColumnName + 1).Address, "$", , CompareMethod.Text)(1)
                    ColumnRangeAdd2 = Split(Globals.ThisAddIn.Application.Worksheets(ExSheet).Cells(1, LastColumnName + 7).Address, "$", , CompareMethod.Text)(1)

                    Dim CellRng As Range = Globals.ThisAddIn.Application.ActiveSheet.Range(ColumnRangeAdd & "1:" & ColumnRangeAdd2 & "13")

                    ' ChartObjects(1) is the first chart on the sheet. CellRng(1) is the block's
                    ' top-left cell, whose position anchors the chart.
                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), ChartObject)
                        .Top = CellRng(1).Top
                        .Left = CellRng(1).Left
                        .Width = CellRng.Width
                        .Height = CellRng.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    ' Below: one blank row is left under the data, and the chart covers columns A
                    ' to G over 14 rows. For example, 10 used rows give A12:G25.
                    Dim LastRowName As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim CellRng As Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & LastRowName + 2 & ":" & "G" & LastRowName + 15)

                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), ChartObject)
                        .Top = CellRng(1).Top
                        .Left = CellRng(1).Left
                        .Width = CellRng.Width
                        .Height = CellRng.Height
                    End With
                End If

            End If

            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Columns 2 to 7 get the Comma number style unless their row-1 value is "Count";
                ' columns beyond G are left unchanged. Any failure, such as a missing style, ends
                ' the formatting silently.
                For y As Integer = 2 To 7
                    Dim tmp As String = Nothing
                    tmp = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, y).Value
                    If tmp = "Count" Then
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(y).Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Normal exit: restores the settings switched off at the start and closes the form.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Me.Close()

        Catch ex As Exception
            ' Every uncaught failure lands here, including the rethrown sort error. Settings are
            ' restored before the message, so Excel is usable while the message is shown.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show("Unable to add trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try

    End Sub


End Class
