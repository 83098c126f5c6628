' Builds a values-only copy of the active sheet's pivot output on a new tab, then adds sparklines
' or a line chart according to the form's radio buttons and checked items. AddSparklines pastes
' the used range as values onto a sheet placed after PSheetName. It removes the first row, the
' total columns and the bottom row, then adds either one sparkline column for a single checked
' item or one beside each item's "Sum of" header. Columns are located by searching header text and
' reselecting cells, so each step relies on the active sheet, active cell and selection left by
' the step before. The method reads PSheetName, TrendChartNewsheet and TrendChartPositionBelow,
' and writes ResultShtName, CalculatedCount, Ary_Header and Ary_TotColumns.
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_forPivotColumns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only through the running Excel application's active workbook and sheet and takes no
    ''' arguments. The workbook is saved several times along the way, so an error partway leaves the
    ''' saved file holding the steps already done.
    ''' </summary>
    Private Sub AddSparklines()
        ' The whole used range is copied, not just the pivot body, so any cells outside the pivot
        ' come along too.
        Dim copyAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
        Globals.ThisAddIn.Application.ActiveSheet.Range(copyAddress).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Excel.Constants.xlBoth)
        ' Sheets.Add activates the new sheet, so the renaming below and the paste at A1 of its
        ' selection both act on the new sheet.
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PSheetName))
        Try
            ResultShtName = "PivotColumns"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ' If "PivotColumns" is taken, the name gets the current second as a suffix. While that
            ' name is taken too, the suffix is raised by one.
            Dim nameSuffix As Integer = Now.Second
            ResultShtName = "PivotColumns" & "_" & nameSuffix
            Do While SheetExists(ResultShtName)
                nameSuffix += 1
                ResultShtName = "PivotColumns" & "_" & nameSuffix
            Loop
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try

        ' Only values are pasted, so the result holds plain numbers and text without the pivot's
        ' formulas or formats.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        ' Deleting row 1 drops the first pasted row, so the second source row becomes the header
        ' row at row 1.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Dim lstRow As String
        lstRow = Nothing
        ' lstRow holds the used row count as text. Later arithmetic such as lstRow - 1 depends on
        ' VB converting it to a number, e.g. "20" - 1 gives 19.
        lstRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim LastColumn As String
        LastColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
        ' Worked example: an address "$A$1:$K$20" splits at ":" into "$K$20", and Replace turns it
        ' into "K20" before REMOVEALPHA. The result is later used as a column name, as the last
        ' entry of Ary_Header.
        LastColumn = Split(LastColumn, ":", -1, CompareMethod.Text)(1)
        LastColumn = LastColumn.Replace("$", "")
        LastColumn = REMOVEALPHA(LastColumn)

        Dim c As String
        c = Nothing
        ' A single checked item has one "Grand Total" column. Several items have one "Total Sum of
        ' X" column each, and each is removed by its own search. Each delete shifts later columns
        ' left, so the column is looked up again on every pass rather than stored. With no
        ' "Grand Total" cell, Find returns Nothing and no column is deleted.
        If cb_TransposeColumn.CheckedItems.Count = 1 Then
            Dim GrandTotalCell As Excel.Range = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:= _
        XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
            If GrandTotalCell IsNot Nothing Then
                GrandTotalCell.Select()
                ' c keeps the deleted column's name after the loop. The single-item sparkline
                ' branch reuses it as the last source column: after Grand Total in K is deleted
                ' and a column is inserted at B, the data again ends at K.
                c = Globals.ThisAddIn.Application.Selection.Address()
                c = REMOVEALPHA(c)
                Globals.ThisAddIn.Application.Columns(c & ":" & c & "").Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
            End If
            Globals.ThisAddIn.Application.Range("A1").Select()
        Else
            ' No Nothing check here, so every checked item needs a matching "Total Sum of" header
            ' or the Select call throws. The workbook is saved after each deletion.
            For icount As Integer = 0 To cb_TransposeColumn.CheckedItems.Count - 1
                Dim HeaderString As String
                HeaderString = Nothing
                HeaderString = cb_TransposeColumn.CheckedItems(icount).ToString
                HeaderString = "Total Sum of " & HeaderString
                Globals.ThisAddIn.Application.Cells.Find(What:="" & HeaderString & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas,
                SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                c = Globals.ThisAddIn.Application.Selection.Address()
                c = REMOVEALPHA(c)
                Globals.ThisAddIn.Application.Columns(c & ":" & c & "").Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Globals.ThisAddIn.Application.Range("A1").Select()

            Next

        End If

        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Deleting columns does not change the row count, so lstRow still names the bottom used
        ' row, and that row is removed.
        Globals.ThisAddIn.Application.Rows(lstRow & ":" & lstRow & "").Select()
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Colour index 33 is also set on the chart copy and again at the end, so every tab this
        ' method creates gets the same colour.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Try
            ' Worked example: 11 used columns gives (11 - 1) / 2 = 5. Any error in these three
            ' steps is ignored.
            CalculatedCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            CalculatedCount = CalculatedCount - 1
            CalculatedCount = CalculatedCount / 2
        Catch ex As Exception

        End Try

        If rb_SparkLine.Checked = True Then

            If cb_TransposeColumn.CheckedItems.Count = 1 Then

                ' The new empty column B receives the sparklines, and the data shifts right to
                ' start at C.
                Globals.ThisAddIn.Application.Columns("B:B").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Columns("B:B").EntireColumn.AutoFit()
                Globals.ThisAddIn.Application.Selection.ColumnWidth = 13
                ' lstRow was counted before the bottom row was deleted at 85, so lstRow - 1 is the
                ' new last row. With lstRow "20", the target is B2:B19 below the header row.
                Globals.ThisAddIn.Application.Range("" & "B2:B" & (lstRow - 1) & "").Select()
                If rb_Lines.Checked = True Then
                    ' The source runs from C to the old Grand Total column c over the same rows as
                    ' the target, so each B cell charts its own row. Worked example: C2:K19 for
                    ' target B2:B19.
                    Globals.ThisAddIn.Application.Range("" & "$B$2:$B$" & (lstRow - 1) & "").SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:=("C2:" & c & "" & (lstRow - 1) & ""))
                ElseIf rb_Column.Checked = True Then
                    Globals.ThisAddIn.Application.Range("" & "$B$2:$B$" & (lstRow - 1) & "").SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:=("C2:" & c & "" & (lstRow - 1) & ""))
                ElseIf rb_winLoss.Checked = True Then
                    ' In the Excel interop, xlSparkColumnStacked100 is the win/loss sparkline
                    ' type.
                    Globals.ThisAddIn.Application.Range("" & "$B$2:$B$" & (lstRow - 1) & "").SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:=("C2:" & c & "" & (lstRow - 1) & ""))
                End If


                ' Item(1) is the group just added on the range selected at 106. Negative
                ' TintAndShade darkens the theme colour and positive lightens it, so series and
                ' markers are darker, and first and last points lighter, than high and low points.
                With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor
                    .ThemeColor = 5
                    .TintAndShade = -0.499984740745262
                End With
                With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color
                    .ThemeColor = 6
                    .TintAndShade = 0
                End With
                With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color
                    .ThemeColor = 5
                    .TintAndShade = -0.499984740745262
                End With
                With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color
                    .ThemeColor = 5
                    .TintAndShade = 0
                End With
                With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color
                    .ThemeColor = 5
                    .TintAndShade = 0
                End With
                With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color
                    .ThemeColor = 5
                    .TintAndShade = 0.399975585192419
                End With
                With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color
                    .ThemeColor = 5
                    .TintAndShade = 0.399975585192419
                End With

            Else
                Ary_Header.Clear()
                For i As Integer = 0 To cb_TransposeColumn.CheckedItems.Count - 1
                    Dim HeaderString As String
                    HeaderString = Nothing
                    HeaderString = cb_TransposeColumn.CheckedItems(i).ToString
                    ' The whole cell must match, so "Sum of X" finds the item's own header, not
                    ' "Sum of Net X" or "Total Sum of X". Every Find here needs a match, because
                    ' Find returns Nothing otherwise and the Select call then throws.
                    HeaderString = "Sum of " & HeaderString
                    Globals.ThisAddIn.Application.Cells.Find(What:="" & HeaderString & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas,
                    SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                    Dim Start As String
                    Start = Nothing
                    Start = Globals.ThisAddIn.Application.Selection.Address()
                    Start = REMOVEALPHA(Start)
                    ' Skipping the first item makes entry k the column where item k + 1 starts,
                    ' which bounds item k's source on the right.
                    If i <> 0 Then
                        Ary_Header.Add(Start)
                    End If
                Next

                Ary_TotColumns.Clear()
                Ary_Header.Add(LastColumn)

                ' These selections make B2 the active cell, so the first Find below searches
                ' onward from B2. Later passes search from A1 set at 185, and Find wraps around
                ' the sheet, so the After cell only decides which match is found first.
                Globals.ThisAddIn.Application.Range("B2").Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                For countS As Integer = 0 To cb_TransposeColumn.CheckedItems.Count - 1
                    Dim HeaderString As String
                    HeaderString = cb_TransposeColumn.CheckedItems(countS).ToString
                    HeaderString = "Sum of " & HeaderString
                    Globals.ThisAddIn.Application.Cells.Find(What:="" & HeaderString & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas,
                               SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim add As String
                    add = Nothing
                    add = Globals.ThisAddIn.Application.Selection.Address()
                    add = REMOVEALPHA(add)
                    ' Inserting at the header's column pushes the header and everything to its
                    ' right one column right. This leaves the empty column add directly left of
                    ' the header for the sparklines.
                    Globals.ThisAddIn.Application.Columns(add & ":" & add & "").Select()
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                    Globals.ThisAddIn.Application.Selection.ColumnWidth = 13
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' The search runs again because the insert moved the header.
                    ' TransposeFieldHead is the header's new column and the first column of the
                    ' sparkline source.
                    Globals.ThisAddIn.Application.Cells.Find(What:="" & HeaderString & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas,
                        SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                    Dim TransposeFieldHead As String
                    TransposeFieldHead = Nothing
                    TransposeFieldHead = Globals.ThisAddIn.Application.Selection.Address()
                    TransposeFieldHead = REMOVEALPHA(TransposeFieldHead)

                    Dim endPoint As String
                    endPoint = Nothing
                    endPoint = Ary_Header(countS)
                    ' Entry countS was captured before the countS earlier inserts, so it is moved
                    ' right by that many columns. The last entry already matches the final layout.
                    If countS < cb_TransposeColumn.CheckedItems.Count - 1 Then
                        ' Worked example with headers C, F, I: at countS 0 the insert at C moves
                        ' F's header to G, so F ends the first block. At countS 1 the insert at G
                        ' moves I's header to K, and Range("I1").Offset(0, 1) gives "$J$1", whose
                        ' second "$" part is "J".
                        endPoint = Split(Globals.ThisAddIn.Application.ActiveSheet.Range(endPoint & "1").Offset(0, countS).Address, "$", -1, CompareMethod.Text)(1)
                    End If
                    If rb_Lines.Checked = True Then
                        ' Rows 1 and 2 hold the two header rows in this layout, so sparklines run
                        ' from row 3 to lstRow - 1. Each one charts its own row from the item's
                        ' header column through endPoint.
                        Globals.ThisAddIn.Application.Range("" & "$" & add & "$3:$" & add & "$" & (lstRow - 1) & "").SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:=("" & TransposeFieldHead & "" & "3:" & endPoint & "" & (lstRow - 1) & ""))
                    ElseIf rb_Column.Checked = True Then
                        Globals.ThisAddIn.Application.Range("" & "$" & add & "$3:$" & add & "$" & (lstRow - 1) & "").SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:=("" & TransposeFieldHead & "" & "3:" & endPoint & "" & (lstRow - 1) & ""))
                    ElseIf rb_winLoss.Checked = True Then
                        Globals.ThisAddIn.Application.Range("" & "$" & add & "$3:$" & add & "$" & (lstRow - 1) & "").SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:=("" & TransposeFieldHead & "" & "3:" & endPoint & "" & (lstRow - 1) & ""))
                    End If

                    ' The label goes in row 2 of the new column, which becomes the header row once
                    ' row 1 is deleted at 216. Ary_TotColumns receives the same labels in
                    ' checked-item order.
                    Globals.ThisAddIn.Application.Range("" & add & "2").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_TransposeColumn.CheckedItems(countS).ToString & "_Sparklines"
                    Ary_TotColumns.Add(cb_TransposeColumn.CheckedItems(countS).ToString & "_Sparklines")
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Next
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)
                Globals.ThisAddIn.Application.Range("A1").Select()
            End If
            Globals.ThisAddIn.Application.Range("A1").Select()

        End If

        'Remove Cell Border
        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
        ' All eight border kinds, diagonals included, are cleared on every cell of the active
        ' result sheet.
        Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown).LineStyle = XlLineStyle.xlLineStyleNone
        Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlLineStyleNone
        Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical).LineStyle = XlLineStyle.xlLineStyleNone
        Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = XlLineStyle.xlLineStyleNone

        ' The result sheet is addressed by name, so this AutoFit and selection target it even
        ' though the active sheet is used elsewhere.
        Globals.ThisAddIn.Application.Worksheets(ResultShtName).Columns.AutoFit()
        Globals.ThisAddIn.Application.Worksheets(ResultShtName).Cells(1, 1).Select()

        'Add Chart
        If rb_Chart.Checked = True Then

            If TrendChartNewsheet = True Then
                Dim ResultShtName1 As String
                ResultShtName1 = ""
                ' Sheet.Copy with After places the copy right of the result sheet and activates
                ' it, so the naming and formatting below apply to the copy.
                Globals.ThisAddIn.Application.Sheets(ResultShtName).Copy(After:=Globals.ThisAddIn.Application.Sheets(ResultShtName))

                Try
                    ResultShtName1 = ResultShtName & "_Chart"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName1
                Catch ex As Exception
                    ' Unlike the result sheet's naming, the chart name adds the suffix with no
                    ' underscore, e.g. "PivotColumns_Chart37". The loop tests each candidate
                    ' before the name is assigned.
                    Dim chartSuffix As Integer = Now.Second
                    Do While SheetExists(ResultShtName & "_Chart" & chartSuffix)
                        chartSuffix += 1
                    Loop
                    ResultShtName1 = ResultShtName & "_Chart" & chartSuffix
                    Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName1
                End Try
                Globals.ThisAddIn.Application.Worksheets(ResultShtName1).Activate()
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' A1 on the copy receives the item selected in cb_BaseColumn. The header row from
                ' A1 to the last contiguous filled cell is then bolded, centred and given a fill
                ' colour.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_BaseColumn.SelectedItem
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                With Globals.ThisAddIn.Application.Selection.Font
                    .Bold = True
                End With
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Excel.Constants.xlCenter
                    .VerticalAlignment = Excel.Constants.xlBottom
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Excel.Constants.xlContext
                    .MergeCells = False
                End With

                With Globals.ThisAddIn.Application.Selection.Interior
                    .Pattern = Excel.Constants.xlBoth
                    .PatternColorIndex = Excel.Constants.xlAutomatic
                    .Color = 65535
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            End If

            Dim SeriesAdd As String
            SeriesAdd = Nothing
            ' The chart source is the active sheet's whole used range: the copy when
            ' TrendChartNewsheet is True, otherwise the result sheet.
            SeriesAdd = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
            Globals.ThisAddIn.Application.ActiveSheet.Range(SeriesAdd).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
            Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlLine
            Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(SeriesAdd))
            Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(Layout:=1)

            If TrendChartPositionBelow = False Then

                Dim ColumnCount As Integer
                ColumnCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                Dim fstColumn As String = ""
                Dim lstcolumn As String = ""
                fstColumn = Split(Globals.ThisAddIn.Application.Worksheets(ResultShtName).Cells(1, ColumnCount + 1).Address, "$", -1, CompareMethod.Text)(1)
                lstcolumn = Split(Globals.ThisAddIn.Application.Worksheets(ResultShtName).Cells(1, ColumnCount + 7).Address, "$", -1, CompareMethod.Text)(1)

                Dim ChartRange As Range = Globals.ThisAddIn.Application.ActiveSheet.Range("" & fstColumn & "1:" & lstcolumn & "13")
                ' ChartObjects(1) is the first chart on the sheet. It is the chart just added only
                ' while the sheet held no chart before.
                Dim myChart1 As ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)

                With myChart1
                    .Top = ChartRange(1).Top
                    .Left = ChartRange(1).Left
                    .Width = ChartRange.Width
                    .Height = ChartRange.Height
                End With
            ElseIf TrendChartPositionBelow = True Then

                Dim usedRowCount As Integer
                usedRowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                ' Worked example: 19 used rows gives A21:G34, leaving one blank row between the
                ' data and a chart 14 rows tall and seven columns wide.
                Dim Chartcell As Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & (usedRowCount + 2) & ":G" & (usedRowCount + 15) & "")
                Dim mychart As ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)

                With mychart
                    .Top = Chartcell(1).Top
                    .Left = Chartcell(1).Left
                    .Width = Chartcell.Width
                    .Height = Chartcell.Height
                End With
            End If


        End If
        ' The active sheet here is the chart copy when one was made, otherwise the result sheet.
        ' The tab colour and AutoFit below apply to that sheet.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        ' With sparklines, column B holds the (first item's) sparklines, whose cells contain no
        ' text, so the AutoFit above would narrow it. The width is therefore set again. With a
        ' chart, B holds data and keeps its AutoFit width.
        If rb_SparkLine.Checked = True Then
            Globals.ThisAddIn.Application.Columns("B:B").ColumnWidth = 13
        End If

        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub

End Class
