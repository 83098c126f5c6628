' Builds a trend summary from the active worksheet, which must have headers in row 1 and data from
' row 2. It finds its key columns by matching header text against form and global settings, sorts
' the source sheet in place by those keys, and then walks the sorted rows. For each run of equal
' keys it writes the key values, plus the run's trend-column values laid across one row, to a
' newly added sheet. It then draws either sparklines beside each output row or a line chart, which
' can go on a copy of that sheet, and tidies borders, widths and number style. Every step goes
' through the Excel application's active sheet and selection, so the order of Activate and Select
' calls decides which sheet each step touches. Option Compare Text makes the string comparisons in
' this file case-insensitive, such as header matching and the "Count" check.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Win32

Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form's radio buttons and combo box along with TrendLineStatus, GFName,
    ''' gReFirstFld, gReSecFld, gReGroupBy, TrendChartNewsheet and TrendChartPositionBelow. It
    ''' leaves a new output sheet in the workbook and, except on the empty-result path, calls EndPrb
    ''' and closes the form whether it succeeds or fails.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' Screen updating and alerts stay off for the whole run; they are switched back on at
            ' the normal end, on the empty-result early exit and in the outer catch.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim sheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' The used-range counts serve as the last data row and the last header column, which
            ' holds only when the used range starts at A1; data in A1:F20 gives 20 rows and 6
            ' columns.
            Dim origRowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()
            Dim origColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count()

            Dim ColNoOFDiffValue As Integer = 0
            Dim ColNoOFSameValue As Integer = 0
            Dim ColNoLabel As Integer = 0
            Dim ColNoSummary As Integer = 0

            ' With Before omitted and After set to the active sheet, the new sheet is inserted
            ' just after the source and becomes active, so the rename below hits the new sheet
            ' while sheetName still names the source.
            Globals.ThisAddIn.Application.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveSheet)
            Dim newname As String = ""
            ' The base name comes from GFName when TrendLineStatus is set, and from the source
            ' sheet's name otherwise; ListOfSheetNames turns it into the name to try.
            If TrendLineStatus = True Then
                newname = ListOfSheetNames("TrendLines_" + GFName)
            Else
                newname = ListOfSheetNames("TrendLines_" + sheetName)
            End If
            ' If the rename fails, the error is swallowed and Excel's default name stays;
            ' newSheetname is read back from the sheet, so later lookups use the real name either
            ' way.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = newname
            Catch ex As Exception
            End Try
            Dim newSheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name

            Dim ColHLabel As String = ""
            Dim ColHSame As String = ""
            Dim ColHSummary As String = ""
            Dim ColHGroupBy As String = ""
            ' Scans row 1 of each source column against four settings; with duplicate headers the
            ' last match wins, and a setting with no match leaves its number at 0 and its letter
            ' empty.
            For Rowa = 1 To origColCount
                'findLabel
                Dim newval As String = gReFirstFld.Replace("[", "").Replace("]", "")
                If newval = Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, Rowa).Value Then
                    ColNoOFDiffValue = Rowa
                    ' The column letter is cut from the cell address: "$C$1" split on "$" gives
                    ' "", "C" and "1", so index 1 is "C".
                    ColHLabel = Split(Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, Rowa).Address, "$")(1)
                End If
                'findSame
                If gReSecFld = Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, Rowa).Value Then
                    ColNoOFSameValue = Rowa
                    ColHSame = Split(Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, Rowa).Address, "$")(1)
                End If
                If gReGroupBy <> "" Then
                    'findGroupBy
                    Dim newvalGrp As String = gReGroupBy.Replace("[", "").Replace("]", "").TrimEnd(",")
                    If newvalGrp = Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, Rowa).Value Then
                        ColNoLabel = Rowa
                        ColHGroupBy = Split(Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, Rowa).Address, "$")(1)
                    End If
                End If

                'findSum
                If cb_SummaryCol.SelectedItem = Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, Rowa).Value Then
                    ColNoSummary = Rowa
                    ColHSummary = Split(Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, Rowa).Address, "$")(1)
                End If
            Next
            ' The source sheet is activated again because the new sheet took focus; ur and the
            ' unqualified Application.Range used for the sort range both resolve on the active
            ' sheet.
            Globals.ThisAddIn.Application.Worksheets(sheetName).Activate()
            Dim ur As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Try


                'copySame
                Globals.ThisAddIn.Application.Worksheets(sheetName).Columns(ColHSame & ":" & ColHSame).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(sheetName).Columns(ColHSame & ":" & ColHSame).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)


            Catch ex As Exception

            End Try
            ' The used-range address without "$", such as "A1:F20", is the block the sort
            ' rearranges, header row included.
            Dim RowidUR As String = ur.Address(, )

            RowidUR = RowidUR.Replace("$", "")
            Try
                ' The sort fields are cleared first so keys from an earlier sort on this sheet do
                ' not carry over. Keys are added in priority order: group-by and then label in
                ' details mode, or the summary column in summary mode, then the trend column as
                ' the last key. If neither primary radio button is checked, no sort is done.
                If rb_PriAscending.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        If gReGroupBy <> "" Then
                            'sort group
                            Globals.ThisAddIn.Application.Worksheets(sheetName).Columns(ColHGroupBy & ":" & ColHGroupBy).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetName).Range(ColHGroupBy & "2:" & ColHGroupBy & origRowCount), _
                                SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                        Else

                            'sort asc
                            Globals.ThisAddIn.Application.Worksheets(sheetName).Columns(ColHLabel & ":" & ColHLabel).Select()
                        End If
                        'sort diff
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetName).Range(ColHLabel & "2:" & ColHLabel & origRowCount), _
                               SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)




                    ElseIf rb_ResultsSummary.Checked = True Then

                        'sort asc
                        Globals.ThisAddIn.Application.Worksheets(sheetName).Columns(ColHSummary & ":" & ColHSummary).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetName).Range(ColHSummary & "2:" & ColHSummary & origRowCount), _
                            SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)

                    End If

                    ' The trend-column key takes its own direction from rb_TrColAsc or
                    ' rb_TrColDesc, independent of the primary direction, and is skipped if
                    ' neither is checked.
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetName).Range(ColHSame & "2:" & ColHSame & origRowCount), _
                                SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetName).Range(ColHSame & "2:" & ColHSame & origRowCount), _
                                SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    End If
                    ' With Header set to xlYes, row 1 of the used range stays in place as headers
                    ' and only rows below it are reordered.
                    With Globals.ThisAddIn.Application.Worksheets(sheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(RowidUR))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        If gReGroupBy <> "" Then
                            'sort group
                            Globals.ThisAddIn.Application.Worksheets(sheetName).Columns(ColHGroupBy & ":" & ColHGroupBy).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetName).Range(ColHGroupBy & "2:" & ColHGroupBy & origRowCount), _
                                SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                        Else
                            'sort asc
                            Globals.ThisAddIn.Application.Worksheets(sheetName).Columns(ColHLabel & ":" & ColHLabel).Select()
                        End If
                        'sort diff
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetName).Range(ColHLabel & "2:" & ColHLabel & origRowCount), _
                           SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    ElseIf rb_ResultsSummary.Checked = True Then

                        Globals.ThisAddIn.Application.Worksheets(sheetName).Columns(ColHSummary & ":" & ColHSummary).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetName).Range(ColHSummary & "2:" & ColHSummary & origRowCount), _
                            SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    End If
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetName).Range(ColHSame & "2:" & ColHSame & origRowCount), _
                                SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sheetName).Range(ColHSame & "2:" & ColHSame & origRowCount), _
                                SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(sheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(RowidUR))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                ' Selecting A1 collapses the whole-column selection left by the key steps.
                Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, 1).Select()

            Catch ex As Exception
                ' A sort failure is rethrown so the outer catch shows its message and closes the
                ' form.
                Throw
            End Try
            ' Groups are runs of equal adjacent key values, so this relies on the sort above; a
            ' failed sort ends the run through the outer catch. lstRowLineNum holds the
            ' rows of the current run, and cnt is the output row on the new sheet. E.g. keys in
            ' rows 2-4 equal and row 5 different: at i = 4 the trend cells of rows 2-4 are copied
            ' and pasted as three cells across one row.
            Dim cnt As Integer = 0
            Dim prevValue As String = ""
            Dim lstRowLineNum As New List(Of Integer)
            ' In summary mode the key is the summary column. Output column A holds the key, and
            ' the trend values start at C when sparklines are chosen, leaving B for them, or at B
            ' for a chart.
            If rb_ResultsSummary.Checked = True Then
                For i = 2 To origRowCount
                    prevValue = Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i, ColNoSummary).Value
                    ' On the last pass, i is origRowCount and the comparison is with the row below
                    ' the data, which closes the final run.
                    If Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i + 1, ColNoSummary).Value = prevValue Then
                        lstRowLineNum.Add(i)
                    Else
                        ' A next row that differs ends the run: row i joins the list, and the
                        ' list's first and last entries bound the block to copy.
                        If Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i + 1, ColNoSummary).Value <> prevValue Then
                            lstRowLineNum.Add(i)
                            Dim rowStart1 As Integer = lstRowLineNum(0)
                            Dim colstart1 As Integer = ColNoOFSameValue
                            Dim rowStart2 As Integer = lstRowLineNum(lstRowLineNum.Count - 1)
                            Dim colstart2 As Integer = ColNoOFSameValue
                            ' Because the rows are sorted, each run is contiguous, so one range
                            ' from the first to the last row in the trend column holds all its
                            ' values.
                            Globals.ThisAddIn.Application.Worksheets(sheetName).Range(Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(rowStart1, colstart1), Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(rowStart2, colstart2)).Copy()
                            ' The new sheet is activated before its cells are selected because
                            ' Select works only on the active sheet.
                            Globals.ThisAddIn.Application.Worksheets(newSheetname).Activate()
                            cnt = cnt + 1
                            Globals.ThisAddIn.Application.Worksheets(newSheetname).Cells(cnt, 1).Value = prevValue
                            If rb_SparkLine.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(newSheetname).Range("C" & cnt).Select()
                            ElseIf rb_Chart.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(newSheetname).Range("B" & cnt).Select()
                            End If
                            ' Transpose turns the vertical block into a row; a three-row run
                            ' pasted at C5 fills C5:E5, so output rows differ in width with run
                            ' length.
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                            ' Clearing CutCopyMode drops the copy marquee before the next run
                            ' copies again.
                            Globals.ThisAddIn.Application.CutCopyMode = False

                            lstRowLineNum.Clear()
                            ' The source sheet is made active again so the next iteration's reads
                            ' and copies work as before.
                            Globals.ThisAddIn.Application.Worksheets(sheetName).Activate()

                        End If
                    End If
                Next
            ElseIf rb_ResultDetails.Checked = True Then
                ' prevValue1 holds the current row's label value and is used only when a group-by
                ' column is set.
                Dim prevValue1 As String = ""
                For i = 2 To origRowCount
                    ' With a group-by column, a run continues while both the group and the label
                    ' repeat. Output column A gets the group, B gets the label, and the trend
                    ' values start at D for sparklines or at C for a chart.
                    If gReGroupBy <> "" Then


                        prevValue = Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i, ColNoLabel).Value
                        prevValue1 = Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i, ColNoOFDiffValue).Value
                        If Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i + 1, ColNoLabel).Value = prevValue Then
                            ' A label change inside the same group closes the run even though the
                            ' group continues.
                            If Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i + 1, ColNoOFDiffValue).Value = prevValue1 Then
                                lstRowLineNum.Add(i)
                            Else
                                If Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i + 1, ColNoOFDiffValue).Value <> prevValue1 Then
                                    lstRowLineNum.Add(i)
                                    Dim rowStart1 As Integer = lstRowLineNum(0)
                                    Dim colstart1 As Integer = ColNoOFSameValue
                                    Dim rowStart2 As Integer = lstRowLineNum(lstRowLineNum.Count - 1)
                                    Dim colstart2 As Integer = ColNoOFSameValue
                                    Globals.ThisAddIn.Application.Worksheets(sheetName).Range(Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(rowStart1, colstart1), Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(rowStart2, colstart2)).Copy()
                                    Globals.ThisAddIn.Application.Worksheets(newSheetname).Activate()
                                    cnt = cnt + 1
                                    Globals.ThisAddIn.Application.Worksheets(newSheetname).Cells(cnt, 1).Value = prevValue
                                    Globals.ThisAddIn.Application.Worksheets(newSheetname).Cells(cnt, 2).Value = prevValue1
                                    If rb_SparkLine.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(newSheetname).Range("D" & cnt).Select()
                                    ElseIf rb_Chart.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(newSheetname).Range("C" & cnt).Select()

                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                    lstRowLineNum.Clear()
                                    Globals.ThisAddIn.Application.Worksheets(sheetName).Activate()
                                End If
                            End If
                        Else
                            ' A group change closes the run whatever the label does, and the run
                            ' is written under the group and label of its last row.
                            If Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i + 1, ColNoLabel).Value <> prevValue Then
                                lstRowLineNum.Add(i)
                                Dim rowStart1 As Integer = lstRowLineNum(0)
                                Dim colstart1 As Integer = ColNoOFSameValue
                                Dim rowStart2 As Integer = lstRowLineNum(lstRowLineNum.Count - 1)
                                Dim colstart2 As Integer = ColNoOFSameValue
                                Globals.ThisAddIn.Application.Worksheets(sheetName).Range(Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(rowStart1, colstart1), Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(rowStart2, colstart2)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(newSheetname).Activate()
                                cnt = cnt + 1
                                Globals.ThisAddIn.Application.Worksheets(newSheetname).Cells(cnt, 1).Value = prevValue
                                Globals.ThisAddIn.Application.Worksheets(newSheetname).Cells(cnt, 2).Value = prevValue1
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(newSheetname).Range("D" & cnt).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(newSheetname).Range("C" & cnt).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                lstRowLineNum.Clear()
                                Globals.ThisAddIn.Application.Worksheets(sheetName).Activate()
                            End If
                        End If

                    Else
                        ' Without a group-by column, the key is the label column alone. It goes in
                        ' column A, and the trend values start at C for sparklines or at B for a
                        ' chart.
                        prevValue = Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i, ColNoOFDiffValue).Value
                        If Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i + 1, ColNoOFDiffValue).Value = prevValue Then
                            lstRowLineNum.Add(i)
                        Else
                            If Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(i + 1, ColNoOFDiffValue).Value <> prevValue Then
                                lstRowLineNum.Add(i)
                                Dim rowStart1 As Integer = lstRowLineNum(0)
                                Dim colstart1 As Integer = ColNoOFSameValue
                                Dim rowStart2 As Integer = lstRowLineNum(lstRowLineNum.Count - 1)
                                Dim colstart2 As Integer = ColNoOFSameValue
                                Globals.ThisAddIn.Application.Worksheets(sheetName).Range(Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(rowStart1, colstart1), Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(rowStart2, colstart2)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(newSheetname).Activate()
                                cnt = cnt + 1
                                Globals.ThisAddIn.Application.Worksheets(newSheetname).Cells(cnt, 1).Value = prevValue

                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(newSheetname).Range("C" & cnt).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(newSheetname).Range("B" & cnt).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                lstRowLineNum.Clear()
                                Globals.ThisAddIn.Application.Worksheets(sheetName).Activate()

                            End If
                        End If
                    End If

                Next
            End If

            ' The new sheet is activated so the emptiness check and the formatting below apply to
            ' it.
            Globals.ThisAddIn.Application.Worksheets(newSheetname).Activate()
            Try
                ' If no run was written and the sheet has no shapes, a placeholder text is set and
                ' the alert and screen flags are restored. This path returns without calling
                ' EndPrb or closing the form.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange()) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(newSheetname).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            ' Each output row gets one sparkline, placed in the column left empty before the
            ' pasted values.
            If rb_SparkLine.Checked = True Then

                Dim SpkRowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()
                ' ColCount becomes the bottom-right corner of the used range: "$A$1:$F$12" gives
                ' "$F$12" and then "F12". A one-cell used range has no ":", so the index fails and
                ' the catch skips all sparklines.
                Dim ColCount As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    ColCount = Split(ColCount, ":")(1)
                    ColCount = ColCount.Replace("$", "")

                    ' The second Select leaves the sparkline location column as the selection,
                    ' which the formatting block below relies on to find the new group.
                    If rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & ColCount).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & SpkRowCount).Select()
                        If rb_Lines.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & SpkRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="C1:" & ColCount)
                        ElseIf rb_Column.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & SpkRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="C1:" & ColCount)

                        ElseIf rb_winLoss.Checked = True Then
                            ' The win/loss option is drawn with xlSparkColumnStacked100.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & SpkRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & ColCount)
                        End If
                    ElseIf rb_ResultDetails.Checked = True Then
                        ' With a group-by column the sparklines sit in column C and read their
                        ' data from D onward, matching the paste positions above.
                        If gReGroupBy <> "" Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" & ColCount).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & SpkRowCount).Select()
                            If rb_Lines.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & SpkRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="D1:" & ColCount)
                            ElseIf rb_Column.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & SpkRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="D1:" & ColCount)
                            ElseIf rb_winLoss.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & SpkRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="D1:" & ColCount)
                            End If
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & ColCount).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & SpkRowCount).Select()
                            If rb_Lines.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & SpkRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="C1:" & ColCount)
                            ElseIf rb_Column.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & SpkRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="C1:" & ColCount)
                            ElseIf rb_winLoss.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & SpkRowCount).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & ColCount)
                            End If
                        End If
                    End If

                    ' SparklineGroups.Item(1) of the selection is the group just added to the
                    ' selected column. Its series and point markers get fixed theme colour indices
                    ' and tints, and a failure here is swallowed with the rest of the sparkline
                    ' step.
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
            ' All cells of the active output sheet are selected, and each border type, diagonal,
            ' outer edge and inside, is set to no line.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown)

                .LineStyle = Excel.Constants.xlNone

            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp)

                .LineStyle = Excel.Constants.xlNone

            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft)

                .LineStyle = Excel.Constants.xlNone

            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop)

                .LineStyle = Excel.Constants.xlNone

            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom)

                .LineStyle = Excel.Constants.xlNone

            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight)

                .LineStyle = Excel.Constants.xlNone

            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical)

                .LineStyle = Excel.Constants.xlNone

            End With
            With Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal)

                .LineStyle = Excel.Constants.xlNone

            End With
            ' Autofit runs after the sparkline or paste steps, so widths reflect the final
            ' content.
            Globals.ThisAddIn.Application.Worksheets(newSheetname).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(newSheetname).Cells(1, 1).Select()
            ' In chart mode the chart goes either on a copy of the output sheet, when
            ' TrendChartNewsheet is set, or on the output sheet itself.
            If rb_Chart.Checked = True Then
                If TrendChartNewsheet = True Then
                    Dim newChartSheetName As String = ""
                    ' Copy with After places the copy right after the output sheet and makes it
                    ' active, so the rename and the chart below act on the copy.
                    Globals.ThisAddIn.Application.Sheets(newSheetname).Copy(After:=Globals.ThisAddIn.Application.Sheets(newSheetname))
                    Try

                        newChartSheetName = newSheetname & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = newChartSheetName
                    Catch ex As Exception
                        ' If "<name>_Chart" is taken or too long (Excel allows 31 characters), the
                        ' name is shortened to fit with a suffix of the current second, 0 to 59; a
                        ' second failure goes to the outer catch.
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        newChartSheetName = Strings.Left(newSheetname, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = newChartSheetName
                    End Try
                    ' Activating by the final name makes the copy the sheet that the chart code
                    ' below uses.
                    Globals.ThisAddIn.Application.Worksheets(newChartSheetName).Activate()
                End If

                ' The chart source is the active sheet's whole used range; ApplyLayout(1) applies
                ' Excel's first built-in layout to the line chart.
                Dim chartRangeAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(chartRangeAddress).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(chartRangeAddress))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                If TrendChartPositionBelow = False Then
                    ' To the right of the data, the chart spans columns c+1 to c+7 and rows 1 to
                    ' 13: with 5 used columns this is F1:L13. The letters are read from the source
                    ' sheet, but a column letter is the same on any sheet.
                    Dim c As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count()
                    Dim range1 As String = ""
                    Dim range2 As String = ""
                    range1 = Split(Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, c + 1).Address, "$")(1)
                    range2 = Split(Globals.ThisAddIn.Application.Worksheets(sheetName).Cells(1, c + 7).Address, "$")(1)
                    Dim FirstChartRange As Microsoft.Office.Interop.Excel.Range
                    FirstChartRange = Globals.ThisAddIn.Application.ActiveSheet.Range(range1 & "1" & ":" & range2 & "13")
                    Dim chartObj As Microsoft.Office.Interop.Excel.ChartObject
                    ' The active sheet was created empty in this run, so its first chart object is
                    ' the one just added.
                    chartObj = CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Microsoft.Office.Interop.Excel.ChartObject)
                    With chartObj
                        .Top = FirstChartRange(1).Top
                        .Left = FirstChartRange(1).Left
                        .Width = FirstChartRange.Width
                        .Height = FirstChartRange.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    ' Below the data, the chart spans columns A to G from row c+2 to c+15, leaving
                    ' one blank row: with 10 used rows this is A12:G25.
                    Dim c As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()
                    Dim SecondChartRange As Microsoft.Office.Interop.Excel.Range
                    SecondChartRange = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & c + 2 & ":G" & c + 15)
                    Dim chartObj2 As Microsoft.Office.Interop.Excel.ChartObject
                    chartObj2 = CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Microsoft.Office.Interop.Excel.ChartObject)
                    With chartObj2
                        .Top = SecondChartRange(1).Top
                        .Left = SecondChartRange(1).Left
                        .Width = SecondChartRange.Width
                        .Height = SecondChartRange.Height
                    End With
                End If

            End If

            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' Columns 2 to 7 of the active sheet get the Comma style, skipping any column
                ' whose row-1 value is "Count". When the chart went on a copy, the copy is the
                ' active sheet, so only it is styled. Failures are ignored.
                For ColNo = 2 To 7
                    Dim newColCheckString As String = Nothing
                    newColCheckString = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNo).Value
                    If newColCheckString = "Count" Then
                        Continue For
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(ColNo).Select()
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Next
            Catch ex As Exception
            End Try
            ' The outer catch repeats this restore, so any failure also ends with the dialog
            ' closed after its message is shown.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            ' The form is closed only after the output sheet and its chart are in place.
            Me.Close()
        Catch ex As Exception
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            ' Only the exception message is shown, and any sheet added before the failure stays in
            ' the workbook.
            System.Windows.Forms.MessageBox.Show(ex.Message)
            Me.Close()
        End Try
    End Sub


End Class
