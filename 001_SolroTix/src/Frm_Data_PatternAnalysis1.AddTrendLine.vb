' Builds a trend-line sheet from the active worksheet by grouping its rows on the checked analysis
' field and laying each group's summary-field values out in one row of a new sheet. The source
' sheet is first frozen to values and sorted by the group column, and optionally the summary
' column, so that equal group values sit in consecutive rows. A single pass then copies each run
' of rows as a transposed block next to its group name. The result becomes either one sparkline
' per row or a line chart, placed beside or below the data. Excel screen updating and alerts are
' switched off for the run and switched back on at each exit: the empty-result return, the normal
' end and the outer Catch. Option Compare Text makes every string =, <> comparison below
' case-insensitive, so headers and group values such as "East" and "EAST" count as equal.
Option Compare Text

Imports WINCER_GRD
Imports WINCER_PF
Imports System.DBNull
Imports System.Math
Imports Microsoft.Office.Tools.Ribbon
Imports System.Drawing.Printing
Imports ExpandableGridView
Imports WINCER_HTMLEDITOR
Imports Microsoft.Office.Interop

Partial Public Class Frm_Data_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole trend-line build. On success or on any failure not caught by an inner Try it
    ''' calls EndPrb, restores the Excel flags and closes the form.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' The name and used-range size are read before the new sheet is added, so they
            ' describe the source sheet and not the trend sheet.
            Dim ActWorksheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim NoOfRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim NoOfCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim GrpIndexCol As Integer = 0
            Dim SummIndexcol As Integer = 0

            ' The first argument (Before) is omitted and the second is After, so the new sheet
            ' goes right after the source sheet and becomes the active sheet.
            Globals.ThisAddIn.Application.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveSheet)

            Dim TrendSheetName As String = ""
            ' TrendLineStatus picks whether the trend sheet name is built from GFName or from the
            ' source sheet's name.
            If TrendLineStatus = True Then
                TrendSheetName = ListOfSheetNames("TrendLines_" & GFName)
            Else
                TrendSheetName = ListOfSheetNames("TrendLines_" & ActWorksheet)
            End If

            ' A failed rename is ignored and the sheet keeps the name Excel gave it; SheetName
            ' below is read back from the sheet, so it is correct either way.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = TrendSheetName
            Catch ex As Exception
            End Try

            Dim SheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim SummSheetName As String = ""
            Dim NewSummSheetName As String = ""
            Dim GroupField As String = Nothing
            ' Scans the row-1 headers of the source sheet for the group column and the summary
            ' column. If no header matches, the matching index stays 0 and the Cells calls in the
            ' grouping loop throw into the outer Catch.
            For colIndx As Integer = 1 To NoOfCol
                ' Each pass overwrites GroupField, so when several items are checked only the last
                ' checked one is matched.
                For GFld As Integer = 0 To Cbo_AnalysisFld.CheckedItems.Count - 1
                    GroupField = Cbo_AnalysisFld.CheckedItems(GFld).ToString
                Next
                ' Brackets are removed before comparing with the header, so "[Region]" matches a
                ' header cell "Region".
                Dim GrpfldWithBrac As String = GroupField.Replace("[", "").Replace("]", "")
                If GrpfldWithBrac = Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(1, colIndx).Value Then
                    GrpIndexCol = colIndx
                    ' The column letter comes from the cell address: "$C$1" splits on "$" into "",
                    ' "C", "1", and element 1 is "C".
                    SummSheetName = Split(Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(1, colIndx).Address, "$")(1)
                End If
                If Cbo_SummaryField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(1, colIndx).Value Then
                    SummIndexcol = colIndx
                    NewSummSheetName = Split(Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(1, colIndx).Address, "$")(1)
                End If
            Next

            'Sort Thesummary Sheet
            Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Activate()
            ' oRange is taken after the source sheet is activated, so it is that sheet's used
            ' range, and it later becomes the sort range.
            Dim oRange As Excel.Range
            oRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Try
                ' Copying the summary column and pasting it onto itself as values replaces any
                ' formulas with their results before sorting; a failure here is ignored and
                ' sorting continues.
                Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Columns(NewSummSheetName & ":" & NewSummSheetName).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Columns(NewSummSheetName & ":" & NewSummSheetName).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone,
                                                          SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception
            End Try


            ' Dropping the "$" signs turns an address like "$A$1:$F$120" into "A1:F120", which is
            ' used as the sort range.
            Dim finalAddress As String = oRange.Address.ToString
            finalAddress = finalAddress.Replace("$", "")

            Try
                ' If neither primary-order button is checked, no sort is applied and groups are
                ' read in the sheet's current row order.
                If rb_PriAscending.Checked = True Then
                    Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Columns(SummSheetName & ":" & SummSheetName).Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActWorksheet).Sort.SortFields.Clear()
                    ' The first sort key is the group column from row 2 to the last counted row. A
                    ' second key on the summary column is added only when one of the trend-column
                    ' order buttons is checked.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActWorksheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Range(SummSheetName & "2:" & SummSheetName & NoOfRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActWorksheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Range(NewSummSheetName & "2:" & NewSummSheetName & NoOfRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActWorksheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Range(NewSummSheetName & "2:" & NewSummSheetName & NoOfRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Sort
                        ' Application.Range resolves against the active sheet, which is the source
                        ' sheet activated above, so this order of steps must be kept. Header =
                        ' xlYes keeps row 1 out of the sort.
                        .SetRange(Globals.ThisAddIn.Application.Range(finalAddress))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Columns(SummSheetName & ":" & SummSheetName).Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActWorksheet).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActWorksheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Range(SummSheetName & "2:" & SummSheetName & NoOfRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActWorksheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Range(NewSummSheetName & "2:" & NewSummSheetName & NoOfRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActWorksheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Range(NewSummSheetName & "2:" & NewSummSheetName & NoOfRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(finalAddress))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                ' Selecting A1 clears the whole-column selection left from the sort setup.
                Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(1, 1).Select()
            Catch ex As Exception
                ' Unsorted rows would split the groups, so the user is told and the outer Catch ends the run.
                EndPrb()
                MessageBox.Show("Unable to sort the data for the trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                Throw
            End Try

            ' GrpIntially holds the current row's group value, and rowCollect gathers the row
            ' numbers of the current run of equal group values.
            Dim GrpIntially As String = ""
            Dim rowCollect As New List(Of Integer)
            Dim sno As Integer = 0
            ' For the last counted row, the row below lies past the data, so unless it happens to
            ' hold an equal value that final group is closed and written out.
            For lpRow As Integer = 2 To NoOfRows
                GrpIntially = Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(lpRow, GrpIndexCol).Value
                ' Both branches add the row; only a change of group value in the next row triggers
                ' writing out the run collected so far.
                If GrpIntially = Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(lpRow + 1, GrpIndexCol).Value Then
                    rowCollect.Add(lpRow)
                ElseIf GrpIntially <> Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(lpRow + 1, GrpIndexCol).Value Then
                    rowCollect.Add(lpRow)
                    ' rowCollect is never empty here because the current row was just added.
                    ' Example: rows 2 to 4 hold "East" and row 5 holds "West", so at row 4 the
                    ' summary cells from rows 2 to 4 are copied.
                    Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Range(Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(rowCollect(0), SummIndexcol), Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(rowCollect(rowCollect.Count - 1), SummIndexcol)).Copy()
                    ' The trend sheet must be active for the Selection-based paste; the source
                    ' sheet is reactivated at the end of this block for the next row's reads.
                    Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                    sno = sno + 1
                    ' sno is the output row, one per group, so group names fill column A downward
                    ' from row 1.
                    With Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(sno, 1)
                        .Value = GrpIntially
                    End With
                    ' For sparklines the values start in column C, leaving column B for the
                    ' sparkline cells; for charts they start in B.
                    If rb_SparkLine.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(SheetName).Range("C" & sno).Select()
                    ElseIf rb_Chart.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(SheetName).Range("B" & sno).Select()
                    End If
                    ' Transpose turns the copied vertical block into a row. In the example, the
                    ' three "East" values land in C1:E1 for sparklines or B1:D1 for charts.
                    Globals.ThisAddIn.Application.Selection.PasteSpecial _
                                                        (Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone,
                                                         SkipBlanks:=False, Transpose:=True)
                    ' Clearing CutCopyMode ends the copy before the next group's copy starts.
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    rowCollect.Clear()
                    Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Activate()
                End If
            Next

            Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()

            Try
                ' A trend sheet with no values and no shapes gets a notice in A1, restores the two
                ' Excel flags and returns before any formatting. If the check itself throws, that
                ' is ignored and processing continues.
                If (Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0) And (Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0) Then
                    Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Return
                End If
            Catch ex As Exception
            End Try

            If rb_SparkLine.Checked = True Then

                ' rnNum is the number of used rows, one per group, so one sparkline is made for
                ' each group row.
                Dim rnNum As Integer = CType(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count, Integer)
                Dim rnAddr As String = CType(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address, String)

                Try

                    ' The part after ":" is the bottom-right cell: "$G$3" becomes "G3", giving
                    ' source data C1:G3. A single-cell used range has no ":", so this throws and
                    ' the inner Catch skips the sparklines.
                    rnAddr = Split(rnAddr, ":")(1)
                    rnAddr = rnAddr.Replace("$", "")

                    Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & rnAddr).Select()
                    ' This selection of B1:B{rnNum} is what makes
                    ' Selection.SparklineGroups.Item(1) below refer to the group about to be added
                    ' there; the C-range selection just before it is replaced.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & rnNum).Select()

                    If rb_Lines.Checked = True Then
                        ' Each cell in column B gets a sparkline drawn from its own row of C1 to
                        ' the last used cell. The button named win/loss maps to
                        ' xlSparkColumnStacked100.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rnNum).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & rnAddr)
                    ElseIf rb_Column.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rnNum).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & rnAddr)
                    ElseIf rb_winLoss.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rnNum).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & rnAddr)
                    End If

                    ' These settings style the series and the negative, marker, high, low, first
                    ' and last points of the selected sparkline group; any failure is ignored.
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

            ' Clears every border line, diagonals included, across all cells. Pasting with
            ' xlPasteAll can carry borders over from the source cells.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalDown)
                .LineStyle = Excel.Constants.xlNone
            End With
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeLeft)
                .LineStyle = Excel.Constants.xlNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeTop)
                .LineStyle = Excel.Constants.xlNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Excel.Constants.xlNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeRight)
                .LineStyle = Excel.Constants.xlNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideVertical)
                .LineStyle = Excel.Constants.xlNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideHorizontal)
                .LineStyle = Excel.Constants.xlNone
            End With
            ' Column widths are fitted after the borders are cleared, so they follow the pasted
            ' values and group names.
            Globals.ThisAddIn.Application.Worksheets(SheetName).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, 1).Select()

            If rb_Chart.Checked = True Then

                ' When the chart goes to its own sheet, the trend sheet is copied right after
                ' itself and the chart is built on the copy, which Copy makes active.
                If TrendChartNewsheet = True Then
                    Dim newSheetName As String = ""
                    Globals.ThisAddIn.Application.Sheets(SheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(SheetName))
                    Try
                        newSheetName = SheetName & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = newSheetName
                    Catch ex As Exception
                        ' If the plain "_Chart" name fails, for example because the name is taken
                        ' or too long, a suffix with the current second is used. The base is cut
                        ' so the total stays within 31 characters: "_Chart42" is 8 characters, so
                        ' 23 of the base are kept. A second failure falls to the outer Catch.
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        newSheetName = Strings.Left(SheetName, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = newSheetName
                    End Try

                    Globals.ThisAddIn.Application.Worksheets(newSheetName).Activate()
                End If


                ' The chart's source is the whole used range of the active sheet, resolved through
                ' an unqualified Range, so the active sheet at this point decides the data.
                Dim ChartRange As String = CType(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address, String)
                Globals.ThisAddIn.Application.ActiveSheet.Range(ChartRange).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Globals.ThisAddIn.Application.Range(ChartRange))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)

                ' Beside the data: with 5 used columns, columns F to L are taken from the source
                ' sheet's addresses (column letters are the same on every sheet), giving F1:L13, a
                ' 7-column by 13-row box the chart is fitted to.
                If TrendChartPositionBelow = False Then

                    Dim Rng As Integer = CType(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count, Integer)
                    Dim startAddress As String = ""
                    Dim endAddress As String = ""

                    startAddress = Split(Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(1, Rng + 1).Address, "$")(1)
                    endAddress = Split(Globals.ThisAddIn.Application.Worksheets(ActWorksheet).Cells(1, Rng + 7).Address, "$")(1)

                    Dim RngResult As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(startAddress & "1:" & endAddress & "13")

                    ' ChartObjects(1) is the first chart on the active sheet, which is the one
                    ' added just above.
                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)
                        .Top = RngResult(1).Top
                        .Left = RngResult(1).Left
                        .Width = RngResult.Width
                        .Height = RngResult.Height
                    End With

                ElseIf TrendChartPositionBelow = True Then

                    ' Below the data: with 10 used rows the chart fills A12:G25, leaving one empty
                    ' row under the data.
                    Dim Rng As Integer = CType(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count, Integer)

                    Dim RngResult As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & (Rng + 2) & ":G" & (Rng + 15))

                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)
                        .Top = RngResult(1).Top
                        .Left = RngResult(1).Left
                        .Width = RngResult.Width
                        .Height = RngResult.Height
                    End With

                End If


            End If

            ' Applies the Comma style to columns B to G only, six columns, skipping any column
            ' whose row-1 cell reads "Count" (case-insensitive). Any failure ends the loop
            ' silently.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim col As Integer = 2

                Do
                    Dim tbox As String = Nothing
                    tbox = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Value

                    If tbox = "Count" Then
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(col).Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ' Selecting A1 after each column removes the whole-column selection before
                        ' the next one.
                        CType(Globals.ThisAddIn.Application.Range("A1"), Excel.Range).Select()
                    End If

                    col += 1
                Loop Until col > 7

            Catch ex As Exception
            End Try

            ' Normal end: closes the progress display, restores the Excel flags switched off at
            ' the start and closes the form.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()

        Catch ex As Exception
            ' Any error not handled inside, including the rethrow after a failed sort, gets the
            ' same cleanup and closes the form without a message.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try

    End Sub


End Class
