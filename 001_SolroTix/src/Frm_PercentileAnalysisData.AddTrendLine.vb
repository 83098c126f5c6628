' Builds a trend sheet from the active worksheet. The data is sorted on the chosen grouping
' column, and each run of equal group values has its analysis-column values copied into one row of
' a newly added sheet. The result is then shown either as one sparkline per row or as a line
' chart. Screen updating and alerts are switched off at the start and switched back on before
' every return. Column positions are found by matching header text to the form's selections, and
' Option Compare Text makes those matches, the group comparisons and the "Count" check ignore
' letter case.
Option Compare Text

Partial Public Class Frm_PercentileAnalysisData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes its inputs from the form's list, combo box and radio buttons and from TrendLineStatus,
    ''' TrendChartNewsheet and TrendChartPositionBelow, and produces its output only on the
    ''' worksheets. Any failure not handled locally lands in the outer Catch, which ends progress,
    ''' restores Excel settings and closes the form.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' Turning these off hides the many Select and Activate steps below and keeps Excel
            ' prompts from pausing the run.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim strSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' The counts come from the source sheet and are read before a sheet is added, because
            ' Worksheets.Add makes the new sheet active and later ActiveSheet calls would refer to
            ' it. The row count also serves as the last data row for the sort key and the grouping
            ' loop.
            Dim intRowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim intColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim intunicolMatching As Integer = 0
            Dim intBALNoCol As Integer = 0
            ' The trend sheet is added directly after the source sheet and becomes the active
            ' sheet.
            Globals.ThisAddIn.Application.Worksheets.Add(Type.Missing, Globals.ThisAddIn.Application.ActiveSheet, Type.Missing, Type.Missing)
            Dim TrendLines As String = ""
            If TrendLineStatus = True Then
                ' ListOfSheetNames receives the proposed name, "TrendLines_" plus the source sheet
                ' name, and returns the name to use.
                TrendLines = ListOfSheetNames("TrendLines_" & strSheetName)
            Else
                TrendLines = ListOfSheetNames("TrendLines_" & strSheetName)
            End If
            Try
                ' A rename that Excel rejects is ignored, which leaves the default sheet name in
                ' place.
                Globals.ThisAddIn.Application.ActiveSheet.Name = TrendLines
            Catch ex As Exception
            End Try
            ' Reading the name back keeps this reference correct even when the rename failed.
            Dim str_newTrendSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name

            Dim strCatGrpName As String = ""
            Dim strAnalysisNameNoCol As String = ""

            Dim CurrCellGroupSelec As String = Nothing
            ' Scans header row 1 of the source sheet. When a header matches more than once, the
            ' last matching column wins because later matches overwrite earlier ones.
            For colCountHead = 1 To intColCount
                CurrCellGroupSelec = lstGrpSelFlds.SelectedItem.ToString
                ' Brackets are stripped from the list item before comparing, so the item
                ' "[Region]" matches the header "Region".
                If CurrCellGroupSelec.Replace("[", "").Replace("]", "") = Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, colCountHead).Value Then
                    intunicolMatching = colCountHead
                    ' Address() returns the absolute form, such as "$D$1". Splitting on "$" gives
                    ' "", "D" and "1", so element 1 is the column letter "D".
                    strCatGrpName = Split(Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, colCountHead).Address(), "$")(1)
                End If
                ' If no header matches the analysis field, the index stays 0 and the letter stays
                ' empty.
                If cboAnalysisField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, colCountHead).Value Then
                    intBALNoCol = colCountHead
                    strAnalysisNameNoCol = Split(Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, colCountHead).Address(), "$")(1)
                End If
            Next

            ' Reactivating the source sheet makes ActiveSheet refer to it again, so UsdR is the
            ' source data and not the new sheet.
            Globals.ThisAddIn.Application.Worksheets(strSheetName).Activate()
            Dim UsdR As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange()
            Try

                ' Copying the analysis column and pasting it onto itself as values replaces
                ' formulas with their results. The sort and the copies below then carry fixed
                ' values. A failure here is ignored, and the column is used as it stands.
                Globals.ThisAddIn.Application.Worksheets(strSheetName).Columns(strAnalysisNameNoCol & ":" & strAnalysisNameNoCol).Select
                Globals.ThisAddIn.Application.Selection.Copy
                Globals.ThisAddIn.Application.Worksheets(strSheetName).Columns(strAnalysisNameNoCol & ":" & strAnalysisNameNoCol).Select
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:= _
                    Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, _
                    Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, _
                    SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception

            End Try

            ' Removing the "$" signs turns "$A$1:$F$200" into "A1:F200", the range the sort
            ' covers.
            Dim strAddress As String = UsdR.Address().ToString()
            strAddress = strAddress.Replace("$", "")
            ' The sort key is the grouping column from row 2 to the last used row. The whole used
            ' range is sorted with row 1 as a header, so each row keeps its values together. With
            ' neither order button checked, no sort happens.
            Try
                'Sorting Primary Data Order
                If rb_PriAscending.Checked = True Then
                    Globals.ThisAddIn.Application.Worksheets(strSheetName).Columns(strCatGrpName & ":" & strCatGrpName).Select
                    ' The sheet's Sort object keeps fields from earlier sorts, so they are cleared
                    ' first or they would be applied ahead of the new key.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strSheetName).Range(strCatGrpName & "2:" & strCatGrpName & intRowCount), SortOn:=Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues _
, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    With Globals.ThisAddIn.Application.Worksheets(strSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(strAddress))
                        .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Microsoft.Office.Interop.Excel.Constants.xlBoth
                        .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                        .Apply
                    End With

                ElseIf rb_PriDescending.Checked = True Then
                    Globals.ThisAddIn.Application.Worksheets(strSheetName).Columns(strCatGrpName & ":" & strCatGrpName).Select
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strSheetName).Range(strCatGrpName & "2:" & strCatGrpName & intRowCount), SortOn:=Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues _
, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    With Globals.ThisAddIn.Application.Worksheets(strSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(strAddress))
                        .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Microsoft.Office.Interop.Excel.Constants.xlBoth
                        .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                        .Apply
                    End With
                End If
                ' Selecting A1 replaces the column selection left on the source sheet.
                Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, 1).Select()
            Catch ex As Exception
                ' Unsorted rows would split the groups, so the user is told and the outer Catch ends the run.
                GlobalVariable1.EndPrb()
                MessageBox.Show("Unable to sort the data for the trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The trend sheet is activated before rethrowing, so the user is left looking at
                ' it.
                Globals.ThisAddIn.Application.Worksheets(str_newTrendSheetName).Activate()
                Throw
            End Try
            ' intxreplaceColumnValue collects the row numbers of the current run of equal group
            ' values. intExistingTrendCount counts the groups written, which is also the
            ' trend-sheet row of the latest group.
            Dim strPrevTrendValue As String = ""
            Dim intxreplaceColumnValue As List(Of Integer) = New List(Of Integer)
            Dim intExistingTrendCount As Integer = 0
            ' Each row is compared with the row below, and a run ends where they differ. The last
            ' data row is compared with the row after the data, normally empty, so the final group
            ' is written too. Example: with values A, A, B in rows 2 to 4, row 2 is listed; at row
            ' 3 the next value differs, so rows 2–3 go to trend row 1; row 4 then differs from
            ' empty row 5 and goes to trend row 2.
            For j = 2 To intRowCount
                strPrevTrendValue = Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(j, intunicolMatching).Value
                If strPrevTrendValue = Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(j + 1, intunicolMatching).Value Then
                    intxreplaceColumnValue.Add(j)
                Else
                    If strPrevTrendValue <> Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(j + 1, intunicolMatching).Value Then
                        intxreplaceColumnValue.Add(j)
                        ' Copies the analysis cells from the first to the last listed row, a
                        ' single block because equal values sit together after the sort.
                        Globals.ThisAddIn.Application.Worksheets(strSheetName).Range(Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(intxreplaceColumnValue(0), intBALNoCol), Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(intxreplaceColumnValue(intxreplaceColumnValue.Count - 1), intBALNoCol)).Copy()
                        ' The trend sheet has to be active before the Select calls on its cells
                        ' below can work.
                        Globals.ThisAddIn.Application.Worksheets(str_newTrendSheetName).Activate()
                        intExistingTrendCount = intExistingTrendCount + 1
                        ' Column A gets the group label. The values start in column C when column
                        ' B is to hold a sparkline, or in column B for a chart.
                        Globals.ThisAddIn.Application.Worksheets(str_newTrendSheetName).Cells(intExistingTrendCount, 1).Value = strPrevTrendValue
                        If rb_SparkLine.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(str_newTrendSheetName).Range("C" & intExistingTrendCount).Select
                        ElseIf rb_Chart.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(str_newTrendSheetName).Range("B" & intExistingTrendCount).Select
                        End If
                        ' Transpose:=True turns the vertical block of N values into N cells across
                        ' the row, so each group becomes one horizontal series. xlPasteAll also
                        ' brings the source formatting.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:= _
    Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, _
                        Operation:=Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, _
                        SkipBlanks:=False, Transpose:=True)
                        ' Ending copy mode clears the clipboard marquee. The row list is emptied
                        ' so the next run starts fresh.
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        intxreplaceColumnValue.Clear()
                        Globals.ThisAddIn.Application.Worksheets(strSheetName).Activate()
                    End If
                End If
            Next
            Globals.ThisAddIn.Application.Worksheets(str_newTrendSheetName).Activate()
            Try
                ' An empty trend sheet with no shapes means no group was written, so a notice goes
                ' into A1. The method then returns early, skipping charting, formatting, EndPrb
                ' and closing the form.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And (Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0) Then
                    Globals.ThisAddIn.Application.Worksheets(str_newTrendSheetName).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            If rb_SparkLine.Checked = True Then
                ' The row count sets the location cells B1 to Bn, one sparkline cell per trend
                ' row.
                Dim intRowCntSpark As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim SRangeFrm As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
                Try
                    ' UsedRange.Address, such as "$A$1:$K$5", is split on ":" to keep the
                    ' bottom-right corner, and removing "$" gives "K5", so the source is C1:K5. A
                    ' single-cell used range has no ":", and the index failure is swallowed by the
                    ' Catch, so no sparklines are added.
                    SRangeFrm = Split(SRangeFrm, ":")(1)
                    SRangeFrm = SRangeFrm.Replace("$", "")
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C1" & ":" & SRangeFrm).Select()
                    ' This second Select leaves column B as the selection, which the colour lines
                    ' below read through Selection.SparklineGroups. Item(1) there is the group
                    ' just added. The series, markers and high, low, first and last points share
                    ' one theme colour at different tints, and negative points use another.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1" & ":" & "B" & intRowCntSpark).Select()
                    If rb_Lines.Checked = True Then
                        ' One group over B1:Bn with a source of as many rows gives each row its
                        ' own sparkline plotting that row's values.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & intRowCntSpark).SparklineGroups.Add(Type:=Microsoft.Office.Interop.Excel.XlSparkType.xlSparkLine,
                                                                                        SourceData:="C1" & ":" & SRangeFrm)
                    ElseIf rb_Column.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & intRowCntSpark).SparklineGroups.Add(Type:=Microsoft.Office.Interop.Excel.XlSparkType.xlSparkColumn,
                                        SourceData:="C1" & ":" & SRangeFrm)
                    ElseIf rb_winLoss.Checked = True Then
                        ' The win/loss option maps to xlSparkColumnStacked100.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & intRowCntSpark).SparklineGroups.Add(Type:=Microsoft.Office.Interop.Excel.XlSparkType.xlSparkColumnStacked100,
                    SourceData:="C1" & ":" & SRangeFrm)

                    End If
                    'Series
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262
                    'Negative
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = 6
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.TintAndShade = 0
                    'Markers
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.TintAndShade = -0.499984740745262
                    'High Point
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.TintAndShade = 0
                    'Low Point
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.TintAndShade = 0
                    'First Point
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.TintAndShade = 0.399975585192419
                    'Last point
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.TintAndShade = 0.399975585192419

                Catch ex As Exception

                End Try


            End If
            ' Selecting all cells and setting every border index to xlNone removes borders brought
            ' over by the xlPasteAll pastes.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            ' AutoFit is addressed to the trend sheet by name, so it applies whatever sheet is
            ' active.
            Globals.ThisAddIn.Application.Worksheets(str_newTrendSheetName).Columns.AutoFit
            Globals.ThisAddIn.Application.Worksheets(str_newTrendSheetName).Cells(1, 1).Select
            If rb_Chart.Checked = True Then
                ' With TrendChartNewsheet set, the chart goes on a copy of the trend sheet placed
                ' right after it, and the copy becomes the active sheet.
                If TrendChartNewsheet = True Then
                    Dim str_newTrendChartSheetName As String = ""
                    Globals.ThisAddIn.Application.Sheets(str_newTrendSheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(str_newTrendSheetName))
                    Try
                        str_newTrendChartSheetName = str_newTrendSheetName & "_Chart"
                        ' The rename fails if the name is already taken or longer than Excel's
                        ' 31-character sheet-name limit.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = str_newTrendChartSheetName
                    Catch ex As Exception
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        ' The fallback adds the current second to the suffix and cuts the base so
                        ' the total fits in 31 characters. With the suffix "_Chart7" (7
                        ' characters), at most 24 base characters remain. A failure here is not
                        ' caught locally and reaches the outer Catch.
                        str_newTrendChartSheetName = Strings.Left(str_newTrendSheetName, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = str_newTrendChartSheetName
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(str_newTrendChartSheetName).Activate()
                End If
                ' The chart source is the active sheet's whole used range, including label column
                ' A. That is the copy when a new sheet was made, otherwise the trend sheet itself.
                Dim UsecalData As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange().Address()
                Globals.ThisAddIn.Application.ActiveSheet.Range(UsecalData).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart().Select
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Microsoft.Office.Interop.Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(UsecalData))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)


                ' The chart is fitted over a fixed block of cells, so its size follows that
                ' block's column widths and row heights.
                If TrendChartPositionBelow = False Then
                    Dim intIncludeCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim StrCellAddress As String = ""
                    Dim StrCellIntCol As String = ""
                    ' Column letters are read from cells on the source sheet, which works because
                    ' letters are the same on every sheet. With 5 used columns the block runs from
                    ' column F (5 + 1) to column L (5 + 7), so the chart covers F1:L13 directly
                    ' right of the data.
                    StrCellAddress = Split(Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, intIncludeCol + 1).Address(), "$")(1)
                    StrCellIntCol = Split(Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, intIncludeCol + 7).Address(), "$")(1)
                    Dim chartRange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(StrCellAddress & "1" & ":" & StrCellIntCol & "13")
                    ' ChartObjects(1) is the chart just added only while the sheet held no other
                    ' chart.
                    Dim chtObj As Microsoft.Office.Interop.Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With chtObj
                        .Top = chartRange(1).Top
                        .Left = chartRange(1).Left
                        .Width = chartRange.Width
                        .Height = chartRange.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    ' Here intIncludeCol holds the used row count. With 10 rows the chart covers
                    ' A12:G25, leaving one blank row under the data.
                    Dim intIncludeCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim chartRange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & intIncludeCol + 2 & ":" & "G" & intIncludeCol + 15)
                    Dim chtObj As Microsoft.Office.Interop.Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With chtObj
                        .Top = chartRange(1).Top
                        .Left = chartRange(1).Left
                        .Width = chartRange.Width
                        .Height = chartRange.Height
                    End With
                End If


            End If

            ' Applies the Comma style to columns B to G of the active sheet, skipping any column
            ' whose row-1 cell reads "Count". Errors are ignored so this formatting cannot stop
            ' the run.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                For k = 2 To 7
                    Dim chkNumericCell As String = Nothing
                    chkNumericCell = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Value
                    If chkNumericCell = "Count" Then
                        Continue For
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(k).Select
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Globals.ThisAddIn.Application.Range("A1").Select
                Next
            Catch ex As Exception

            End Try

            ' On normal completion, progress ends, Excel settings are restored and the form
            ' closes.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            ' Any failure, including the rethrow from the sort step, ends the same way with no
            ' further message.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try
    End Sub

End Class
