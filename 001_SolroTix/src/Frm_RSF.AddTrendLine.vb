' Builds a trend summary from the active worksheet. The source rows are sorted by a chosen
' grouping column, and optionally by a value column. Each run of equal grouping values then has
' its value-column cells pasted, transposed, as one row of a new sheet, with the group label in
' column A. The rows are then drawn either as one sparkline per row in column B or as one line
' chart placed to the right of or below the data, optionally on a copy of that sheet. Much of the
' work goes through Select, Selection and ActiveSheet, so the order of the Activate calls decides
' which sheet each step touches. Option Compare Text makes the header-name and group-value
' comparisons case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_RSF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups the active sheet's rows by the field in cbo_MVFField and writes each group's
    ''' Cbo_NumericField values as one row on a new sheet. Sparklines or a line chart are then
    ''' added. Every error ends in the outer Catch, which restores the application settings,
    ''' shows the error message and closes the form.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' Both settings stay off for the whole run; the early "No Records available" exit, the
            ' normal end and the outer Catch each turn them back on.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim sheetname As String
            sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim LastRow As Integer
            Dim LastCol As Integer
            ' These counts are read before the new sheet is added, so they describe the source
            ' sheet. LastRow bounds both the sort keys and the grouping loop.
            LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            LastCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            Dim Period As Integer = 0
            Dim ValueCol As Integer = 0

            With Globals.ThisAddIn.Application
                ' Worksheets.Add makes the new sheet the active one, which is why ActiveSheet.Name
                ' is assigned just below.
                .Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveSheet)
                'Rename New Pasted Sheet
                Dim NewSheetname As String = ""
                ' The name is passed through ListOfSheetNames before use. If the rename fails, the
                ' error is swallowed and the sheet keeps the name Excel gave it.
                If TrendLineStatus = True Then
                    NewSheetname = ListOfSheetNames("TrendLines_" & GFName)
                Else
                    NewSheetname = ListOfSheetNames("TrendLines_" & sheetname)
                End If

                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetname
                Catch ex As Exception
                End Try
            End With

            Dim TrendLineSheet As String

            ' The actual name is read back instead of reusing NewSheetname, because the rename
            ' above may have failed.
            TrendLineSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim PeriodCol As String = ""
            Dim ValueCol1 As String = ""

            ' Scans the header row for the two selected field names. A column letter is taken from
            ' the cell address, e.g. "$C$1" splits on "$" into "", "C", "1", so element 1 is "C".
            ' If a name appears twice, the last match wins; if none matches, the index stays 0 and
            ' the letter stays empty.
            For u As Integer = 1 To LastCol
                If cbo_MVFField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(1, u).Value Then
                    Period = u
                    PeriodCol = Split(Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(1, u).Address, "$")(1)
                End If
                If Cbo_NumericField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(1, u).Value Then
                    ValueCol = u
                    ValueCol1 = Split(Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(1, u).Address, "$")(1)
                End If
            Next
            ' The source sheet must be active, because Application.Range(ColNumAddress) and
            ' Selection below resolve against the active sheet.
            Globals.ThisAddIn.Application.Worksheets(sheetname).Activate()
            Dim rg As Excel.Range
            rg = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

            'Sort Columns Ascending
            Dim ColNumAddress As String = ""
            Try
                ' Copies the value column and pastes it onto itself as values, replacing any
                ' formulas with their current results before rows are sorted and copied. A failure
                ' is ignored, for example when no header matched and ValueCol1 is empty.
                Globals.ThisAddIn.Application.Worksheets(sheetname).Columns(ValueCol1 & ":" & ValueCol1).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(sheetname).Columns(ValueCol1 & ":" & ValueCol1).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception

            End Try

            ' The whole used range becomes the sort range, with "$" removed, e.g. "$A$1:$F$120"
            ' becomes "A1:F120".
            ColNumAddress = rg.Address.ToString
            ColNumAddress = ColNumAddress.Replace("$", "")
            With Globals.ThisAddIn.Application.Worksheets(sheetname)
                Try
                    ' The period column is the primary key over rows 2 to LastRow. The value
                    ' column is added as a secondary key only when one of its direction buttons is
                    ' checked. SortFields.Clear drops keys left from earlier sorts of this sheet.
                    ' If neither primary button is checked, nothing is sorted, and the grouping
                    ' below merges only rows that already sit next to each other.
                    If rb_PriAscending.Checked = True Then
                        .Columns(PeriodCol & ":" & PeriodCol).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Clear()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetname).Range(PeriodCol & "2:" & PeriodCol & LastRow), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        If rb_TrColAsc.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetname).Range(ValueCol1 & "2:" & ValueCol1 & LastRow), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        ElseIf rb_TrColDesc.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetname).Range(ValueCol1 & "2:" & ValueCol1 & LastRow), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)

                        End If
                        With Globals.ThisAddIn.Application.Worksheets(sheetname).Sort
                            .SetRange(Globals.ThisAddIn.Application.Range(ColNumAddress))
                            ' xlYes keeps header row 1 in place during the sort.
                            .Header = Excel.XlYesNoGuess.xlYes
                            .MatchCase = False
                            .Orientation = Excel.Constants.xlBoth
                            .SortMethod = Excel.XlSortMethod.xlPinYin
                            .Apply()
                        End With
                    ElseIf rb_PriDescending.Checked = True Then
                        ' Same steps as the ascending branch; only the order of the primary key
                        ' differs.
                        .Columns(PeriodCol & ":" & PeriodCol).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Clear()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetname).Range(PeriodCol & "2:" & PeriodCol & LastRow), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        If rb_TrColAsc.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetname).Range(ValueCol1 & "2:" & ValueCol1 & LastRow), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        ElseIf rb_TrColDesc.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetname).Range(ValueCol1 & "2:" & ValueCol1 & LastRow), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)

                        End If
                        With Globals.ThisAddIn.Application.Worksheets(sheetname).Sort
                            .SetRange(Globals.ThisAddIn.Application.Range(ColNumAddress))
                            .Header = Excel.XlYesNoGuess.xlYes
                            .MatchCase = False
                            .Orientation = Excel.Constants.xlBoth
                            .SortMethod = Excel.XlSortMethod.xlPinYin
                            .Apply()
                        End With
                    End If

                    Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(1, 1).Select()
                Catch ex As Exception
                    ' Sort errors are not swallowed here; they reach the outer Catch, which shows
                    ' the message and closes the form.
                    Throw
                End Try
            End With

            Dim Prevstr As String = ""

            ' SortSTr holds the row numbers of the current run of equal period values. Cnt is the
            ' trend-sheet row last written.
            Dim SortSTr As New List(Of Integer)
            Dim Cnt As Integer = 0
            ' Each row is compared with the next. Example: periods Jan, Jan, Feb in rows 2–4. Row
            ' 2 equals row 3, so [2] is kept. Row 3 differs from row 4, so rows 2–3 become trend
            ' row 1 labelled Jan. Row 4 differs from the empty row 5, so row 4 becomes trend row 2
            ' labelled Feb. The last run is flushed by that comparison with the row past the data.
            For i As Integer = 2 To LastRow
                Prevstr = Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(i, Period).Value
                If Prevstr = Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(i + 1, Period).Value Then
                    SortSTr.Add(i)
                Else
                    If Prevstr <> Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(i + 1, Period).Value Then
                        SortSTr.Add(i)
                        'Copy
                        Globals.ThisAddIn.Application.Worksheets(sheetname).Range(Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(SortSTr(0), ValueCol), Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(SortSTr(SortSTr.Count - 1), ValueCol)).Copy()
                        ' The destination cell must be selected for Selection.PasteSpecial, and
                        ' Select only works on the active sheet.
                        Globals.ThisAddIn.Application.Worksheets(TrendLineSheet).Activate()
                        Cnt += 1

                        Globals.ThisAddIn.Application.Worksheets(TrendLineSheet).Cells(Cnt, 1).Value = Prevstr
                        'Transpose
                        If rb_SparkLine.Checked = True Then
                            ' Sparkline mode starts the values in column C and leaves column B
                            ' free for the sparklines; chart mode starts them in column B.
                            Globals.ThisAddIn.Application.Worksheets(TrendLineSheet).Range("C" & Cnt).Select()
                        ElseIf rb_Chart.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(TrendLineSheet).Range("B" & Cnt).Select()
                        End If

                        ' Transpose turns the vertical run into a row, e.g. two values land in
                        ' C1:D1. xlPasteAll brings the source formats along with the values.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                        Globals.ThisAddIn.Application.CutCopyMode = False

                        ' The run list is emptied so the next group starts from its own first row,
                        ' and the source sheet becomes active again.
                        SortSTr.Clear()
                        Globals.ThisAddIn.Application.Worksheets(sheetname).Activate()

                    End If
                End If
            Next
            Globals.ThisAddIn.Application.Worksheets(TrendLineSheet).Activate()
            'Complete Process
            Try
                ' The sheet counts as empty only when it has no values and no shapes. This path
                ' returns without calling EndPrb and without closing the form.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(TrendLineSheet).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            ' The used range's bottom-right corner bounds the sparkline data, e.g. "$A$1:$H$12"
            ' gives "H12", so the data is C1:H12 and the sparklines sit in B1:B12, one per trend
            ' row.
            If rb_SparkLine.Checked = True Then
                Dim LstRwsparkline As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim sprkAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    sprkAddress = (Split(sprkAddress, ":")(1))
                    sprkAddress = sprkAddress.Replace("$", "")
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & sprkAddress).Select()
                    ' This selection replaces the C-range selection just made.
                    ' Selection.SparklineGroups below refers to these location cells.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & LstRwsparkline).Select()
                    If rb_Lines.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & LstRwsparkline).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & sprkAddress)
                    ElseIf rb_Column.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & LstRwsparkline).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & sprkAddress)
                    ElseIf rb_winLoss.Checked = True Then
                        ' The win/loss option is created with xlSparkColumnStacked100.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & LstRwsparkline).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & sprkAddress)
                    End If
                    ' The styling reads the first group at the selected cells. Any failure is
                    ' swallowed, including the case where no type button is checked and no group
                    ' exists.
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


            ' The pastes carried over source formats, borders included, so every border on the
            ' sheet is cleared.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.Constants.xlNone


            Globals.ThisAddIn.Application.Worksheets(TrendLineSheet).Columns.AutoFit()

            Globals.ThisAddIn.Application.Worksheets(TrendLineSheet).Cells(1, 1).Select()

            ' In chart mode the values start in column B, directly beside the labels in column A.
            If rb_Chart.Checked = True Then

                'new worksheet if TrendChartNewsheet is set
                If TrendChartNewsheet = True Then
                    Dim NewSheetName As String
                    NewSheetName = ""
                    ' The copied sheet becomes active. If the "_Chart" name is rejected because it
                    ' is taken or over Excel's 31-character limit, the name is shortened to fit and
                    ' the current second (0–59) is appended, e.g. "TrendLines_Sales_Chart37". A
                    ' second failure falls through to the outer Catch.
                    Globals.ThisAddIn.Application.Sheets(TrendLineSheet).Copy(After:=Globals.ThisAddIn.Application.Sheets(TrendLineSheet))
                    Try
                        NewSheetName = TrendLineSheet & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
                    Catch ex As Exception
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        NewSheetName = Strings.Left(TrendLineSheet, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(NewSheetName).Activate()
                End If

                Dim ChartRngAddress As String

                ' The active sheet's used range, labels included, is both selected and passed as
                ' the chart source, so the chart draws one line per trend row.
                ChartRngAddress = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

                Globals.ThisAddIn.Application.ActiveSheet.Range(ChartRngAddress).Select()

                'Chart


                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                ' AddChart selects the new chart, which makes it the ActiveChart used in the next
                ' lines.
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(ChartRngAddress))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)


                ' To the right: the chart spans the seven columns after the data, rows 1–13. E.g.
                ' with 5 used columns, the letters come from columns 6 and 12, giving F1:L13.
                If TrendChartPositionBelow = False Then
                    'Lastcol
                    Dim LastColumn As Integer
                    LastColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim FirstColAddress As String = "", secondColAddress As String = ""

                    ' Only the address letters are taken from these cells, so reading them from
                    ' the source sheet still gives the right letters for the active sheet.
                    FirstColAddress = Split(Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(1, LastColumn + 1).Address, "$")(1)
                    secondColAddress = Split(Globals.ThisAddIn.Application.Worksheets(sheetname).Cells(1, LastColumn + 7).Address, "$")(1)

                    'ACTIVE SHEET



                    Dim cht As Excel.Range
                    cht = CType(Globals.ThisAddIn.Application.ActiveSheet.Range(FirstColAddress & "1" & ":" & secondColAddress & "13"), Excel.Range)
                    ' The active sheet was created in this run and the chart just added is its
                    ' first ChartObject. The chart is moved and sized to match the computed range.
                    Dim ChrtObj As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With ChrtObj
                        .Top = cht(1).Top
                        .Left = cht(1).Left
                        .Width = cht.Width
                        .Height = cht.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    Dim LastRow1 As Integer
                    LastRow1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim cht As Excel.Range
                    ' Below: one blank row is left after the data, then A to G over 14 rows. E.g.
                    ' 10 used rows give A12:G25.
                    cht = CType(Globals.ThisAddIn.Application.ActiveSheet.Range("A" & LastRow1 + 2 & ":" & "G" & LastRow1 + 15), Excel.Range)
                    Dim ChrtObj As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With ChrtObj
                        .Top = cht(1).Top
                        .Left = cht(1).Left
                        .Width = cht.Width
                        .Height = cht.Height
                    End With
                End If

            End If

            'number formatting
            With Globals.ThisAddIn.Application
                Try
                    .ActiveSheet.Cells.Select()
                    .ScreenUpdating = False
                    ' Columns B through G of the active sheet get the Comma style unless their
                    ' row-1 value is "Count" (any case). Errors are ignored, so formatting never
                    ' stops the run.
                    For i As Integer = 2 To 7
                        Dim sheetcol1 As String = Nothing
                        sheetcol1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                        If sheetcol1 = "Count" Then
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                            .Selection.Style = "Comma"
                            .Range("A1").Select()
                        End If
                    Next

                Catch ex As Exception

                End Try
            End With

            ' On the normal path, EndPrb is called, the application settings are restored and the
            ' form closes.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            ' Every error not caught inside reaches this point: EndPrb is called, the settings are
            ' restored and the message is shown before the form closes.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub


End Class
