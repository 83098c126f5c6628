' Builds a per-group trend report in Excel from the worksheet that is active when it runs. It
' finds the group-by and trend columns picked in the form by matching header text in row 1, sorts
' the source so each group's rows sit together, and copies each group's trend values into one row
' of a new sheet. Those rows are then drawn either as sparklines in column B or as one line chart
' placed beside or below them, optionally on a copy of the sheet. Option Compare Text makes every
' string comparison here case-insensitive, including the header matching and the group-change
' test. Screen updating and alerts stay off for the run and are switched back on at each exit, and
' the form closes when the run finishes or fails.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Reflection

Partial Public Class FrmAnalysisOutLiers
    Inherits Form

    ''' <summary>
    ''' Expects the active sheet to hold the source data with headers in row 1 when called, because
    ''' the sheet name, sizes and header matches are all read from it before anything else changes.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Dim strSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' This is a count of used rows, so it equals the last sheet row only when the used
            ' range starts in row 1. It bounds both the sort keys and the grouping loop.
            Dim iLastRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim iColCnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim iHead As Integer = 0
            Dim iTrendColNumber As Integer = 0
            ' Missing fills the Before argument, so the new sheet goes right after the source
            ' sheet and becomes active. That is why the following lines read the new sheet through
            ' ActiveSheet.
            Globals.ThisAddIn.Application.Worksheets.Add(Missing.Value, Globals.ThisAddIn.Application.ActiveSheet)
            Dim st As String = ""

            ' The base name comes from GFName when TrendLineStatus is set and from the source
            ' sheet's name otherwise. ListOfSheetNames turns it into the name to apply.
            If TrendLineStatus = True Then
                st = ListOfSheetNames("TrendLines_" & GFName)
            Else
                st = ListOfSheetNames("TrendLines_" & strSheetName)
            End If
            ' A failed rename is ignored and the sheet keeps the name Excel gave it. The next line
            ' reads back whatever name the sheet really has, and every later reference to the
            ' result sheet uses that name.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = st
            Catch ex As Exception

            End Try
            Dim SearchSheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim SearchColumn As String = ""
            Dim FoundColumn As String = ""
            ' Scans every used column's header. If a header appears twice, the last match wins. If
            ' nothing matches, the index stays 0 and the column letter stays empty, so the later
            ' range strings become invalid and throw.
            For i As Integer = 1 To iColCnt
                Try
                    If CBoGroupBy.SelectedItem = Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, i).Value Then

                        iHead = i
                        ' Address() gives a form like "$B$1". Splitting on "$" yields "", "B",
                        ' "1", so index 1 is the bare column letter "B".
                        SearchColumn = Split(Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, i).Address(), "$")(1)
                    End If

                Catch ex As Exception

                End Try
                ' This comparison sits outside the inner Try, so an error here goes straight to
                ' the outer Catch and ends the run.
                If cboAnalysisOutliers.SelectedItem = Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, i).Value Then

                    iTrendColNumber = i
                    FoundColumn = Split(Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, i).Address(), "$")(1)
                End If
            Next
            ' Reactivates the source sheet because Select only works on the active sheet. The used
            ' range is captured here, before any cells are changed.
            Globals.ThisAddIn.Application.Worksheets(strSheetName).Activate()
            Dim rngUsed As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Try
                ' Copies the trend column and pastes it back onto itself as values, replacing
                ' formulas with their results. The later copy then carries numbers rather than
                ' formulas that would point elsewhere once pasted. A failure here is ignored.
                Globals.ThisAddIn.Application.Worksheets(strSheetName).Columns(FoundColumn & ":" & FoundColumn).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(strSheetName).Columns(FoundColumn & ":" & FoundColumn).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception

            End Try
            ' Turns the used range's address into plain form, for example "$A$1:$F$50" becomes
            ' "A1:F50", for SetRange below.
            Dim strElements As String = rngUsed.Address().ToString()
            strElements = strElements.Replace("$", "")
            Try
                ' The group column is the primary sort key. The trend column is added as a second
                ' key only when one of its order options is checked. If neither primary option is
                ' checked, no sort happens and groups only come out whole if their rows are
                ' already together.
                If rb_PriAscending.Checked Then
                    Globals.ThisAddIn.Application.Worksheets(strSheetName).Columns(SearchColumn & ":" & SearchColumn).Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strSheetName).Range(SearchColumn & "2:" & SearchColumn & iLastRow), _
                            SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    If rb_TrColAsc.Checked Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strSheetName).Range(FoundColumn & "2:" & FoundColumn & iLastRow), _
                                SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strSheetName).Range(FoundColumn & "2:" & FoundColumn & iLastRow), _
                                SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    ' SetRange covers the whole used range so entire rows move together. Header =
                    ' xlYes keeps row 1 out of the sort.
                    With Globals.ThisAddIn.Application.Worksheets(strSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(strElements))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked Then
                    ' Same steps as the ascending branch, except the group column sorts
                    ' descending.
                    Globals.ThisAddIn.Application.Worksheets(strSheetName).Columns(SearchColumn & ":" & SearchColumn).Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strSheetName).Range(SearchColumn & "2:" & SearchColumn & iLastRow), _
                         SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    If rb_TrColAsc.Checked Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strSheetName).Range(FoundColumn & "2:" & FoundColumn & iLastRow), _
                                SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strSheetName).Range(FoundColumn & "2:" & FoundColumn & iLastRow), _
                                SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(strSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(strElements))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                ' Selecting A1 drops the whole-column selection made for the sort.
                Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, 1).Select()
            Catch ex As Exception
                ' Unsorted rows would split the groups, so the outer Catch tells the user and ends the run.
                Globals.ThisAddIn.Application.Worksheets(SearchSheetname).Activate()
                Throw
            End Try

            ' FoundIndexS collects the source rows of the current run of equal group values.
            ' rowCount is the output row that the next finished group is written to.
            Dim SearchValue As String = ""
            Dim FoundIndexS As New List(Of Integer)
            Dim rowCount As Integer = 0
            ' Worked example: rows 2–4 hold "East" and rows 5–6 hold "West". Rows 2 and 3 are
            ' collected; at row 4 the next value differs, so rows 2–4 go to output row 1. Rows 5–6
            ' follow to output row 2, closed by the normally blank row after the data.
            For j As Integer = 2 To iLastRow
                SearchValue = Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(j, iHead).Value
                ' With Option Compare Text, "east" and "East" count as the same group.
                If SearchValue = Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(j + 1, iHead).Value Then
                    FoundIndexS.Add(j)
                Else
                    If SearchValue <> Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(j + 1, iHead).Value Then
                        FoundIndexS.Add(j)
                        ' Copies the trend cells from the first to the last collected row of this
                        ' group.
                        Globals.ThisAddIn.Application.Worksheets(strSheetName).Range(Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(FoundIndexS(0), iTrendColNumber), Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(FoundIndexS(FoundIndexS.Count - 1), iTrendColNumber)).Copy()
                        ' The result sheet is activated because the paste target is chosen with
                        ' Select. The source is reactivated after the paste for the next copy.
                        Globals.ThisAddIn.Application.Worksheets(SearchSheetname).Activate()
                        rowCount = rowCount + 1
                        ' Column A of each output row holds the group's value as its label.
                        Globals.ThisAddIn.Application.Worksheets(SearchSheetname).Cells(rowCount, 1).Value = SearchValue

                        ' In sparkline mode the values start in column C, leaving column B for the
                        ' sparklines. In chart mode they start in B, directly after the labels.
                        If rb_SparkLine.Checked Then
                            Globals.ThisAddIn.Application.Worksheets(SearchSheetname).Range("C" & rowCount).Select()
                        ElseIf rb_Chart.Checked Then
                            Globals.ThisAddIn.Application.Worksheets(SearchSheetname).Range("B" & rowCount).Select()
                        End If

                        ' Transpose turns the group's vertical run of values into a horizontal
                        ' row. xlPasteAll also brings across the source formatting.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                        ' Clears copy mode before the next group's copy.
                        Globals.ThisAddIn.Application.CutCopyMode = 0
                        FoundIndexS.Clear()
                        Globals.ThisAddIn.Application.Worksheets(strSheetName).Activate()
                    End If
                End If
            Next
            Globals.ThisAddIn.Application.Worksheets(SearchSheetname).Activate()

            Try
                ' A result sheet with no values and no shapes gets a placeholder text. Settings
                ' are restored and the method returns early, skipping every later step.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(SearchSheetname).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True

                    Return

                End If
            Catch ex As Exception

            End Try

            Dim iRows As Integer

            ' iRows counts the output rows, which is one per group.
            If rb_SparkLine.Checked Then
                iRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim cellAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
                Try
                    ' Keeps the used range's bottom-right corner, for example "$H$3" becomes "H3".
                    ' If the used range is a single cell the address has no ":", index 1 fails,
                    ' and the catch skips all the sparklines.
                    cellAddress = Split(cellAddress, ":")(1)
                    cellAddress = cellAddress.Replace("$", "")
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & cellAddress).Select()
                    ' This second Select replaces the first. The selection of column B is what
                    ' Selection.SparklineGroups reads in the colour steps below.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & iRows).Select()

                    If rb_Lines.Checked Then
                        ' Places one sparkline in each cell of B1:B{iRows}, each drawn from its
                        ' own row of C1 through the corner cell.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & iRows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & cellAddress)
                    ElseIf rb_Column.Checked Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & iRows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & cellAddress)
                    ElseIf rb_winLoss.Checked Then
                        ' xlSparkColumnStacked100 is Excel's win/loss sparkline type.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & iRows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & cellAddress)
                    End If


                    ' Item(1) is the sparkline group covering the selected column B cells. A
                    ' negative TintAndShade darkens the theme colour and a positive one lightens
                    ' it.
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor
                        .ThemeColor = 5 'Accent1
                        .TintAndShade = -0.499984740745262
                    End With

                    'Negative
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color
                        .ThemeColor = 6 'Accent2
                        .TintAndShade = 0
                    End With

                    'Markers
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color
                        .ThemeColor = 5 'Accent1
                        .TintAndShade = -0.499984740745262
                    End With

                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color
                        .ThemeColor = 5 'Accent1
                        .TintAndShade = 0
                    End With

                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color
                        .ThemeColor = 5 'Accent1
                        .TintAndShade = 0
                    End With
                    'First
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color
                        .ThemeColor = 5 'Accent1
                        .TintAndShade = 0.399975585192419
                    End With
                    'Last
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color
                        .ThemeColor = 5 'Accent1
                        .TintAndShade = 0.399975585192419
                    End With

                Catch ex As Exception

                End Try
            End If

            ' Clears every border on the whole result sheet, since xlPasteAll copied the source
            ' cells' borders along with the values.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone

            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.Constants.xlNone

            ' Fits column widths to the labels and values after borders are cleared.
            Globals.ThisAddIn.Application.Worksheets(SearchSheetname).Columns.AutoFit()

            Globals.ThisAddIn.Application.Worksheets(SearchSheetname).Cells(1, 1).Select()


            If rb_Chart.Checked Then
                ' Copies the result sheet right after itself. The copy becomes active, so the
                ' chart goes on the copy and the sparkline or table sheet stays as it is.
                If TrendChartNewsheet = True Then
                    Dim SearchSheetname1 As String = ""
                    Globals.ThisAddIn.Application.Sheets(SearchSheetname).Copy(After:=Globals.ThisAddIn.Application.Sheets(SearchSheetname))
                    Try
                        SearchSheetname1 = SearchSheetname & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = SearchSheetname1
                    Catch ex As Exception
                        ' Used when the "_Chart" name fails, for example because it is taken or
                        ' too long. The suffix adds the current second (0–59). The base name is
                        ' cut so the whole name fits Excel's 31-character limit: "_Chart42" is 8
                        ' characters, so 23 characters of the base name remain.
                        Dim strChartSuffix As String = "_Chart" & Now.Second()
                        SearchSheetname1 = Strings.Left(SearchSheetname, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = SearchSheetname1
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(SearchSheetname1).Activate()
                End If

                ' The chart's source is the whole used range, so column A's group labels can serve
                ' as series names.
                Dim rng As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
                Dim chartrange As Object = Globals.ThisAddIn.Application.ActiveSheet.Range(rng)
                chartrange.Select()
                ' AddChart places a chart on the active sheet. Selecting it makes it ActiveChart
                ' for the following lines.
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()

                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(rng))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)

                ' Beside the data, the chart spans the seven columns after the last used one and
                ' rows 1–13. With 5 used columns it covers F1:L13.
                If TrendChartPositionBelow = False Then
                    Dim noofCols As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim strCopyrowFrom As String = ""
                    Dim strCopyrowTo As String = ""
                    ' The column letter is taken from a source-sheet cell, which works because
                    ' letters for a given column number are the same on every sheet.
                    strCopyrowFrom = Split(Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, noofCols + 1).Address(), "$")(1)
                    strCopyrowTo = Split(Globals.ThisAddIn.Application.Worksheets(strSheetName).Cells(1, noofCols + 7).Address(), "$")(1)
                    Dim Range_Chart As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(strCopyrowFrom & "1:" & strCopyrowTo & "13")
                    ' ChartObjects(1) is the chart just added, given that the sheet held no chart
                    ' before.
                    Dim oChtObj As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With oChtObj
                        .Top = Range_Chart(1).Top
                        .Left = Range_Chart(1).Left
                        .Width = Range_Chart.Width
                        .Height = Range_Chart.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    Dim noofRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    ' Below the data, the chart leaves one blank row and covers columns A–G over
                    ' 14 rows. With 10 used rows it covers A12:G25.
                    Dim Range_Chart As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & noofRows + 2 & ":" & "G" & noofRows + 15)
                    Dim oChtObj As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With oChtObj
                        .Top = Range_Chart(1).Top
                        .Left = Range_Chart(1).Left
                        .Width = Range_Chart.Width
                        .Height = Range_Chart.Height
                    End With
                End If

            End If

            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' Applies the Comma style to columns B through G only, whatever the data width. A
                ' column whose row-1 cell reads "Count" keeps its format. Continue Do skips the
                ' styling but still reaches the Until test, so the loop still ends after column 7.
                Dim c As Integer = 2
                Do
                    Dim strCellData As String = Nothing
                    strCellData = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c).Value()
                    If strCellData = "Count" Then
                        c = c + 1
                        Continue Do
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(c).Select()
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    Globals.ThisAddIn.Application.Range("A1").Select()
                    c = c + 1
                Loop Until c > 7
            Catch ex As Exception

            End Try
            ' Normal completion: EndPrb runs, Excel's settings are restored and the form closes.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()

        Catch ex As Exception
            ' Also reached when the sort step rethrows its error. Settings are restored before the
            ' error message is shown, and then the form closes.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show("The trend report could not be completed: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

End Class
