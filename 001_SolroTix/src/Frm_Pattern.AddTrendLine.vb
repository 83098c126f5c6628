' Builds a trend-line sheet in Excel from the active worksheet. Rows are sorted on a chosen
' grouping column, and each run of equal grouping values becomes one row holding the key plus the
' values of a second chosen column laid out across. The result is shown as sparklines or as a line
' chart. AddTrendLine takes its choices from the form's list, combo box and radio buttons and from
' GlobalVariable1 flags, and drives Excel through copy, paste and the current selection, so which
' sheet is active at each step matters. Screen updating and alerts are turned off for the run and
' turned back on at each of its three exits. Under Option Compare Text, every string equality test
' below, including header matching and grouping, ignores case.
Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class Frm_Pattern
    Inherits System.Windows.Forms.Form

    Protected Sub AddTrendLine()
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The source sheet's name and size are read before Worksheets.Add, because Add makes
            ' the new sheet the active one. The later "Worksheets(oSheetName)" calls reach back to
            ' the source through this name.
            Dim oSheetName As String = CStr(Globals.ThisAddIn.Application.ActiveSheet.Name)
            Dim lastRowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim lastColumnCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim Iter As Integer = 0
            Dim iFldIter As Integer = 0
            ' Inserts the result sheet right after the source sheet and activates it, so the
            ' rename below applies to it.
            Globals.ThisAddIn.Application.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveSheet)
            Dim TLSheetName As String = ""
            ' The key passed to ListOfSheetNames is "TrendLines_" plus GFName when TrendLineStatus
            ' is set, or plus the source sheet name otherwise.
            If GlobalVariable1.TrendLineStatus Then
                TLSheetName = GlobalVariable1.ListOfSheetNames("TrendLines_" & GlobalVariable1.GFName)
            Else
                TLSheetName = GlobalVariable1.ListOfSheetNames("TrendLines_" & oSheetName)
            End If
            ' If the rename fails, the error is swallowed and the sheet keeps Excel's default
            ' name. The next line reads back whichever name the sheet actually has.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = TLSheetName
            Catch ex As Exception
            End Try

            Dim TLSheet As String = CStr(Globals.ThisAddIn.Application.ActiveSheet.Name)
            Dim oAnlyFld As String = ""
            Dim oFieldName As String = ""
            Dim AnalyFld As String = Nothing
            ' Scans the header row of the source sheet. The list box item, with its square
            ' brackets stripped, sets iFldIter and oAnlyFld, the grouping column. The combo box
            ' item sets Iter and oFieldName, the value column. A header such as "$C$1" splits on
            ' "$" into "", "C", "1", so index 1 gives the column letter. If a header is not found,
            ' its index stays 0 and its letter stays empty.
            For kk As Integer = 1 To lastColumnCount
                AnalyFld = Lst_AnalysisFld.SelectedItem.ToString
                Dim sFld As String = AnalyFld.Replace("[", "").Replace("]", "")
                If sFld = Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(1, kk).Value Then
                    iFldIter = kk
                    oAnlyFld = Split(Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(1, kk).Address, "$")(1)
                End If
                If cboAnalysisField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(1, kk).Value Then
                    Iter = kk
                    oFieldName = Split(Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(1, kk).Address, "$")(1)
                End If
            Next kk
            ' The source sheet is reactivated because UsedRange below and the unqualified
            ' Application.Range in SetRange both refer to the active sheet.
            Globals.ThisAddIn.Application.Worksheets(oSheetName).Activate()
            Dim orng As Excel.Range
            orng = CType(Globals.ThisAddIn.Application.ActiveSheet.UsedRange, Excel.Range)
            ' Copies the value column and pastes it back as values, so formulas become fixed
            ' numbers before the sort moves rows. If oFieldName is empty, the column reference
            ' fails and the error is swallowed.
            Try
                Globals.ThisAddIn.Application.Worksheets(oSheetName).Columns(oFieldName & ":" & oFieldName).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(oSheetName).Columns(oFieldName & ":" & oFieldName).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception
            End Try
            ' Strips the "$" signs, turning an address such as "$A$1:$F$20" into "A1:F20" for
            ' SetRange.
            Dim oRange As String = orng.Address.ToString
            oRange = oRange.Replace("$", "")
            Try
                ' Sorts the whole used range on the grouping column from row 2 to lastRowCount,
                ' with row 1 kept as the header. The two branches differ only in sort order. If
                ' neither option is checked, nothing is sorted and only equal values that already
                ' sit next to each other are grouped. A failure here, for example from an empty
                ' oAnlyFld, is rethrown to the outer handler.
                If rb_PriAscending.Checked = True Then
                    Globals.ThisAddIn.Application.Worksheets(oSheetName).Columns(oAnlyFld & ":" & oAnlyFld).Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(oSheetName).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(oSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(oSheetName).Range(oAnlyFld & "2:" & oAnlyFld & lastRowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    With Globals.ThisAddIn.Application.Worksheets(oSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(oRange))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    Globals.ThisAddIn.Application.Worksheets(oSheetName).Columns(oAnlyFld & ":" & oAnlyFld).Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(oSheetName).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(oSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(oSheetName).Range(oAnlyFld & "2:" & oAnlyFld & lastRowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    With Globals.ThisAddIn.Application.Worksheets(oSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(oRange))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(1, 1).Select()
            Catch ex As Exception
                Throw
            End Try
            Dim owftLine As String = ""
            Dim oPrevRowVal As New List(Of Integer)
            Dim seq As Integer = 0
            ' Groups rows by comparing each grouping value with the one below it. Row indexes
            ' build up in oPrevRowVal until the next value differs, and then the group is flushed.
            ' Example with rows 2 to 4 holding A, A, B and lastRowCount 4: at i=2, row 2 is added;
            ' at i=3, rows 2 to 3 are flushed as seq 1; at i=4, row 4 is compared with the blank
            ' row 5 and flushed as seq 2.
            For i As Integer = 2 To lastRowCount
                owftLine = Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(i, iFldIter).Value
                If owftLine = Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(i + 1, iFldIter).Value Then
                    oPrevRowVal.Add(i)
                Else
                    If owftLine <> Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(i + 1, iFldIter).Value Then
                        oPrevRowVal.Add(i)
                        ' Copies the value column (Iter) from the group's first row to its last.
                        Globals.ThisAddIn.Application.Worksheets(oSheetName).Range(Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(oPrevRowVal(0), Iter), Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(oPrevRowVal(oPrevRowVal.Count - 1), Iter)).Copy()
                        Globals.ThisAddIn.Application.Worksheets(TLSheet).Activate()
                        seq = seq + 1
                        ' Each group takes one result row, numbered by seq: the key goes in column
                        ' A.
                        Globals.ThisAddIn.Application.Worksheets(TLSheet).Cells(seq, 1).Value = owftLine
                        ' Sparklines need column B free for the sparkline cells, so the values
                        ' start at C. For a chart, the values start right next to the key in
                        ' column B.
                        If rb_SparkLine.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(TLSheet).Range("C" & seq).Select()
                        ElseIf rb_Chart.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(TLSheet).Range("B" & seq).Select()
                        End If
                        ' Transpose turns the vertical run of values into a row. CutCopyMode is
                        ' then cleared, and the source sheet is reactivated before the next copy.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        oPrevRowVal.Clear()
                        Globals.ThisAddIn.Application.Worksheets(oSheetName).Activate()
                    End If
                End If
            Next i
            Globals.ThisAddIn.Application.Worksheets(TLSheet).Activate()
            Try
                ' When the result sheet has no content and no shapes, a message is written and the
                ' routine returns. This path skips EndPrb and Me.Close, so the form stays open.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(TLSheet).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Return
                End If
            Catch ex As Exception
            End Try
            ' Sparkline mode puts one sparkline per result row in column B, fed by that row's
            ' values from column C onward.
            If rb_SparkLine.Checked = True Then
                Dim oRowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim oRngAddr As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    ' The used range's end cell gives the data extent. For example, "$A$1:$F$3"
                    ' splits on ":" to "$F$3", which becomes "F3", so the source data is "C1:F3"
                    ' and the sparklines go in B1:B3.
                    oRngAddr = Split(oRngAddr, ":")(1)
                    oRngAddr = oRngAddr.Replace("$", "")
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & oRngAddr).Select()
                    ' Column B is left selected so that Selection.SparklineGroups.Item(1) below
                    ' refers to the group just added there. Any failure in the creation or
                    ' colouring is swallowed.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & oRowCount).Select()
                    If rb_Lines.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & oRowCount).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & oRngAddr)
                    ElseIf rb_Column.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & oRowCount).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & oRngAddr)
                    ElseIf rb_winLoss.Checked = True Then
                        ' The win/loss option maps to xlSparkColumnStacked100.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & oRowCount).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & oRngAddr)
                    End If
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
            ' Removes every border on the whole active result sheet, then autofits its columns.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            With Globals.ThisAddIn.Application.Selection
                .Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone
                .Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone
                .Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone
                .Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone
                .Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
                .Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
                .Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.Constants.xlNone
                .Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.Constants.xlNone
            End With
            Globals.ThisAddIn.Application.Worksheets(TLSheet).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(TLSheet).Cells(1, 1).Select()
            If rb_Chart.Checked = True Then
                Dim oTLRange As String = Nothing
                If GlobalVariable1.TrendChartNewsheet = True Then
                    Dim oChartName As String = ""
                    ' With TrendChartNewsheet set, the chart goes on a copy of the result sheet
                    ' placed just after it. The copy becomes the active sheet, so the rename and
                    ' chart below apply to it.
                    Globals.ThisAddIn.Application.Sheets(TLSheet).Copy(After:=Globals.ThisAddIn.Application.Sheets(TLSheet))
                    Try
                        oChartName = TLSheet & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = oChartName
                    Catch ex As Exception
                        ' Runs when the plain name is taken or rejected, and appends the current
                        ' second (0 to 59), e.g. "_Chart37", TLSheet's name shortened to fit Excel's
                        ' 31 characters. If that name also fails, the outer catch ends the routine.
                        Dim suffix As String = "_Chart" & Now.Second
                        oChartName = TLSheet.Substring(0, Math.Min(TLSheet.Length, 31 - suffix.Length)) & suffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = oChartName
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(oChartName).Activate()
                End If

                ' The chart's source is the whole used range of the active sheet: the key column
                ' plus every transposed value row.
                oTLRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(oTLRange).Select()

                ' Adds a line chart with layout 1. ChartObjects(1), the sheet's first chart
                ' object, is then taken to be this new chart when it is sized.
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(oTLRange))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                ' Places the chart to the right of the data. It spans from the first empty column
                ' to six columns past it, over rows 1 to 13. With 5 used columns, that is F1:L13.
                ' The column letters are read from source-sheet cell addresses, which are the same
                ' on every sheet.
                If GlobalVariable1.TrendChartPositionBelow = False Then
                    Dim oColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim FirstCol, SecCol As String
                    Dim ChartRange As Excel.Range
                    Dim CObject As Excel.ChartObject
                    FirstCol = ""
                    SecCol = ""
                    FirstCol = Split(Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(1, oColCount + 1).Address, "$")(1)
                    SecCol = Split(Globals.ThisAddIn.Application.Worksheets(oSheetName).Cells(1, oColCount + 7).Address, "$")(1)
                    ChartRange = CType(Globals.ThisAddIn.Application.ActiveSheet.Range(FirstCol & "1:" & SecCol & "13"), Excel.Range)
                    CObject = CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)
                    With CObject
                        .Top = ChartRange(1).Top
                        .Left = ChartRange(1).Left
                        .Width = ChartRange.Width
                        .Height = ChartRange.Height
                    End With
                ElseIf GlobalVariable1.TrendChartPositionBelow = True Then
                    ' Places the chart below the data, leaving one blank row. With 3 used rows, it
                    ' spans A5:G18.
                    Dim ochartTop As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                    Dim ChartRange As Excel.Range
                    Dim CObject As Excel.ChartObject
                    ChartRange = CType(Globals.ThisAddIn.Application.ActiveSheet.Range("A" & ochartTop + 2 & ":" & "G" & ochartTop + 15), Excel.Range)
                    CObject = CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)
                    With CObject
                        .Top = ChartRange(1).Top
                        .Left = ChartRange(1).Left
                        .Width = ChartRange.Width
                        .Height = ChartRange.Height
                    End With
                End If

            End If
            ' Columns B to G of the active sheet get the "Comma" style. A column is skipped when
            ' its row-1 cell reads "Count", in any letter case. Columns past G are left unstyled,
            ' and any error here is swallowed.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                For i As Integer = 2 To 7
                    Dim sData As String = Nothing
                    sData = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                    If sData = "Count" Then
                        Continue For
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Next i
            Catch ex As Exception
            End Try
            ' Normal exit: EndPrb is called, screen updating and alerts are restored, and the form
            ' closes.
            Call GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            ' Any error not handled locally lands here. EndPrb is called, the Excel settings are
            ' restored, the error text is shown, and the form closes.
            Call GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show("Unable to add trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try
    End Sub
End Class
