' Builds a trend-line sheet from the active worksheet. It adds a sheet after the source and finds
' the key, value and optional group columns by matching the form's selections against header row
' 1. It sorts the source so rows with equal keys sit together. It then walks the rows and, at each
' key change, pastes the run of values transposed as one output row. The output then gets
' sparklines or a line chart, with borders cleared, autofit and Comma style. Option Compare Text
' makes every string = and <> here case-insensitive, so header matches, group breaks and the
' "Count" check ignore case.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cbo_AnalysisFld picks the key column and cboAnalysisField picks the value column whose
    ''' numbers are pasted. The radio buttons choose the sort order, sparkline or chart output, and
    ''' the sparkline type. Every exit path shown calls GlobalVariable1.EndPrb, restores
    ''' ScreenUpdating and DisplayAlerts, and closes the form. Failures that reach the outer Catch
    ''' end silently with no message.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try

            ' Both settings stay off through the many Select, Activate, Copy and rename steps so
            ' the screen does not redraw and Excel prompts stay hidden. They are switched back on
            ' at each exit.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' The source name is read before Worksheets.Add, which makes the new sheet active.
            ' lRows and lCols are UsedRange counts that later serve as the last row and column
            ' numbers, so the data is expected to start at A1.
            Dim sSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim lRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim lCols As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' These three hold column numbers for the key, value and group columns. Zero means no
            ' header matched, and a later Cells or Range call using it fails into a Catch.
            Dim lAnamnthRow As Integer = 0
            Dim lAggColn As Integer = 0
            Dim lAnamnthColnGrpBy As Integer = 0
            Dim i1 As Integer = 0
            Dim strTrendLinesheet As String = ""

            ' Adding with After: places the new sheet right after the source and makes it the
            ' active sheet, so the Name assignment below renames the new sheet rather than the
            ' source.
            Globals.ThisAddIn.Application.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveSheet)

            ' The requested name comes from GFName when TrendLineStatus is set and from the source
            ' sheet's name otherwise. Either way it is passed through ListOfSheetNames before use.
            If GlobalVariable1.TrendLineStatus Then
                strTrendLinesheet = GlobalVariable1.ListOfSheetNames("TrendLines_" & GlobalVariable1.GFName)
            Else
                strTrendLinesheet = GlobalVariable1.ListOfSheetNames("TrendLines_" & sSheet)
            End If
            ' A rejected name is ignored and the sheet keeps Excel's default name. trlnSheet then
            ' reads whatever name the sheet actually has, so later lookups by name work in both
            ' cases.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = strTrendLinesheet
            Catch ex As Exception

            End Try


            Dim trlnSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim aggrcolstr As String = ""
            Dim SparkColAddCol As String = ""
            Dim sortstrgrp As String = ""
            Dim sortstr As String = ""
            ' Each header in row 1 is compared with the selections, and a later duplicate header
            ' overwrites an earlier match. The column letter comes from the cell address: "$C$1"
            ' split on "$" gives "", "C" and "1", so element 1 is "C".
            For lngDynamicColnNo = 1 To lCols

                If Cbo_AnalysisFld.SelectedItem = Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(1, lngDynamicColnNo).Value Then
                    lAnamnthRow = lngDynamicColnNo
                    aggrcolstr = Split(Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(1, lngDynamicColnNo).Address, "$")(1)
                End If
                If cboAnalysisField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(1, lngDynamicColnNo).Value Then
                    lAggColn = lngDynamicColnNo
                    SparkColAddCol = Split(Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(1, lngDynamicColnNo).Address, "$")(1)

                End If


                ' The group-by name has its brackets stripped before matching, so "[Region]" is
                ' compared as "Region". The match runs once per header column, inside the same
                ' loop.
                If GlobalVariable1.gReGroupBy <> "" Then
                    Dim strGrpBy As String = GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")

                    If strGrpBy = Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(1, lngDynamicColnNo).Value Then
                        lAnamnthColnGrpBy = lngDynamicColnNo
                        sortstrgrp = Split(Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(1, lngDynamicColnNo).Address, "$")(1)
                    End If
                End If

            Next lngDynamicColnNo

            ' The source is re-activated because the new sheet is still active, and the UsedRange,
            ' Selection and unqualified Range calls that follow must refer to the source.
            Globals.ThisAddIn.Application.Worksheets(sSheet).Activate()
            Dim tRng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

            ' Pasting the value column as values onto itself replaces formulas with their results,
            ' so the sort and the later copies move fixed numbers. With no matched value column
            ' the range "" & ":" fails, and this step is skipped silently.
            Try
                Globals.ThisAddIn.Application.Worksheets(sSheet).Columns(SparkColAddCol & ":" & SparkColAddCol).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(sSheet).Columns(SparkColAddCol & ":" & SparkColAddCol).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks _
                    :=False, Transpose:=False)

            Catch ex As Exception


            End Try
            ' The used range address, for example "$A$1:$F$200", becomes "A1:F200" for SetRange.
            ' Application.Range resolves it on the active sheet, which is the source at this
            ' point.
            Dim strRng As String = tRng.Address.ToString()
            strRng = strRng.Replace("$", "")
            Try
                ' Fields are cleared first so keys from an earlier sort of this sheet don't
                ' linger. Keys apply in the order added: the group column if any, then the key
                ' column, then the value column when rb_TrColAsc or rb_TrColDesc is set. Each key
                ' range starts at row 2, leaving the header out. If neither primary radio is
                ' checked, no sort happens at all.
                If rb_PriAscending.Checked Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sSheet).Sort.SortFields.Clear()

                    If GlobalVariable1.gReGroupBy <> "" Then
                        Globals.ThisAddIn.Application.Worksheets(sSheet).Columns(sortstrgrp & ":" & sortstrgrp).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sSheet).Sort.SortFields.Add(Key:= _
                              Globals.ThisAddIn.Application.Worksheets(sSheet).Range(sortstrgrp & "2:" & sortstrgrp & lRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel _
            .XlSortDataOption.xlSortNormal)
                    Else
                        Globals.ThisAddIn.Application.Worksheets(sSheet).Columns(aggrcolstr & ":" & aggrcolstr).Select()
                    End If

                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sSheet).Sort.SortFields.Add(Key:= _
                          Globals.ThisAddIn.Application.Worksheets(sSheet).Range(aggrcolstr & "2:" & aggrcolstr & lRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel _
        .XlSortDataOption.xlSortNormal)

                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sSheet).Sort.SortFields.Add(Key:= _
                              Globals.ThisAddIn.Application.Worksheets(sSheet).Range(SparkColAddCol & "2:" & SparkColAddCol & lRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel _
            .XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sSheet).Sort.SortFields.Add(Key:= _
                              Globals.ThisAddIn.Application.Worksheets(sSheet).Range(SparkColAddCol & "2:" & SparkColAddCol & lRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel _
            .XlSortDataOption.xlSortNormal)


                    End If
                    ' Header = xlYes keeps row 1 at the top, and Apply runs the sort over the
                    ' whole used range so every column moves with its key.
                    With Globals.ThisAddIn.Application.Worksheets(sSheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(strRng))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked Then
                    ' This branch mirrors the ascending one, with the group and key columns
                    ' descending. The value column still follows its own radio buttons
                    ' independently.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sSheet).Sort.SortFields.Clear()

                    If GlobalVariable1.gReGroupBy <> "" Then
                        Globals.ThisAddIn.Application.Worksheets(sSheet).Columns(sortstrgrp & ":" & sortstrgrp).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sSheet).Sort.SortFields.Add(Key:= _
                                       Globals.ThisAddIn.Application.Worksheets(sSheet).Range(sortstrgrp & "2:" & sortstrgrp & lRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel _
      .XlSortDataOption.xlSortNormal)
                    Else
                        Globals.ThisAddIn.Application.Worksheets(sSheet).Columns(aggrcolstr & ":" & aggrcolstr).Select()
                    End If


                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sSheet).Sort.SortFields.Add(Key:= _
                                       Globals.ThisAddIn.Application.Worksheets(sSheet).Range(aggrcolstr & "2:" & aggrcolstr & lRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel _
       .XlSortDataOption.xlSortNormal)

                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sSheet).Sort.SortFields.Add(Key:= _
                             Globals.ThisAddIn.Application.Worksheets(sSheet).Range(SparkColAddCol & "2:" & SparkColAddCol & lRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel _
            .XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sSheet).Sort.SortFields.Add(Key:= _
                              Globals.ThisAddIn.Application.Worksheets(sSheet).Range(SparkColAddCol & "2:" & SparkColAddCol & lRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel _
            .XlSortDataOption.xlSortNormal)

                    End If
                    With Globals.ThisAddIn.Application.Worksheets(sSheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(strRng))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                ' Selecting A1 drops the whole-column selection left by the key setup.
                Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(1, 1).Select()
            Catch ex As Exception
                ' Unsorted rows would split the groups, so the user is told and the outer Catch ends the run.
                GlobalVariable1.EndPrb()
                MessageBox.Show("Unable to sort the data for the trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The trend sheet is activated before the rethrow, so the user is left on the new
                ' sheet.
                Globals.ThisAddIn.Application.Worksheets(trlnSheet).Activate()
                Throw
            End Try

            ' The walk keeps prevAggrval as the current group value, or the key value when there
            ' is no grouping. ColndRangeList holds the row numbers of the current run, and
            ' Tblindex counts the output rows written.
            Dim prevAggrval As String = ""
            Dim ColndRangeList As New List(Of Integer)
            Dim Tblindex As Integer = 0
            Dim dynamicval As String = ""

            ' Each row is compared with the next one, and a run closes when the next key differs.
            ' Example without grouping, keys in rows 2 to 4 of "A", "A", "B": at i=2 row 2 joins
            ' the run. At i=3 row 3 joins, rows 2 and 3 are copied, and output row 1 is written.
            ' At i=4 the blank row 5 differs, so row 4 becomes output row 2. A run whose key is
            ' blank matches the empty row below and is not written.
            For i As Integer = 2 To lRows
                If GlobalVariable1.gReGroupBy <> "" Then

                    prevAggrval = Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(i, lAnamnthColnGrpBy).Value
                    dynamicval = Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(i, lAnamnthRow).Value

                    ' In grouped mode a run ends either when the group value changes or when the
                    ' key changes inside the same group. Column A gets the group and column B the
                    ' key.
                    If prevAggrval = Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(i + 1, lAnamnthColnGrpBy).Value Then

                        If dynamicval = Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(i + 1, lAnamnthRow).Value Then
                            ColndRangeList.Add(i)
                        Else
                            If dynamicval <> Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(i + 1, lAnamnthRow).Value Then
                                ColndRangeList.Add(i)

                                ' The rows in the list are always consecutive, so the first and
                                ' last entries span the whole run in the value column.
                                Dim lowerrows As Object = Globals.ThisAddIn.Application.Worksheets(sSheet).Range(Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(ColndRangeList(0), lAggColn), Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(ColndRangeList(ColndRangeList.Count - 1), lAggColn))
                                lowerrows.Copy()
                                Globals.ThisAddIn.Application.Worksheets(trlnSheet).Activate()
                                Tblindex = Tblindex + 1
                                Globals.ThisAddIn.Application.Worksheets(trlnSheet).Cells(Tblindex, 1).Value = prevAggrval
                                Globals.ThisAddIn.Application.Worksheets(trlnSheet).Cells(Tblindex, 2).Value = dynamicval
                                If rb_SparkLine.Checked Then
                                    ' For sparklines, values start in D so that column C stays
                                    ' free for the sparkline cells. For a chart, values start
                                    ' right after the key in C.
                                    Globals.ThisAddIn.Application.Worksheets(trlnSheet).Range("D" & Tblindex).Select()
                                ElseIf rb_Chart.Checked Then
                                    Globals.ThisAddIn.Application.Worksheets(trlnSheet).Range("C" & Tblindex).Select()
                                End If
                                ' Transpose turns the vertical run into one horizontal row, so
                                ' each output row is one series. xlPasteAll carries formats along.
                                ' Turning off CutCopyMode and clearing the list get ready for the
                                ' next run, and the source is re-activated for the next
                                ' comparisons.
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                ColndRangeList.Clear()
                                Globals.ThisAddIn.Application.Worksheets(sSheet).Activate()
                            End If
                        End If
                    Else

                        ' A change of group closes the run even when the key stays the same, so
                        ' one key never spans two groups.
                        If prevAggrval <> Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(i + 1, lAnamnthColnGrpBy).Value Then
                            ColndRangeList.Add(i)

                            Dim lowerrows As Object = Globals.ThisAddIn.Application.Worksheets(sSheet).Range(Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(ColndRangeList(0), lAggColn), Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(ColndRangeList(ColndRangeList.Count - 1), lAggColn))
                            lowerrows.Copy()
                            Globals.ThisAddIn.Application.Worksheets(trlnSheet).Activate()
                            Tblindex = Tblindex + 1
                            Globals.ThisAddIn.Application.Worksheets(trlnSheet).Cells(Tblindex, 1).Value = prevAggrval
                            Globals.ThisAddIn.Application.Worksheets(trlnSheet).Cells(Tblindex, 2).Value = dynamicval
                            If rb_SparkLine.Checked Then
                                Globals.ThisAddIn.Application.Worksheets(trlnSheet).Range("D" & Tblindex).Select()
                            ElseIf rb_Chart.Checked Then
                                Globals.ThisAddIn.Application.Worksheets(trlnSheet).Range("C" & Tblindex).Select()
                            End If
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            ColndRangeList.Clear()
                            Globals.ThisAddIn.Application.Worksheets(sSheet).Activate()
                        End If
                    End If

                Else


                    ' Without grouping, column A gets the key. Values start in C when sparklines
                    ' are wanted, leaving B for them, or in B for a chart.
                    prevAggrval = Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(i, lAnamnthRow).Value

                    If prevAggrval = Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(i + 1, lAnamnthRow).Value Then
                        ColndRangeList.Add(i)
                    Else
                        If prevAggrval <> Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(i + 1, lAnamnthRow).Value Then
                            ColndRangeList.Add(i)

                            Dim lowerrows As Object = Globals.ThisAddIn.Application.Worksheets(sSheet).Range(Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(ColndRangeList(0), lAggColn), Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(ColndRangeList(ColndRangeList.Count - 1), lAggColn))
                            lowerrows.Copy()
                            Globals.ThisAddIn.Application.Worksheets(trlnSheet).Activate()
                            Tblindex = Tblindex + 1
                            Globals.ThisAddIn.Application.Worksheets(trlnSheet).Cells(Tblindex, 1).Value = prevAggrval
                            If rb_SparkLine.Checked Then
                                Globals.ThisAddIn.Application.Worksheets(trlnSheet).Range("C" & Tblindex).Select()
                            ElseIf rb_Chart.Checked Then
                                Globals.ThisAddIn.Application.Worksheets(trlnSheet).Range("B" & Tblindex).Select()
                            End If

                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            ColndRangeList.Clear()
                            Globals.ThisAddIn.Application.Worksheets(sSheet).Activate()
                        End If
                    End If
                End If
            Next

            Globals.ThisAddIn.Application.Worksheets(trlnSheet).Activate()

            Try
                ' A sheet with no non-blank cells and no shapes means no run was written. The
                ' message is left on the sheet and the method exits early with settings restored.
                ' Errors in this check are ignored and processing continues.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(trlnSheet).Cells(1, 1).Value = "No Records available"
                    GlobalVariable1.EndPrb()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Close()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            If rb_SparkLine.Checked Then

                ' uprng becomes the used range's bottom-right cell: "$A$1:$H$12" gives "$H$12" and
                ' then "H12". A single-cell used range has no ":" to split on, so the index fails
                ' and the sparkline steps are skipped by the Catch.
                Dim sparkRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim uprng As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    uprng = Split(uprng, ":")(1)
                    uprng = uprng.Replace("$", "")
                    If GlobalVariable1.gReGroupBy <> "" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" & uprng).Select()
                        ' The location column is selected last so that Selection.SparklineGroups
                        ' in the colour steps refers to it. Its rows 1 to sparkRows line up
                        ' one-to-one with the data rows in the source range.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & sparkRows).Select()
                        If rb_Lines.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & sparkRows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="D1:" & uprng)

                        ElseIf rb_Column.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & sparkRows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="D1:" & uprng)

                        ElseIf rb_winLoss.Checked = True Then

                            ' The rb_winLoss option adds sparklines of type
                            ' xlSparkColumnStacked100.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & sparkRows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="D1:" & uprng)
                        End If
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & uprng).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & sparkRows).Select()
                        If rb_Lines.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & sparkRows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & uprng)

                        ElseIf rb_Column.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & sparkRows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & uprng)

                        ElseIf rb_winLoss.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & sparkRows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & uprng)
                        End If
                    End If


                    'set spark line graph color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5
                    ' The series and point colours are set on the first sparkline group of the
                    ' selection. Any failure in the sparkline steps is swallowed, leaving the data
                    ' rows without sparklines.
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

            ' All border line styles on the trend sheet are removed, then every column is
            ' autofitted so the pasted values show in full.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Worksheets(trlnSheet).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(trlnSheet).Cells(1, 1).Select()
            If rb_Chart.Checked Then


                If GlobalVariable1.TrendChartNewsheet Then
                    Dim OldchrtSheet As String = ""
                    ' The copy of the trend sheet becomes the active sheet, so the rename below
                    ' applies to it. The chart is then built on the copy, and the trend sheet
                    ' keeps only the data.
                    Globals.ThisAddIn.Application.Sheets(trlnSheet).Copy(After:=Globals.ThisAddIn.Application.Sheets(trlnSheet))
                    Try
                        ' The rename fails if the name already exists or goes past Excel's
                        ' 31-character limit. The retry shortens the name to fit and appends the
                        ' current second, 0 to 59, for example "_Chart37". A failure on the retry
                        ' ends in the outer Catch.
                        OldchrtSheet = trlnSheet & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = OldchrtSheet
                    Catch ex As Exception
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        OldchrtSheet = Strings.Left(trlnSheet, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = OldchrtSheet
                    End Try
                    ' The copy is re-activated by name so the chart steps that follow run on it.
                    Globals.ThisAddIn.Application.Worksheets(OldchrtSheet).Activate()

                End If


                ' The chart source is the whole used range of the active sheet, so key and group
                ' labels go in alongside the values. ApplyLayout(1) then sets the chart's layout.
                Dim chartRangeAdd As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(chartRangeAdd).Select()

                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(chartRangeAdd))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)


                ' To the right, the chart covers the 7 columns after the used range and rows 1 to
                ' 13. With 6 used columns that is G1:M13. Letters come from an address on the
                ' source sheet, which depends only on the column number. ChartObjects(1) is the
                ' chart just added when the sheet had no chart before.
                If GlobalVariable1.TrendChartPositionBelow = False Then

                    Dim chartCols As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim dynStrrng As String = ""
                    Dim chdynStrrng As String = ""
                    dynStrrng = Split(Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(1, chartCols + 1).Address, "$")(1)
                    chdynStrrng = Split(Globals.ThisAddIn.Application.Worksheets(sSheet).Cells(1, chartCols + 7).Address, "$")(1)
                    Dim lowerrows As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(dynStrrng & "1:" & chdynStrrng & "13")

                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)

                        .Top = lowerrows(1).Top
                        .Left = lowerrows(1).Left
                        .Width = lowerrows.Width
                        .Height = lowerrows.Height

                    End With
                ElseIf GlobalVariable1.TrendChartPositionBelow Then
                    ' Below, the chart starts one empty row under the data and spans columns A to
                    ' G over 14 rows. With 10 used rows that is A12:G25.
                    Dim chartRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim lowerrows As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & chartRows + 2 & ":G" & chartRows + 15)

                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)

                        .Top = lowerrows(1).Top
                        .Left = lowerrows(1).Left
                        .Width = lowerrows.Width
                        .Height = lowerrows.Height

                    End With
                End If


            End If
            ' Columns 2 to 7 get the Comma style, except any whose row-1 cell reads "Count". Row 1
            ' here holds the first output row. Columns past 7 are left as they are, and errors are
            ' ignored.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim targetvalue As String
                For columnno = 2 To 7

                    targetvalue = vbNullString

                    targetvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, columnno).Value
                    If targetvalue = "Count" Then
                        GoTo nextcol
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(columnno).Select()
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Globals.ThisAddIn.Application.Range("A1").Select()
nextcol:
                Next

            Catch ex As Exception

            End Try

            ' The normal exit runs the same clean-up as the outer Catch.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            ' The failure ends here with no message, after the Excel settings are restored and the
            ' form is closed.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try
    End Sub

End Class
