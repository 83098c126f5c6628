' Builds a trend sheet for the percentile-analysis form from the worksheet that is active when the
' method runs. The source rows are sorted by the chosen grouping, primary and comparison columns.
' Each run of consecutive rows that share the same key values becomes one row on a new sheet, with
' that run's comparison values laid out across the row. The result is then shown as sparklines or
' as a line chart, depending on the form's radio buttons. Option Compare Text makes the header and
' "Count" comparisons below case-insensitive.
Option Compare Text

Partial Class Frm_PercAnalysis
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reads its choices from the form's combo boxes and radio buttons and from the members
    ''' gReGroupBy, TrendLineStatus, TrendChartNewsheet and TrendChartPositionBelow. On the normal
    ''' path it finishes by calling EndPrb and closing the form. Any exception escaping the body is
    ''' caught by the outer handler, which restores the Excel settings and closes the form without
    ''' rethrowing.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' Screen updating and alerts stay off until one of the exit paths restores them: the
            ' normal end, the "No Records available" return, or the outer Catch.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The source sheet's name is captured before Worksheets.Add, because adding a sheet
            ' makes the new sheet active.
            Dim MySheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim Rcntr, i As Integer
            Dim LSheet As String
            Dim MColAd, TMColAd As String
            Dim Sortkey, SortOnValues, Order, Header As Integer
            Dim CountCol, CurCntr, CompareMonth As Integer
            Dim MyAddress As String
            Dim Currentmonth, CTMP As String
            ' The used-range row and column counts serve as the last row and last column of the
            ' data, so the data is assumed to start at A1 with headers in row 1.
            Rcntr = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            CountCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Sortkey = 0
            CurCntr = 0
            SortOnValues = 0
            CompareMonth = 0
            ' The new output sheet is inserted right after the source sheet and becomes the active
            ' sheet.
            Globals.ThisAddIn.Application.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveSheet)
            Dim TrendLineSheetName As String = ""
            ' The base name passed to ListOfSheetNames is either a fixed percentile name or one
            ' derived from the source sheet's name.
            If TrendLineStatus = True Then
                TrendLineSheetName = ListOfSheetNames("TrendLines_Percentile")
            Else
                TrendLineSheetName = ListOfSheetNames("TrendLines_" & MySheet)
            End If
            ' A failed rename is ignored, so the sheet may keep Excel's default name; LSheet is
            ' read back afterwards so later code uses whichever name actually applies.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = TrendLineSheetName
            Catch ex As Exception

            End Try
            LSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            MColAd = ""
            TMColAd = ""
            MyAddress = ""
            Currentmonth = ""
            ' Scans the header row for the three selected fields. If a header appears twice, the
            ' last matching column wins. A field with no matching header leaves its index at 0 and
            ' its letter empty.
            For i = 1 To CountCol
                If Cbo_AnalysisFld.SelectedItem = Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(1, i).Value Then
                    CurCntr = i
                    ' A cell address such as "$C$1" splits on "$" into "", "C" and "1", so element
                    ' 1 is the bare column letter "C".
                    MColAd = Split(Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(1, i).Address, "$")(1)
                End If

                If cboAnalysisField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(1, i).Value Then
                    CompareMonth = i
                    TMColAd = Split(Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(1, i).Address, "$")(1)
                End If

                If gReGroupBy <> "" Then
                    ' The grouping name may be wrapped in brackets, so "[Region]" is compared as
                    ' "Region".
                    If gReGroupBy.Replace("[", "").Replace("]", "") = Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(1, i).Value Then
                        Sortkey = i
                        MyAddress = Split(Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(1, i).Address, "$")(1)
                    End If
                End If
            Next
            Globals.ThisAddIn.Application.Worksheets(MySheet).Activate()
            Dim RCurrent As Microsoft.Office.Interop.Excel.Range
            ' The used range is captured while the source sheet is active; its address becomes the
            ' sort range further down.
            RCurrent = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Try
                ' The comparison column is copied and pasted onto itself as values, which turns
                ' any formulas into fixed numbers before the sort and the later copies. If no
                ' header matched, TMColAd is empty, the range call throws, and the step is
                ' skipped.
                Globals.ThisAddIn.Application.Worksheets(MySheet).Columns(TMColAd & ":" & TMColAd).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(MySheet).Columns(TMColAd & ":" & TMColAd).select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception

            End Try
            ' The "$" signs are stripped from the address, so "$A$1:$F$20" becomes "A1:F20".
            Dim currentmtext As String = RCurrent.Address.ToString
            currentmtext = currentmtext.Replace("$", "")
            Try
                ' The sort keys are added in priority order: the grouping column first if one is
                ' set, then the primary analysis column, then the comparison column if either of
                ' its direction buttons is checked. If neither primary direction button is
                ' checked, no sort is applied.
                If rb_PriAscending.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MySheet).Sort.SortFields.Clear()
                    If gReGroupBy <> "" Then
                        Globals.ThisAddIn.Application.Worksheets(MySheet).Columns(MyAddress & ":" & MyAddress).Select()
                        ' The grouping key takes the primary direction and covers rows 2 to Rcntr,
                        ' so the header row is left out of the key.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MySheet).Sort.SortFields.Add(Globals.ThisAddIn.Application.Worksheets(MySheet).Range(MyAddress & "2:" & MyAddress & Rcntr), Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    Else
                        Globals.ThisAddIn.Application.Worksheets(MySheet).Columns(MColAd & ":" & MColAd).Select()
                    End If
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MySheet).Sort.SortFields.Add(Globals.ThisAddIn.Application.Worksheets(MySheet).Range(MColAd & "2:" & MColAd & Rcntr), Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)

                    ' The comparison column has its own direction, independent of the primary
                    ' direction.
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MySheet).Sort.SortFields.Add(Globals.ThisAddIn.Application.Worksheets(MySheet).Range(TMColAd & "2:" & TMColAd & Rcntr), Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MySheet).Sort.SortFields.Add(Globals.ThisAddIn.Application.Worksheets(MySheet).Range(TMColAd & "2:" & TMColAd & Rcntr), Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(MySheet).Sort
                        ' The sort range is resolved against the active sheet, which is still the
                        ' source sheet at this point. With Header set to xlYes, row 1 stays in
                        ' place.
                        .SetRange(Globals.ThisAddIn.Application.Range(currentmtext))
                        .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Microsoft.Office.Interop.Excel.Constants.xlBoth
                        .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    ' Mirrors the ascending branch, with both the grouping key and the primary key
                    ' descending.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MySheet).Sort.SortFields.Clear()
                    If gReGroupBy <> "" Then
                        Globals.ThisAddIn.Application.Worksheets(MySheet).Columns(MyAddress & ":" & MyAddress).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MySheet).Sort.SortFields.Add(Globals.ThisAddIn.Application.Worksheets(MySheet).Range(MyAddress & "2:" & MyAddress & Rcntr), Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    Else
                        Globals.ThisAddIn.Application.Worksheets(MySheet).Columns(MColAd & ":" & MColAd).Select()
                    End If
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MySheet).Sort.SortFields.Add(Globals.ThisAddIn.Application.Worksheets(MySheet).Range(MColAd & "2:" & MColAd & Rcntr), Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)

                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MySheet).Sort.SortFields.Add(Globals.ThisAddIn.Application.Worksheets(MySheet).Range(TMColAd & "2:" & TMColAd & Rcntr), Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(MySheet).Sort.SortFields.Add(Globals.ThisAddIn.Application.Worksheets(MySheet).Range(TMColAd & "2:" & TMColAd & Rcntr), Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(MySheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(currentmtext))
                        .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Microsoft.Office.Interop.Excel.Constants.xlBoth
                        .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(1, 1).Select()
            Catch ex As Exception
                ' A sort failure is reported in a message box and then rethrown, so the outer
                ' Catch runs and EndPrb is called a second time.
                EndPrb()
                MsgBox(ex.Message)
                Throw
            End Try
            ' LastCboArr collects the row numbers of the current run of equal keys. CList is the
            ' next output row, and CurbarCbo holds the primary value in grouped mode.
            Dim LastCbo As String = ""
            Dim LastCboArr As New List(Of Integer)
            Dim CList As Integer = 0
            Dim CurbarCbo As String = ""
            ' A run ends when the next row's key differs. For example, with no grouping in chart
            ' mode, source rows 2 to 4 keyed "X" with values 10, 20 and 30, followed by row 5
            ' keyed "Y" with value 5, give output row 1 = "X", 10, 20, 30 and output row 2 = "Y",
            ' 5. The row after Rcntr is normally blank, which closes the last run unless its key
            ' is blank too.
            For JJ = 2 To Rcntr
                If gReGroupBy <> "" Then
                    LastCbo = Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(JJ, Sortkey).Value
                    CurbarCbo = Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(JJ, CurCntr).Value
                    ' In grouped mode a row continues the run only when both the group value and
                    ' the primary value match the next row.
                    If LastCbo = Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(JJ + 1, Sortkey).Value Then
                        If CurbarCbo = Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(JJ + 1, CurCntr).Value Then
                            LastCboArr.Add(JJ)
                        Else
                            If CurbarCbo <> Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(JJ + 1, CurCntr).Value Then
                                LastCboArr.Add(JJ)
                                ' Only the run's first and last row numbers matter, because the
                                ' rows are contiguous after the sort. The comparison-column cells
                                ' between them are copied.
                                Globals.ThisAddIn.Application.Worksheets(MySheet).Range(Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(LastCboArr(0), CompareMonth), Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(LastCboArr(LastCboArr.Count - 1), CompareMonth)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(LSheet).Activate()
                                CList = CList + 1
                                ' In grouped mode, column A holds the group value and column B the
                                ' primary value. The values start at D for sparklines, leaving C
                                ' free for the sparkline, or at C for charts.
                                Globals.ThisAddIn.Application.Worksheets(LSheet).Cells(CList, 1).Value = LastCbo
                                Globals.ThisAddIn.Application.Worksheets(LSheet).Cells(CList, 2).Value = CurbarCbo
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(LSheet).Range("D" & CList).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(LSheet).Range("C" & CList).Select()
                                End If
                                ' Transpose turns the vertical run into a horizontal row, which is
                                ' the layout the sparklines and the chart expect.
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Operation:=Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                ' The run list is cleared and the source sheet reactivated, so the
                                ' next iteration starts a new run and reads cells from the right
                                ' sheet.
                                LastCboArr.Clear()
                                Globals.ThisAddIn.Application.Worksheets(MySheet).Activate()
                            End If
                        End If
                    Else
                        ' A change in the group value closes the run even when the primary value
                        ' is unchanged.
                        If LastCbo <> Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(JJ + 1, Sortkey).Value Then
                            LastCboArr.Add(JJ)
                            Globals.ThisAddIn.Application.Worksheets(MySheet).Range(Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(LastCboArr(0), CompareMonth), Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(LastCboArr(LastCboArr.Count - 1), CompareMonth)).Copy()
                            Globals.ThisAddIn.Application.Worksheets(LSheet).Activate()
                            CList = CList + 1
                            Globals.ThisAddIn.Application.Worksheets(LSheet).Cells(CList, 1).Value = LastCbo
                            Globals.ThisAddIn.Application.Worksheets(LSheet).Cells(CList, 2).Value = CurbarCbo
                            If rb_SparkLine.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(LSheet).Range("D" & CList).Select()
                            ElseIf rb_Chart.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(LSheet).Range("C" & CList).Select()
                            End If
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Operation:=Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            LastCboArr.Clear()
                            Globals.ThisAddIn.Application.Worksheets(MySheet).Activate()
                        End If
                    End If
                Else
                    ' Without grouping, only the primary column defines runs.
                    LastCbo = Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(JJ, CurCntr).Value
                    If LastCbo = Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(JJ + 1, CurCntr).Value Then
                        LastCboArr.Add(JJ)
                    Else
                        If LastCbo <> Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(JJ + 1, CurCntr).Value Then
                            LastCboArr.Add(JJ)
                            Globals.ThisAddIn.Application.Worksheets(MySheet).Range(Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(LastCboArr(0), CompareMonth), Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(LastCboArr(LastCboArr.Count - 1), CompareMonth)).Copy()
                            Globals.ThisAddIn.Application.Worksheets(LSheet).Activate()
                            CList = CList + 1
                            ' Without grouping, column A holds the primary value. The values start
                            ' at C for sparklines, leaving B free for the sparkline, or at B for
                            ' charts.
                            Globals.ThisAddIn.Application.Worksheets(LSheet).Cells(CList, 1).Value = LastCbo
                            If rb_SparkLine.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(LSheet).Range("C" & CList).Select()
                            ElseIf rb_Chart.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(LSheet).Range("B" & CList).Select()
                            End If
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Operation:=Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            LastCboArr.Clear()
                            Globals.ThisAddIn.Application.Worksheets(MySheet).Activate()
                        End If
                    End If
                End If
            Next
            Globals.ThisAddIn.Application.Worksheets(LSheet).Activate()
            Try
                ' A sheet with no non-empty cells and no shapes gets a placeholder message
                ' instead. This path returns before EndPrb and Me.Close further down.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(LSheet).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            Dim LastColumns As Integer
            Dim LastRows As Integer
            Dim LastColumnwithAddress As String
            If rb_SparkLine.Checked = True Then
                ' Despite its name, LastColumns holds the output row count here, because each
                ' output row gets one sparkline.
                LastColumns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                LastColumnwithAddress = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    ' The used-range address such as "$A$1:$F$12" is reduced to its bottom-right
                    ' cell "F12". A single-cell used range has no ":", so this throws and the
                    ' sparklines are skipped.
                    LastColumnwithAddress = Split(LastColumnwithAddress, ":")(1)
                    LastColumnwithAddress = LastColumnwithAddress.Replace("$", "")
                    If gReGroupBy <> "" Then
                        ' The sparkline cells in column C are selected last, so the formatting
                        ' below applies to the group created on that selection. Each sparkline
                        ' reads its own row of the D-to-last-column block.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" & LastColumnwithAddress).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & LastColumns).Select()
                        If rb_Lines.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & LastColumns).SparklineGroups.Add(Type:=Microsoft.Office.Interop.Excel.XlSparkType.xlSparkLine, SourceData:="D1:" & LastColumnwithAddress)
                        ElseIf rb_Column.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & LastColumns).SparklineGroups.Add(Type:=Microsoft.Office.Interop.Excel.XlSparkType.xlSparkColumn, SourceData:="D1:" & LastColumnwithAddress)
                        ElseIf rb_winLoss.Checked = True Then
                            ' The win/loss option maps to the stacked-100 sparkline type.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & LastColumns).SparklineGroups.Add(Type:=Microsoft.Office.Interop.Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="D1:" & LastColumnwithAddress)
                        End If
                    Else
                        ' Without grouping, the layout moves one column left: the sparklines go in
                        ' column B and the data starts at C.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & LastColumnwithAddress).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & LastColumns).Select()
                        If rb_Lines.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & LastColumns).SparklineGroups.Add(Type:=Microsoft.Office.Interop.Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & LastColumnwithAddress)
                        ElseIf rb_Column.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & LastColumns).SparklineGroups.Add(Type:=Microsoft.Office.Interop.Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & LastColumnwithAddress)
                        ElseIf rb_winLoss.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & LastColumns).SparklineGroups.Add(Type:=Microsoft.Office.Interop.Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & LastColumnwithAddress)
                        End If
                    End If
                    ' Formats the first sparkline group on the current selection, which is the
                    ' target column range selected just above.
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorAccent1
                    ' TintAndShade runs from -1 to 1: negative values darken the theme colour and
                    ' positive values lighten it.
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorAccent2
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorAccent1
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.TintAndShade = -0.499984740745262
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorAccent1
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorAccent1
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorAccent1
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.TintAndShade = 0.399975585192419
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorAccent1
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.TintAndShade = 0.399975585192419
                Catch ex As Exception

                End Try
            End If

            ' xlPasteAll carried the source cells' formatting into the output, so every border on
            ' the sheet is removed before the columns are auto-fitted.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Worksheets(LSheet).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(LSheet).Cells(1, 1).Select()

            If rb_Chart.Checked = True Then
                ' With this option, the chart goes on a copy of the output sheet. The copy becomes
                ' the active sheet, so the chart steps below work on it.
                If TrendChartNewsheet = True Then
                    Dim ChartNewsheetName As String = ""
                    Globals.ThisAddIn.Application.Sheets(LSheet).Copy(After:=Globals.ThisAddIn.Application.Sheets(LSheet))
                    Try
                        ' If the name is taken or too long, the fallback appends the current
                        ' second and cuts the base so the total stays within 31 characters. For
                        ' example, a 28-character base with suffix "_Chart42" (8 characters) keeps
                        ' 23 characters of the base.
                        ChartNewsheetName = LSheet & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ChartNewsheetName
                    Catch ex As Exception
                        Dim strChartSuffix As String = "_Chart" & Now.Second.ToString
                        ChartNewsheetName = Strings.Left(LSheet, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ChartNewsheetName
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(ChartNewsheetName).Activate()
                End If
                Dim RCurrent2 As String
                ' The chart is built from the whole used range of the active sheet as a line chart
                ' with layout 1.
                RCurrent2 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address.ToString()
                Globals.ThisAddIn.Application.ActiveSheet.Range(RCurrent2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Microsoft.Office.Interop.Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(RCurrent2))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)

                ' Places the chart in a block 7 columns wide and 13 rows tall, starting just right
                ' of the data. For example, with data in A:E the block is F1:L13.
                If TrendChartPositionBelow = False Then
                    LastColumns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim CRange1 As String = ""
                    Dim CRange2 As String = ""
                    ' The source sheet's cells are used only to turn a column number into its
                    ' letter.
                    CRange1 = Split(Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(1, LastColumns + 1).Address, "$")(1)
                    CRange2 = Split(Globals.ThisAddIn.Application.Worksheets(MySheet).Cells(1, LastColumns + 7).Address, "$")(1)
                    Dim RCurrent1 As Microsoft.Office.Interop.Excel.Range
                    RCurrent1 = Globals.ThisAddIn.Application.ActiveSheet.Range(CRange1 & "1:" & CRange2 & "13")
                    ' ChartObjects(1) is the chart just added, because the output sheet and its
                    ' copy hold no chart before this point.
                    With Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                        .Top = RCurrent1(1).Top
                        .Left = RCurrent1(1).Left
                        .Width = RCurrent1.Width
                        .Height = RCurrent1.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    LastRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim RCurrent1 As Microsoft.Office.Interop.Excel.Range
                    ' Places the chart below the data, leaving one blank row. For example, with 10
                    ' used rows the chart covers A12:G25.
                    RCurrent1 = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & LastRows + 2 & ":G" & LastRows + 15)
                    With Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                        .Top = RCurrent1(1).Top
                        .Left = RCurrent1(1).Left
                        .Width = RCurrent1.Width
                        .Height = RCurrent1.Height
                    End With
                End If

            End If
            Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim valueload2 As String
                ' Applies the Comma number style to columns B to G of the active sheet. Columns
                ' whose row-1 value is "Count" are skipped, and any error is ignored.
                For CurVal = 2 To 7
                    valueload2 = Nothing
                    valueload2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CurVal).Value
                    If valueload2 = "Count" Then Continue For
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(CurVal).Select()
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Next

            Catch ex As Exception

            End Try
            ' Normal completion restores the Excel settings that were turned off at the start and
            ' closes the form.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Me.Close()
        Catch ex As Exception
            ' Any exception from the body, including the rethrown sort error, ends here. The
            ' settings are restored, the form is closed, and the exception is not passed on.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try
    End Sub
End Class
