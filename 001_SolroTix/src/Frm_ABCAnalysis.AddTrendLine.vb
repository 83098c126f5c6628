' Builds a trend-line sheet from the active worksheet. Source columns are found by matching row-1
' headers to the form's selections. The source rows are sorted in place so that equal keys sit
' together. Each run of equal keys becomes one row on a new sheet, holding the key labels and then
' that run's summary values laid across columns. The new sheet then gets either a sparkline per
' row or one line chart, has its borders cleared and its columns fitted and styled, and the form
' closes. Option Compare Text makes every string comparison in the file case-insensitive, which
' affects header matching, group boundaries and the "Count" check.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports WinForms = System.Windows.Forms

Partial Public Class Frm_ABCAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole build in one pass and expects the active sheet at entry to be the source,
    ''' with headers in row 1 and data from row 2. Because the source is sorted in place and its
    ''' summary column is overwritten with values, the source sheet stays changed after the call.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' These are switched back on at the normal end, in the empty-result return and in the
            ' outer Catch, so each way out of this method restores them.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The source is remembered by name because Worksheets.Add below makes the new sheet
            ' active. Later source accesses go through Worksheets(osheet).
            Dim osheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' These are counts, not last indexes, so they equal real row and column numbers only
            ' when the used range starts at A1. The header scan, the sort keys and the grouping
            ' loops all use them as such.
            Dim RowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim ColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim AnalysisField As Integer = 0
            Dim SummaryField As Integer = 0
            Dim ReGroupField As Integer = 0
            Dim PeriodField As Integer = 0
            ' Adds the output sheet directly after the source and makes it active, so the rename
            ' below applies to it.
            Globals.ThisAddIn.Application.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveSheet)
            Dim strSheetName As String = ""
            ' The name stem comes from the first table of cDs when TrendLineStatus is set, and
            ' from the source sheet name otherwise. The candidate is passed through
            ' ListOfSheetNames before use.
            If TrendLineStatus = True Then

                strSheetName = ListOfSheetNames("TrendLines_" + cDs.Tables(0).TableName)
            Else
                strSheetName = ListOfSheetNames("TrendLines_" + osheet)
            End If
            ' If the name is rejected, the sheet keeps the name Excel gave it. strNewsheet is then
            ' read back from the sheet, so later lookups use whichever name actually stuck.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = strSheetName
            Catch ex As Exception

            End Try
            Dim strNewsheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim ColAnalysis As String = ""
            Dim ColSummary As String = ""
            Dim ColReGroup As String = ""
            Dim ColPeriod As String = ""
            ' Scans the header row once for all four fields, keeping each field's column number
            ' and column letter. If several headers match a field, the last one wins. If none
            ' matches, the number stays 0 and the letter stays empty.
            For i = 1 To ColCount
                ' SelectedItem and the cell Value are compared late-bound as Objects. For strings,
                ' Option Compare Text makes the match case-insensitive.
                If cboAnalysisField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, i).Value Then
                    AnalysisField = i
                    ' The letter is cut from the absolute address. For column 28 the address is
                    ' "$AB$1"; Split on "$" gives "", "AB" and "1", and element 1 is "AB".
                    ColAnalysis = Split(Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, i).Address, "$")(1)
                End If
                If Cbo_SummaryField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, i).Value Then
                    SummaryField = i
                    ColSummary = Split(Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, i).Address, "$")(1)

                End If
                If gReGroupBy <> "" Then
                    ' The regroup name is compared with its square brackets removed, so "[Region]"
                    ' matches a header reading Region.
                    If gReGroupBy.Replace("[", "").Replace("]", "") = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, i).Value Then
                        ReGroupField = i
                        ColReGroup = Split(Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, i).Address, "$")(1)
                    End If
                End If
                If cb_SummaryCol.SelectedItem = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, i).Value Then
                    PeriodField = i
                    ColPeriod = Split(Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, i).Address, "$")(1)
                End If
            Next
            ' Makes the source active again, because the unqualified UsedRange, Selection and
            ' Range(Rng) calls that follow act on the active sheet.
            Globals.ThisAddIn.Application.Worksheets(osheet).Activate()
            Dim RangeUsed As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            ' Copying the summary column onto itself as values replaces any formulas with their
            ' results, so the later copies into the output carry fixed values. A failure here is
            ' ignored, and the run continues with the column as it was.
            Try
                Globals.ThisAddIn.Application.Worksheets(osheet).Columns(ColSummary + ":" + ColSummary).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(osheet).Columns(ColSummary + ":" + ColSummary).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception

            End Try

            ' This is the used-range address without dollar signs: "$A$1:$F$120" becomes
            ' "A1:F120". It includes the header row, which Header = xlYes keeps in place during
            ' the sort.
            Dim Rng As String = RangeUsed.Address.ToString
            Rng = Rng.Replace("$", "")
            Try
                ' Only the primary direction is chosen here. With neither rb_PriAscending nor
                ' rb_PriDescending checked, no sort runs, and the grouping below sees rows in
                ' their existing order.
                If rb_PriAscending.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        ' Key order sets the grouping. With a regroup column, rows sort by it
                        ' first and then by the analysis column; otherwise they sort by the
                        ' analysis column alone. In summary mode the period column is the only
                        ' primary key. Each key spans rows 2 to RowCount.
                        If gReGroupBy <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(osheet).Columns(ColReGroup + ":" + ColReGroup).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(osheet). _
                                Range(ColReGroup + "2:" + ColReGroup & RowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        Else
                            Globals.ThisAddIn.Application.Worksheets(osheet).Columns(ColAnalysis + ":" + ColAnalysis).Select()
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(osheet). _
                        Range(ColAnalysis + "2:" + ColAnalysis & RowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(osheet).Columns(ColPeriod + ":" + ColPeriod).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(osheet). _
                        Range(ColPeriod + "2:" + ColPeriod & RowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If

                    ' The summary column is added as the last key, so values within each group
                    ' follow the chosen direction. That order becomes the left-to-right order of
                    ' the series on the output row. With neither option set, it is not a key.
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(osheet). _
                        Range(ColSummary + "2:" + ColSummary & RowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(osheet). _
                        Range(ColSummary + "2:" + ColSummary & RowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(osheet).Sort
                        ' Range(Rng) is unqualified, so it resolves on the active sheet, which is
                        ' the source at this point.
                        .SetRange(Globals.ThisAddIn.Application.Range(Rng))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        If gReGroupBy <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(osheet).Columns(ColReGroup + ":" + ColReGroup).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(osheet). _
                                Range(ColReGroup + "2:" + ColReGroup & RowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        Else
                            Globals.ThisAddIn.Application.Worksheets(osheet).Columns(ColAnalysis + ":" + ColAnalysis).Select()
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(osheet). _
                        Range(ColAnalysis + "2:" + ColAnalysis & RowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(osheet).Columns(ColPeriod + ":" + ColPeriod).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(osheet). _
                        Range(ColPeriod + "2:" + ColPeriod & RowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(osheet). _
                        Range(ColSummary + "2:" + ColSummary & RowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(osheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(osheet). _
                        Range(ColSummary + "2:" + ColSummary & RowCount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If

                    With Globals.ThisAddIn.Application.Worksheets(osheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(Rng))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If

                Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, 1).Select()
            Catch ex As Exception
                ' Unsorted rows would split the groups, so the user is told and the outer Catch ends the run.
                GlobalVariable1.EndPrb()
                MessageBox.Show("Unable to sort the data for the trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Worksheets(strNewsheet).Activate()
                Throw
            End Try
            Dim ColOrign As String = ""
            ' rowCollection holds the source row numbers of the run being gathered, and NewRowID
            ' is the last output row written. Both persist across iterations, and rowCollection is
            ' emptied each time a run is flushed.
            Dim rowCollection As New List(Of Integer)()
            Dim NewRowID As Integer = 0
            ' Only one layout runs. If neither rb_ResultsSummary nor rb_ResultDetails is checked,
            ' no rows are written and the empty check below fills in its placeholder.
            If rb_ResultsSummary.Checked = True Then
                ' Each row is compared with the row below it, and a run is flushed when the next
                ' value differs. Row RowCount + 1 lies past the used range and reads as empty, so
                ' the final run is flushed too unless its own value is empty. Example with Jan,
                ' Jan, Feb in rows 2 to 4: i = 2 joins the run; i = 3 closes it and writes rows 2
                ' to 3 as output row 1; i = 4 differs from the empty row 5 and writes row 4 as
                ' output row 2.
                For i = 2 To RowCount
                    ' Values are read into a String, so numbers and dates are compared as text,
                    ' and under Option Compare Text "east" and "East" count as the same period.
                    ColOrign = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i, PeriodField).Value
                    If ColOrign = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i + 1, PeriodField).Value Then
                        rowCollection.Add(i)
                    ElseIf ColOrign <> Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i + 1, PeriodField).Value Then
                        rowCollection.Add(i)
                        ' Copies the summary cells from the run's first row to its last. Because
                        ' the rows are sorted, the run is one contiguous block, such as rows 2 to
                        ' 3 of column SummaryField.
                        Globals.ThisAddIn.Application.Worksheets(osheet).Range(Globals.ThisAddIn.Application.Worksheets(osheet).Cells(rowCollection(0), SummaryField), Globals.ThisAddIn.Application.Worksheets(osheet).Cells(rowCollection(rowCollection.Count - 1), SummaryField)).Copy()
                        Globals.ThisAddIn.Application.Worksheets(strNewsheet).Activate()
                        NewRowID = NewRowID + 1
                        Globals.ThisAddIn.Application.Worksheets(strNewsheet).Cells(NewRowID, 1).Value = ColOrign
                        ' In sparkline mode the values start at column C, leaving B free for the
                        ' sparkline added later. In chart mode they start at B, so labels and
                        ' values form one block for the chart.
                        If rb_SparkLine.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(strNewsheet).Range("C" & NewRowID).Select()
                        ElseIf rb_Chart.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(strNewsheet).Range("B" & NewRowID).Select()
                        End If
                        ' Transpose turns the vertical block into a row, so a run of three source
                        ' rows fills three adjacent cells, such as C1:E1. Runs of different
                        ' lengths give output rows of different widths.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                        ' Ends copy mode before the next run's Copy. The source is then made
                        ' active again so the next comparison starts from the same state as the
                        ' first.
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        rowCollection.Clear()
                        Globals.ThisAddIn.Application.Worksheets(osheet).Activate()
                    End If
                Next
            ElseIf rb_ResultDetails.Checked = True Then
                Dim ColSecondary As String = ""
                ' This is the same walk as summary mode. With a regroup column, a run ends when
                ' either the regroup value or the analysis value changes. Each output row is then
                ' labelled with both values in columns A and B, which moves the values one column
                ' to the right.
                For i = 2 To RowCount
                    If gReGroupBy <> "" Then
                        ColOrign = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i, ReGroupField).Value
                        ColSecondary = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i, AnalysisField).Value
                        If ColOrign = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i + 1, ReGroupField).Value Then
                            If ColSecondary = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i + 1, AnalysisField).Value Then
                                rowCollection.Add(i)
                            Else
                                If ColSecondary <> Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i + 1, AnalysisField).Value Then
                                    rowCollection.Add(i)
                                    Globals.ThisAddIn.Application.Worksheets(osheet).Range(Globals.ThisAddIn.Application.Worksheets(osheet).Cells(rowCollection(0), SummaryField), Globals.ThisAddIn.Application.Worksheets(osheet).Cells(rowCollection(rowCollection.Count - 1), SummaryField)).Copy()
                                    Globals.ThisAddIn.Application.Worksheets(strNewsheet).Activate()
                                    NewRowID = NewRowID + 1
                                    Globals.ThisAddIn.Application.Worksheets(strNewsheet).Cells(NewRowID, 1).Value = ColOrign
                                    Globals.ThisAddIn.Application.Worksheets(strNewsheet).Cells(NewRowID, 2).Value = ColSecondary
                                    If rb_SparkLine.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(strNewsheet).Range("D" & NewRowID).Select()
                                    ElseIf rb_Chart.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(strNewsheet).Range("C" & NewRowID).Select()
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                    rowCollection.Clear()
                                    Globals.ThisAddIn.Application.Worksheets(osheet).Activate()
                                End If
                            End If
                        Else
                            ' The regroup value changed, so the run ends whatever the analysis
                            ' value is, and the analysis label written is the one from the run's
                            ' last row.
                            If ColOrign <> Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i + 1, ReGroupField).Value Then
                                rowCollection.Add(i)
                                Globals.ThisAddIn.Application.Worksheets(osheet).Range(Globals.ThisAddIn.Application.Worksheets(osheet).Cells(rowCollection(0), SummaryField), Globals.ThisAddIn.Application.Worksheets(osheet).Cells(rowCollection(rowCollection.Count - 1), SummaryField)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(strNewsheet).Activate()
                                NewRowID = NewRowID + 1
                                Globals.ThisAddIn.Application.Worksheets(strNewsheet).Cells(NewRowID, 1).Value = ColOrign
                                Globals.ThisAddIn.Application.Worksheets(strNewsheet).Cells(NewRowID, 2).Value = ColSecondary
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(strNewsheet).Range("D" & NewRowID).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(strNewsheet).Range("C" & NewRowID).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                rowCollection.Clear()
                                Globals.ThisAddIn.Application.Worksheets(osheet).Activate()
                            End If
                        End If
                    Else
                        ' Without a regroup column, runs are keyed on the analysis column alone
                        ' and labelled in column A only, using the same column layout as summary
                        ' mode.
                        ColOrign = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i, AnalysisField).Value
                        If ColOrign = Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i + 1, AnalysisField).Value Then
                            rowCollection.Add(i)
                        Else
                            If ColOrign <> Globals.ThisAddIn.Application.Worksheets(osheet).Cells(i + 1, AnalysisField).Value Then
                                rowCollection.Add(i)
                                Globals.ThisAddIn.Application.Worksheets(osheet).Range(Globals.ThisAddIn.Application.Worksheets(osheet).Cells(rowCollection(0), SummaryField), Globals.ThisAddIn.Application.Worksheets(osheet).Cells(rowCollection(rowCollection.Count - 1), SummaryField)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(strNewsheet).Activate()
                                NewRowID = NewRowID + 1
                                Globals.ThisAddIn.Application.Worksheets(strNewsheet).Cells(NewRowID, 1).Value = ColOrign
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(strNewsheet).Range("C" & NewRowID).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(strNewsheet).Range("B" & NewRowID).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                rowCollection.Clear()
                                Globals.ThisAddIn.Application.Worksheets(osheet).Activate()
                            End If

                        End If

                    End If
                Next
            End If
            ' Ends on the output sheet, so the empty check and all the formatting below act on it
            ' through ActiveSheet and Selection.
            Globals.ThisAddIn.Application.Worksheets(strNewsheet).Activate()

            Try
                ' An output sheet with no non-blank cells and no shapes gets a placeholder
                ' message. The method then returns here, before the sparkline, chart, styling and
                ' form-closing steps below.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(strNewsheet).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If

            Catch ex As Exception
            End Try
            If rb_SparkLine.Checked = True Then
                ' TrImplementLine is the number of output rows and trImplementAddress is the
                ' output's bottom-right corner. For example, "$A$1:$H$12" split on ":" gives
                ' "$H$12", which becomes "H12", so the data range is C1:H12. A single-cell used
                ' range has no colon, so the index throws and the empty Catch skips all
                ' sparklines.
                Dim TrImplementLine As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim trImplementAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    trImplementAddress = Split(trImplementAddress, ":")(1)
                    trImplementAddress = trImplementAddress.Replace("$", "")
                    If rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" + trImplementAddress).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & TrImplementLine).Select()
                        ' Adding to a one-column location range with a data range of the same
                        ' height gives each output row its own sparkline over that row's values.
                        ' The location range is selected just before, because the colour settings
                        ' below reach the new group through Selection.
                        If rb_Lines.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & TrImplementLine).SparklineGroups.Add(Excel.XlSparkType.xlSparkLine, "C1:" + trImplementAddress)
                        ElseIf rb_Column.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & TrImplementLine).SparklineGroups.Add(Excel.XlSparkType.xlSparkColumn, "C1:" + trImplementAddress)
                        ElseIf rb_winLoss.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & TrImplementLine).SparklineGroups.Add(Excel.XlSparkType.xlSparkColumnStacked100, "C1:" + trImplementAddress)
                        End If
                    ElseIf rb_ResultDetails.Checked = True Then
                        If gReGroupBy <> "" Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" + trImplementAddress).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & TrImplementLine).Select()
                            If rb_Lines.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & TrImplementLine).SparklineGroups.Add(Excel.XlSparkType.xlSparkLine, "D1:" + trImplementAddress)
                            ElseIf rb_Column.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & TrImplementLine).SparklineGroups.Add(Excel.XlSparkType.xlSparkColumn, "D1:" + trImplementAddress)
                            ElseIf rb_winLoss.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & TrImplementLine).SparklineGroups.Add(Excel.XlSparkType.xlSparkColumnStacked100, "D1:" + trImplementAddress)
                            End If
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" + trImplementAddress).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & TrImplementLine).Select()
                            If rb_Lines.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & TrImplementLine).SparklineGroups.Add(Excel.XlSparkType.xlSparkLine, "C1:" + trImplementAddress)
                            ElseIf rb_Column.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & TrImplementLine).SparklineGroups.Add(Excel.XlSparkType.xlSparkColumn, "C1:" + trImplementAddress)
                            ElseIf rb_winLoss.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & TrImplementLine).SparklineGroups.Add(Excel.XlSparkType.xlSparkColumnStacked100, "C1:" + trImplementAddress)
                            End If
                        End If
                    End If

                    ' Colours the first sparkline group on the selected location cells.
                    ' TintAndShade runs from -1 to 1: negative values darken the theme colour and
                    ' positive values lighten it. Any failure in this block is swallowed,
                    ' including the case where no sparkline type was chosen and so no group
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
            ' Selects every cell of the output sheet and sets all eight border kinds, diagonals
            ' included, to none.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalDown)
                .LineStyle = Excel.Constants.xlNone
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalUp)
                .LineStyle = Excel.Constants.xlNone
            End With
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
            ' AutoFit runs before the chart is placed, so the chart frame below is measured from
            ' the fitted column widths.
            Globals.ThisAddIn.Application.Worksheets(strNewsheet).Columns.AutoFit()

            Globals.ThisAddIn.Application.Worksheets(strNewsheet).Cells(1, 1).Select()
            ' In chart mode the chart is built either on the output sheet itself or, when
            ' TrendChartNewsheet is set, on a copy of it placed directly after. Copy makes the
            ' copy active, so the rename and the chart apply to the copy.
            If rb_Chart.Checked = True Then
                If TrendChartNewsheet Then
                    Dim StrSheetName2 As String = ""
                    Globals.ThisAddIn.Application.Sheets(strNewsheet).Copy(After:=Globals.ThisAddIn.Application.Sheets(strNewsheet))
                    Try
                        StrSheetName2 = strNewsheet & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = StrSheetName2
                    Catch ex As Exception
                        ' The fallback trims the base so that base plus suffix fit Excel's
                        ' 31-character limit. For example, a 30-character name at second 7 gives
                        ' the 7-character suffix "_Chart7", so 24 characters of the base are kept.
                        ' If this name is rejected too, the error reaches the outer Catch.
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        StrSheetName2 = Strings.Left(strNewsheet, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = StrSheetName2
                    End Try


                    Globals.ThisAddIn.Application.Worksheets(StrSheetName2).Activate()
                End If
                ' The whole used block of the active sheet, label columns included, is selected
                ' and passed as the chart's source data. Layout 1 is then applied.
                Dim trImplementAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(trImplementAddress).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart().Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(trImplementAddress))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                ' A band of cells serves as the frame: the chart takes that range's top-left
                ' position, width and height.
                If TrendChartPositionBelow = False Then
                    Dim ColCount1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim ColPreAddress As String = ""
                    Dim ColAspAdress As String = ""
                    ' The addresses from the source sheet are used only for their column letters.
                    ' For example, five used columns give F and L, so the frame is F1:L13: seven
                    ' columns wide, thirteen rows tall, and to the right of the data.
                    ColPreAddress = Split(Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, ColCount1 + 1).Address, "$")(1)
                    ColAspAdress = Split(Globals.ThisAddIn.Application.Worksheets(osheet).Cells(1, ColCount1 + 7).Address, "$")(1)
                    Dim chartRange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(ColPreAddress & "1:" & ColAspAdress & "13")
                    ' ChartObjects(1) is the chart just added, since the active sheet held no
                    ' chart before this step.
                    With Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                        .Top = chartRange(1).Top
                        .Left = chartRange(1).Left
                        .Width = chartRange.Width
                        .Height = chartRange.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then

                    Dim RowNUsed As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    ' The frame starts one blank row below the data: with 10 used rows it is
                    ' A12:G25, seven columns by fourteen rows.
                    Dim chartRange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & RowNUsed + 2 & ":G" & RowNUsed + 15)
                    With Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                        .Top = chartRange(1).Top
                        .Left = chartRange(1).Left
                        .Width = chartRange.Width
                        .Height = chartRange.Height
                    End With
                End If

            End If
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Columns 2 to 7 of the active sheet get the Comma style unless row 1 of that
                ' column reads "Count", compared case-insensitively. Row 1 holds the first output
                ' group, not headers. An error in any column silently stops the loop for the
                ' remaining columns. With TrendChartNewsheet set, only the chart copy is styled.
                For i = 2 To 7
                    Dim CellValue As String
                    CellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                    If CellValue = "Count" Then

                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select()

                    End If

                Next

            Catch ex As Exception

            End Try
            ' On normal completion EndPrb runs, the settings are restored and the form closes. The
            ' outer Catch repeats these three steps for any error that escapes, including the
            ' rethrow from the sort block, so EndPrb runs twice on that path.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()

        End Try

    End Sub

End Class
