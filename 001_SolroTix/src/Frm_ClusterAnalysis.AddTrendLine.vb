' Builds a trend summary from the active worksheet: it sorts the source rows by an optional
' regroup column, a trend column and a key column, then collapses each run of equal group values
' into one row on a new sheet. In that row the key values are laid out across the columns. It then
' adds either one sparkline per row or a line chart over the summary, clears borders, autofits the
' columns and applies number formatting. The form's radio buttons and the fields gReGroupBy,
' TrendChartNewsheet and TrendChartPositionBelow choose the branches. Every exit path that runs
' through a Catch turns screen updating and alerts back on.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Text.RegularExpressions

Partial Public Class Frm_ClusterAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole operation in one pass and closes the form when it ends, whether it finishes
    ''' or fails. The early exit for an empty result is the one path that leaves the form open.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' Screen updating and alerts stay off until one of the exits near the end turns them
            ' back on, so each exit path has to restore both.
            With Globals.ThisAddIn.Application
                .ScreenUpdating = False
                .DisplayAlerts = False
            End With
            ' The name and the used-range size are captured before the new sheet is added, because
            ' adding a sheet makes the new sheet the active one.
            Dim currSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' rowCount includes the header row and is the last data row only when the used range
            ' starts at row 1, which the header lookups in row 1 assume.
            Dim rowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim coljumnCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count


            Dim keyColumnIndex As Integer = 0
            Dim TrendColumnIndex As Integer = 0
            Dim ReGroupColumnIndex As Integer = 0
            Dim ii As Integer = 0
            ' The sheet is inserted after the source sheet and becomes the ActiveSheet, which is
            ' what the rename below acts on.
            Globals.ThisAddIn.Application.Worksheets.Add(Reflection.Missing.Value, Globals.ThisAddIn.Application.ActiveSheet, Reflection.Missing.Value, Reflection.Missing.Value)
            Dim strNewSHeetname As String = ""
            ' Both branches build the same name, so TrendLineStatus does not change the result
            ' here.
            If TrendLineStatus = True Then
                strNewSHeetname = ListOfSheetNames("TrendLines_" & currSheet)
            Else
                strNewSHeetname = ListOfSheetNames("TrendLines_" & currSheet)
            End If
            ' If the rename is rejected, for example because the name is already taken, the sheet
            ' keeps the name Excel gave it and processing continues.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = strNewSHeetname
            Catch ex As Exception

            End Try
            ' Reading the name back gives the sheet's actual name whether or not the rename
            ' succeeded, so later lookups always find the sheet.
            Dim gNewSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim TrendColumnLetter As String = ""
            Dim keyColumnLetter As String = ""
            Dim ReGroupColumnLetter = ""
            Dim vAddressTrend As String = ""
            ' Scans the header row of the source sheet and records both the index and the column
            ' letter for the trend, key and regroup fields. A field whose header is not found
            ' keeps index 0 and an empty letter.
            For t As Integer = 1 To coljumnCount
                ' Under Option Compare Text these header matches ignore case, so a selection of
                ' "amount" matches a header of "Amount".
                If Cbo_AnalysisFld.SelectedItem = Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(1, t).Value Then
                    TrendColumnIndex = t
                    ' Cell addresses look like "$C$1", so splitting on "$" gives "", "C" and "1",
                    ' and element 1 is the column letter.
                    vAddressTrend = Split(Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(1, t).Address, "$")(1)
                End If
                If cboAnalysisField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(1, t).Value Then
                    'Key
                    keyColumnIndex = t
                    keyColumnLetter = Split(Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(1, t).Address, "$")(1)
                End If
                If gReGroupBy <> "" Then
                    ' The square brackets are stripped from gReGroupBy so that a value such as
                    ' "[Region]" matches the plain header text "Region".
                    Dim gFieldName As String = gReGroupBy.Replace("[", "").Replace("]", "")
                    If gFieldName = Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(1, t).Value Then
                        'Group
                        ReGroupColumnIndex = t
                        ReGroupColumnLetter = Split(Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(1, t).Address, "$")(1)
                    End If
                End If
            Next


            ' Select works only on the active sheet, so the source sheet is activated before its
            ' columns are selected.
            Globals.ThisAddIn.Application.Worksheets(currSheet).Activate()
            Dim rng As Microsoft.Office.Interop.Excel.Range
            rng = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            ' Pasting the key column's values over itself replaces any formulas with their
            ' results, so reordering the rows cannot change the numbers that are copied out later.
            ' If no key column was found, the empty letter makes this fail quietly.
            Try
                Globals.ThisAddIn.Application.Worksheets(currSheet).Columns(keyColumnLetter & ":" & keyColumnLetter).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(currSheet).Columns(keyColumnLetter & ":" & keyColumnLetter).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)

            Catch ex As Exception

            End Try
            ' The address is stored without "$" signs, and it is later resolved through
            ' Application.Range, which reads it against the active sheet. That is the source sheet
            ' at that point.
            Dim usedRangeAddress As String = rng.Address().ToString
            usedRangeAddress = usedRangeAddress.Replace("$", "")
            Try
                ' The primary direction chosen on the form applies to both the regroup column and
                ' the trend column, and the key column gets its own direction. The resulting sort
                ' order is regroup, then trend, then key.
                If rb_PriAscending.Checked = True Then
                    ' Any earlier sort fields are cleared because SortFields accumulates, and
                    ' leftover keys would otherwise take priority over the ones added here.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currSheet).Sort.SortFields.Clear()
                    If gReGroupBy <> "" Then
                        Globals.ThisAddIn.Application.Worksheets(currSheet).Columns(ReGroupColumnLetter & ":" & ReGroupColumnLetter).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(currSheet).Range(ReGroupColumnLetter & "2:" & ReGroupColumnLetter & rowCount), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    Else
                        Globals.ThisAddIn.Application.Worksheets(currSheet).Columns(vAddressTrend & ":" & vAddressTrend).Select()
                    End If
                    ' Each sort key covers rows 2 to rowCount, so the header row stays out of the
                    ' key ranges. The Header setting below keeps it out of the sorted block as
                    ' well.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(currSheet).Range(vAddressTrend & "2:" & vAddressTrend & rowCount), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)

                    ' If neither key-order button is checked, the rows are sorted only by group,
                    ' and the key values keep their relative order within each group.
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(currSheet).Range(keyColumnLetter & "2:" & keyColumnLetter & rowCount), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(currSheet).Range(keyColumnLetter & "2:" & keyColumnLetter & rowCount), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    End If
                    ' All rows of the used range are moved together, so each record's cells stay
                    ' aligned across columns.
                    With Globals.ThisAddIn.Application.Worksheets(currSheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(usedRangeAddress))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With

                ElseIf rb_PriDescending.Checked = True Then
                    ' This is the descending mirror of the ascending branch above: the same keys
                    ' are added in the same order.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currSheet).Sort.SortFields.Clear()
                    If gReGroupBy <> "" Then
                        Globals.ThisAddIn.Application.Worksheets(currSheet).Columns(ReGroupColumnLetter & ":" & ReGroupColumnLetter).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(currSheet).Range(ReGroupColumnLetter & "2:" & ReGroupColumnLetter & rowCount), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    Else
                        Globals.ThisAddIn.Application.Worksheets(currSheet).Columns(vAddressTrend & ":" & vAddressTrend).Select()
                    End If
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(currSheet).Range(vAddressTrend & "2:" & vAddressTrend & rowCount), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(currSheet).Range(keyColumnLetter & "2:" & keyColumnLetter & rowCount), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(currSheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(currSheet).Range(keyColumnLetter & "2:" & keyColumnLetter & rowCount), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)

                    End If

                    With Globals.ThisAddIn.Application.Worksheets(currSheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(usedRangeAddress))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                ' Selecting A1 leaves the source sheet with a single-cell selection instead of the
                ' last selected column.
                Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(1, 1).Select()
            Catch ex As Exception
                ' Unsorted rows would split the groups, so the user is told and the outer Catch ends the run.
                EndPrb()
                MessageBox.Show("Unable to sort the data for the trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Activate()
                Throw
            End Try

            Dim PrvercntGroup As String = ""
            Dim rows As New List(Of Integer)()
            Dim ctrenew As Integer = 0
            Dim vTrGroup As String = ""

            ' Each data row is compared with the row below it, and the rows of a run are collected
            ' in rows until the next row differs. At the last data row, row rowCount+1 is blank,
            ' so the final run is flushed unless its group value is itself blank. For example,
            ' trend values A, A, B, B in rows 2 to 5 flush rows 2 and 3 at Pr=3 to output row 1,
            ' and rows 4 and 5 at Pr=5 to output row 2.
            For Pr = 2 To rowCount
                ' When regrouping, a run ends when either the regroup value or the trend value
                ' changes. Without regrouping, only the trend value is checked.
                If gReGroupBy <> "" Then
                    PrvercntGroup = Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(Pr, ReGroupColumnIndex).Value
                    vTrGroup = Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(Pr, TrendColumnIndex).Value
                    ' The regroup value matches the next row, so the run continues only while the
                    ' trend value also stays the same.
                    If PrvercntGroup = Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(Pr + 1, ReGroupColumnIndex).Value Then
                        If vTrGroup = Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(Pr + 1, TrendColumnIndex).Value Then
                            rows.Add(Pr)
                        Else
                            If vTrGroup <> Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(Pr + 1, TrendColumnIndex).Value Then
                                rows.Add(Pr)

                                ' The contiguous key cells from the first to the last row of the
                                ' run are copied. This relies on the sort having made each group a
                                ' single block.
                                Globals.ThisAddIn.Application.Worksheets(currSheet).Range(Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(rows(0), keyColumnIndex), Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(rows(rows.Count() - 1), keyColumnIndex)).Copy()
                                ' The output sheet is activated because the paste target has to be
                                ' selected, and Select works only on the active sheet.
                                Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Activate()
                                ctrenew = ctrenew + 1

                                ' ctrenew counts the groups written so far, so each group gets its
                                ' own output row starting at row 1. Column A holds the regroup
                                ' value and column B holds the trend value.
                                Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Cells(ctrenew, 1).Value = PrvercntGroup
                                Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Cells(ctrenew, 2).Value = vTrGroup


                                ' With a sparkline, the values start one column further right.
                                ' This leaves column C free to hold each row's sparkline.
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Range("D" & ctrenew).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Range("C" & ctrenew).Select()
                                End If

                                ' Transpose turns the vertical run of key cells into a horizontal
                                ' row. For example, three key values become cells D to F of the
                                ' group's row.
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False

                                ' The row list is emptied so the next run starts fresh from the
                                ' following row.
                                rows.Clear()
                                Globals.ThisAddIn.Application.Worksheets(currSheet).Activate()
                            End If
                        End If
                    Else
                        ' The regroup value changes at the next row, which ends the run even if
                        ' the trend value stays the same. vTrGroup here is the trend value of the
                        ' run's last row.
                        If PrvercntGroup <> Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(Pr + 1, ReGroupColumnIndex).Value Then
                            rows.Add(Pr)
                            Globals.ThisAddIn.Application.Worksheets(currSheet).Range(Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(rows(0), keyColumnIndex), Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(rows(rows.Count() - 1), keyColumnIndex)).Copy()

                            Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Activate()
                            ctrenew = ctrenew + 1

                            Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Cells(ctrenew, 1).Value = PrvercntGroup
                            Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Cells(ctrenew, 2).Value = vTrGroup


                            If rb_SparkLine.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Range("D" & ctrenew).Select()
                            ElseIf rb_Chart.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Range("C" & ctrenew).Select()

                            End If
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            rows.Clear()
                            Globals.ThisAddIn.Application.Worksheets(currSheet).Activate()
                        End If
                    End If

                Else
                    ' Without regrouping, only column A holds a label, so every output position
                    ' shifts one column to the left compared with the regrouped layout.
                    PrvercntGroup = Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(Pr, TrendColumnIndex).Value
                    If PrvercntGroup = Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(Pr + 1, TrendColumnIndex).Value Then
                        rows.Add(Pr)

                    Else
                        If PrvercntGroup <> Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(Pr + 1, TrendColumnIndex).Value Then
                            rows.Add(Pr)
                            ' This is the same copy, paste and reset sequence as the regrouped
                            ' case, but the group's trend value is the only label written.
                            Globals.ThisAddIn.Application.Worksheets(currSheet).Range(Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(rows(0), keyColumnIndex), Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(rows(rows.Count() - 1), keyColumnIndex)).Copy()
                            Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Activate()
                            ctrenew = ctrenew + 1

                            Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Cells(ctrenew, 1).Value = PrvercntGroup


                            ' Column B is left free for the sparkline, and the values start in
                            ' column C.
                            If rb_SparkLine.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Range("C" & ctrenew).Select()
                            ElseIf rb_Chart.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Range("B" & ctrenew).Select()

                            End If
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                            Globals.ThisAddIn.Application.CutCopyMode = False

                            rows.Clear()
                            Globals.ThisAddIn.Application.Worksheets(currSheet).Activate()
                        End If
                    End If
                End If

            Next

            ' From here on, the output sheet is the active sheet, and the code that follows works
            ' through ActiveSheet.
            Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Activate()

            Try
                ' A sheet with no filled cells and no shapes means no group was written. In that
                ' case the sheet gets a placeholder and the method returns before the sparkline
                ' and chart steps.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception

            End Try


            'For sparkline
            If rb_SparkLine.Checked = True Then
                ' The sparkline locations cover one cell per output row, from row 1 to the last
                ' used row.
                Dim usedRangeRowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim usedRangeAddress1 As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    ' Only the bottom-right corner of the used-range address is kept. For example,
                    ' "$A$1:$H$4" becomes "H4", and the source becomes D1:H4 with the locations in
                    ' C1:C4. A one-cell used range has no ":", so the index fails and no
                    ' sparklines are added.
                    usedRangeAddress1 = Split(usedRangeAddress1, ":")(1)
                    usedRangeAddress1 = usedRangeAddress1.Replace("$", "")
                    ' The location column is the one the transposed paste left empty: C when
                    ' regrouping and B otherwise. The source data starts in the column after it.
                    If gReGroupBy <> "" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" & usedRangeAddress1).Select()
                        ' The second Select leaves the location column as the Selection. The color
                        ' settings below reach the new group through
                        ' Selection.SparklineGroups.Item(1).
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & usedRangeRowCount).Select()
                        If rb_Lines.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & usedRangeRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="D1:" & usedRangeAddress1)

                        ElseIf rb_Column.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & usedRangeRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="D1:" & usedRangeAddress1)
                        ElseIf rb_winLoss.Checked = True Then
                            ' XlSparkType.xlSparkColumnStacked100 is Excel's win/loss sparkline
                            ' type.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & usedRangeRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="D1:" & usedRangeAddress1)
                        End If

                    Else
                        ' Without regrouping, the location column is B and the source data starts
                        ' in column C.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & usedRangeAddress1).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & usedRangeRowCount).Select()
                        If rb_Lines.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedRangeRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="C1:" & usedRangeAddress1)
                        ElseIf rb_Column.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedRangeRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="C1:" & usedRangeAddress1)
                        ElseIf rb_winLoss.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedRangeRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & usedRangeAddress1)
                        End If
                    End If
                    'Setting Colors
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5                                                        'Blank Color 1 Series Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262                                    'Blank Color 1 Series Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = 6                                             'Orange, Accent 2 Negative Points Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.TintAndShade = 0                                           'Orange, Accent 2 Negative Points Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.ThemeColor = 5                                              'Blank Color 1 Markers Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.TintAndShade = -0.499984740745262                            'Blank Color 1 Markers Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.ThemeColor = 5                                            'Blank Color 1 High Point Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.TintAndShade = 0                                          'Blank Color 1 High Point Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.ThemeColor = 5                                             'Blank Color 1 Low Point Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.TintAndShade = 0                                           'Blank Color 1 Low Point Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.ThemeColor = 5                                           'Blank Color 1 First Point Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.TintAndShade = 0.399975585192419                          'Blank Color 1 First Point Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.ThemeColor = 5                                            'Blank Color 1 Last Point Color
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.TintAndShade = 0.399975585192419                          'Blank Color 1 Last Point Color
                Catch ex As Exception

                End Try
            End If

            ' Borders are cleared on every cell of the output sheet, including any borders carried
            ' over by the xlPasteAll pastes from the source cells.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = Constants.xlNone
            ' Columns are autofitted after the labels and values are in place, so the widths fit
            ' the final content.
            Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(gNewSheetName).Cells(1, 1).Select()

            '' For Chart

            If rb_Chart.Checked = True Then
                ' When the chart goes on its own sheet, the summary sheet is copied first, and the
                ' chart is built on the copy. This leaves the summary sheet without a chart.
                If TrendChartNewsheet = True Then
                    Dim vNewSheet As String = ""
                    ' Excel activates the copy, so the rename below applies to the copy and not to
                    ' the summary sheet.
                    Globals.ThisAddIn.Application.Sheets(gNewSheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(gNewSheetName))
                    Try
                        vNewSheet = gNewSheetName & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = vNewSheet
                    Catch ex As Exception
                        ' If the "_Chart" name is already taken, the current second (0 to 59) is
                        ' appended. This can still collide, and that would be caught by the outer
                        ' Catch.
                        vNewSheet = gNewSheetName & "_Chart" & (Now.Second)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = vNewSheet
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(vNewSheet).Activate()
                End If
                ' The chart's source is the whole used range of the active sheet, so the label
                ' columns and value columns are both passed to SetSourceData.
                Dim usedRangeAddress1 As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(usedRangeAddress1).Select()
                ' AddChart adds a chart shape to the active sheet, and selecting it makes it the
                ' ActiveChart that the next lines configure.
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(usedRangeAddress1))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                ' The chart is sized to cover a block of cells, either to the right of the data or
                ' below it.
                If TrendChartPositionBelow = False Then
                    Dim vUsedRange_Columns_Count As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim vFromCol_Cell As String = ""
                    Dim vToCol_Cell As String = ""
                    ' The column letters come from row 1 of the source sheet. A column's letter is
                    ' the same on every sheet, so this does not depend on which sheet is active.
                    ' With 5 used columns, the chart spans F1:L13, which is columns 6 to 12 and
                    ' rows 1 to 13.
                    vFromCol_Cell = Split(Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(1, vUsedRange_Columns_Count + 1).Address, "$")(1)
                    vToCol_Cell = Split(Globals.ThisAddIn.Application.Worksheets(currSheet).Cells(1, vUsedRange_Columns_Count + 7).Address, "$")(1)
                    Dim chartRange As Microsoft.Office.Interop.Excel.Range
                    Dim co As Microsoft.Office.Interop.Excel.ChartObject
                    chartRange = Globals.ThisAddIn.Application.ActiveSheet.Range(vFromCol_Cell & "1" & ":" & vToCol_Cell & "13")
                    ' ChartObjects(1) is the chart that was just added, because the sheet it sits
                    ' on was created during this run and has no other charts.
                    co = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With co
                        .Top = chartRange(1).Top
                        .Left = chartRange(1).Left
                        .Width = chartRange.Width          ' resize to fit within a defined range
                        .Height = chartRange.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    ' With the chart below, it covers columns A to G starting one blank row under
                    ' the data. For example, 4 used rows give A6:G19.
                    Dim vUsedRange_Cells_Count As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()
                    Dim chartRange As Microsoft.Office.Interop.Excel.Range
                    Dim co As Microsoft.Office.Interop.Excel.ChartObject
                    ' The block is 14 rows tall, from used rows + 2 to used rows + 15.
                    chartRange = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & (vUsedRange_Cells_Count + 2) & ":G" & (vUsedRange_Cells_Count + 15))
                    co = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With co
                        .Top = chartRange(1).Top
                        .Left = chartRange(1).Left
                        .Width = chartRange.Width          ' resize to fit within a defined range
                        .Height = chartRange.Height
                    End With
                End If
            End If
            ' Applies the Comma style to columns 2 to 7 of the active sheet, which is the chart
            ' copy when one was made. A column whose row-1 text is "Count" (compared ignoring
            ' case) is skipped.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim ii1 As Integer = 2
                While True
                    Dim A As String = Nothing
                    ' An empty row-1 cell gives Nothing, which does not equal "Count", so that
                    ' column is still styled.
                    A = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ii1).Value
                    If A = "Count" Then
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(ii1).Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                    ii1 += 1
                    ' The loop stops after column 7 whatever the width of the data, so columns
                    ' beyond G are never styled.
                    If ii1 > 7 Then
                        Exit While
                    End If
                End While
            Catch ex As Exception

            End Try

            ' Successful completion: EndPrb runs, the Excel settings are restored and the form
            ' closes.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Me.Close()
        Catch ex As Exception

            ' Any failure, including a sort error rethrown from the inner Catch, lands here.
            ' EndPrb runs and the application settings are restored before the form closes.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try
    End Sub


End Class
