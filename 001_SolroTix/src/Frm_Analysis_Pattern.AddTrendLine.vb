' Builds a trend summary from the active Excel sheet. It finds the key and value columns by
' matching header-row text to the form's combo boxes. It sorts the source rows so equal keys sit
' together, then collapses each run of equal keys into one row on a newly added sheet. The source
' sheet is changed in place: the trend column becomes plain values and its rows are re-sorted. The
' code leans on Excel's active sheet and selection, so the order of its Activate and Select calls
' matters. Text compare makes string comparisons here ignore case, including the late-bound ones
' between combo items and cell values, which matches the sort's MatchCase = False.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_Analysis_Pattern
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sorts the active sheet so equal keys sit in adjacent rows, then writes one row per run of
    ''' equal keys to a new sheet: the key or keys first, then that run's trend-column values across
    ''' the row. It then draws those values as sparklines or a chart. Any error ends the run
    ''' quietly (a failed sort says so first), restores the Excel settings and closes the form.
    ''' </summary>
    Protected Sub AddTrendLine()
        ' This outer Try covers the whole run. Any exception that is not swallowed by one of the
        ' inner Try blocks lands in the Catch at the end, which restores ScreenUpdating and
        ' DisplayAlerts and closes the form.
        Try

            ' Both settings stay off until one of the exit paths turns them back on. There are
            ' three such paths: the normal end, the outer Catch, and the early "No Records
            ' available" return.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False


            ' The source sheet's name is captured before Worksheets.Add, because adding a sheet
            ' makes the new sheet active. From then on, ActiveSheet no longer means the source
            ' sheet.
            Dim ActiveSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name

            ' The used-range row and column counts are treated as the last row and column indices.
            ' That holds only when the data starts in cell A1 with headers in row 1.
            Dim OldLastRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim OldLastColumn As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count


            ' Despite their names, these three counters hold column numbers, not row counts.
            ' SheetPrimaryRowCount is the primary key column, SheetReGroupByRowCount is the
            ' trend-value column, and LastWorkingRowCount is the regroup key column. Each stays 0
            ' if its header is not found.
            Dim SheetPrimaryRowCount As Integer = 0
            Dim SheetReGroupByRowCount As Integer = 0
            Dim LastWorkingRowCount As Integer = 0
            Dim SheetTrendLineRowCount As Integer = 0

            ' The new sheet is placed right after the source sheet and becomes the active sheet,
            ' so the rename below acts on it.
            Globals.ThisAddIn.Application.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveSheet)

            Dim TargetSheetName As String = ""
            ' The lookup key is "TrendLines_" followed by either GFName or the source sheet name,
            ' depending on TrendLineStatus. The value returned by ListOfSheetNames is used as the
            ' new sheet's name.
            If (GlobalVariable1.TrendLineStatus = True) Then
                TargetSheetName = GlobalVariable1.ListOfSheetNames("TrendLines_" & GlobalVariable1.GFName)
            Else
                TargetSheetName = GlobalVariable1.ListOfSheetNames("TrendLines_" & ActiveSheetName)
            End If
            ' Renaming can fail, for example when the name is already taken. In that case the
            ' error is ignored and the sheet keeps the name Excel gave it.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = TargetSheetName
            Catch ex As Exception

            End Try

            ' The name is read back from the sheet itself rather than taken from TargetSheetName.
            ' This way, every later reference uses the name the sheet really has, even when the
            ' rename failed.
            Dim TrendLineSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim PrimaryFieldColumn As String = ""
            Dim FurnitureFieldColumn As String = ""
            Dim ReGroupByColumn As String = ""
            Dim TabNowName As String = ""

            ' This loop scans header row 1 once and resolves all three columns in the same pass.
            ' If a header text appears more than once, the rightmost match wins, because each
            ' later match overwrites the earlier one.
            For i As Integer = 1 To OldLastColumn


                ' Cbo_AnalysisFld selects the primary key column; each distinct value in it
                ' becomes one output row.
                If Cbo_AnalysisFld.SelectedItem = Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(1, i).Value Then

                    SheetPrimaryRowCount = i
                    ' A header cell's address looks like "$AB$1". Splitting it on "$" gives "",
                    ' "AB" and "1", so element 1 is the column letter (here "AB").
                    PrimaryFieldColumn = Split(Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(1, i).Address, "$")(1)

                End If

                ' cboAnalysisField selects the column whose values are laid out across each output
                ' row and then plotted.
                If cboAnalysisField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(1, i).Value Then


                    SheetReGroupByRowCount = i
                    FurnitureFieldColumn = Split(Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(1, i).Address, "$")(1)

                End If

                ' The optional regroup column adds a second key. When gReGroupBy is empty, both
                ' the sort and the run detection use the primary key alone.
                If GlobalVariable1.gReGroupBy <> "" Then
                    ' Square brackets are stripped before comparing with the header, so "[Region]"
                    ' matches a header cell holding "Region".
                    Dim ReGroupByNameB As String = GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")
                    If ReGroupByNameB = Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(1, i).Value Then


                        LastWorkingRowCount = i
                        ReGroupByColumn = Split(Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(1, i).Address, "$")(1)

                    End If


                End If

            Next


            ' The source sheet is made active again. The UsedRange read on the next line, the
            ' Select calls, and the unqualified Application.Range used in SetRange all depend on
            ' the source being the active sheet.
            Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Activate()

            ' The used range is captured here, before the sort, and its address becomes the sort
            ' range. Row 1 is part of that range but is kept in place by Header = xlYes.
            Dim ActiveSheetValueRange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Dim ActiveSheetaddress As String


            ' Copying the trend column and pasting it back onto itself as values replaces any
            ' formulas with their results. The later paste uses xlPasteAll with transpose, so this
            ' means only values, not formulas, are carried to the trend sheet. Any failure here is
            ' ignored.
            Try
                Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Columns(FurnitureFieldColumn & ":" & FurnitureFieldColumn).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Columns(FurnitureFieldColumn & ":" & FurnitureFieldColumn).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

            Catch ex As Exception

            End Try

            ' The used-range address comes back absolute, for example "$A$1:$H$200". Removing
            ' every "$" gives "A1:H200" for SetRange.
            ActiveSheetaddress = ActiveSheetValueRange.Address(ReferenceStyle:= _
                Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1)

            ActiveSheetaddress = ActiveSheetaddress.ToString().Replace("$", "")
            Try


                ' The sort only runs when one of the two primary-order options is checked. If
                ' neither is checked, the rows are grouped in whatever order they already have, so
                ' equal keys that are not adjacent produce separate output rows.
                If rb_PriAscending.Checked Then
                    ' Clearing first drops any sort fields left on this sheet by an earlier sort.
                    ' Without this, those old keys would be applied together with the new ones.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActiveSheetName).Sort.SortFields.Clear()

                    If GlobalVariable1.gReGroupBy <> "" Then

                        Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Columns(ReGroupByColumn & ":" & ReGroupByColumn).Select()
                        ' Sort keys are added in priority order: the regroup column first, then
                        ' the primary column, then optionally the trend column. Each key range
                        ' starts at row 2, so the header is not used as a key.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActiveSheetName).Sort.SortFields.Add(Key:= _
                            Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(ReGroupByColumn & "2:" & ReGroupByColumn & CStr(OldLastRow)), SortOn:= _
                            Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:= _
                            Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    Else
                        Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Columns(PrimaryFieldColumn & ":" & PrimaryFieldColumn).Select()

                    End If

                    ' The primary key always takes part in the sort. With a regroup column it
                    ' becomes the second key, so rows are grouped by regroup value and then by
                    ' primary value within each group.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActiveSheetName).Sort.SortFields.Add(Key:= _
                        Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(PrimaryFieldColumn & "2:" & PrimaryFieldColumn & CStr(OldLastRow)), SortOn:= _
                        Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:= _
                        Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)

                    ' The trend column is a third key that only orders values within a run. If
                    ' neither trend-order option is checked, no third key is added.
                    If rb_TrColAsc.Checked Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActiveSheetName).Sort.SortFields.Add(Key:= _
                                           Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(FurnitureFieldColumn & "2:" & FurnitureFieldColumn & CStr(OldLastRow)), SortOn:= _
                                           Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:= _
                                           Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActiveSheetName).Sort.SortFields.Add(Key:= _
                                              Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(FurnitureFieldColumn & "2:" & FurnitureFieldColumn & CStr(OldLastRow)), SortOn:= _
                                              Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, DataOption:= _
                                              Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)


                    End If

                    ' Apply runs the keys added above over the whole captured used range. Header =
                    ' xlYes keeps row 1 out of the sort.
                    With Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Sort
                        ' Application.Range with no sheet resolves against the active sheet. It
                        ' reaches the source here only because the source was activated earlier.
                        .SetRange(Globals.ThisAddIn.Application.Range(ActiveSheetaddress))
                        .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Microsoft.Office.Interop.Excel.Constants.xlTopToBottom
                        .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked Then
                    ' The descending branch mirrors the ascending one. Here the regroup and
                    ' primary keys sort in descending order, while the trend key still follows its
                    ' own option.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActiveSheetName).Sort.SortFields.Clear()


                    If GlobalVariable1.gReGroupBy <> "" Then
                        Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Columns(ReGroupByColumn & ":" & ReGroupByColumn).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActiveSheetName).Sort.SortFields.Add(Key:= _
                            Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(ReGroupByColumn & "2:" & ReGroupByColumn & CStr(OldLastRow)), SortOn:= _
                            Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, DataOption:= _
                            Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    Else
                        Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Columns(PrimaryFieldColumn & ":" & PrimaryFieldColumn).Select()

                    End If

                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActiveSheetName).Sort.SortFields.Add(Key:= _
                        Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(PrimaryFieldColumn & "2:" & PrimaryFieldColumn & CStr(OldLastRow)), SortOn:= _
                        Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, DataOption:= _
                        Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)

                    If rb_TrColAsc.Checked Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActiveSheetName).Sort.SortFields.Add(Key:= _
                                           Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(FurnitureFieldColumn & "2:" & FurnitureFieldColumn & CStr(OldLastRow)), SortOn:= _
                                           Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:= _
                                           Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ActiveSheetName).Sort.SortFields.Add(Key:= _
                                              Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(FurnitureFieldColumn & "2:" & FurnitureFieldColumn & CStr(OldLastRow)), SortOn:= _
                                              Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlDescending, DataOption:= _
                                              Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)


                    End If

                    With Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(ActiveSheetaddress))
                        .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Microsoft.Office.Interop.Excel.Constants.xlTopToBottom
                        .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If

                ' Selecting A1 leaves the source sheet with a single-cell selection once the sort
                ' is done.
                Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(1, 1).Select()
            Catch ex As Exception
                ' Unsorted rows would split equal keys into several trend rows, so the user is told,
                ' the run stops here and the trend sheet is left active for the caller's AdditionalOptions.
                GlobalVariable1.EndPrb()
                MessageBox.Show("Unable to sort the data for the trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Activate()
                ' The rethrow is caught by the outer Catch. That Catch calls EndPrb again, turns
                ' the Excel settings back on and closes the form.
                Throw
            End Try

            ' These hold the state for the run-detection loop below. MyTrendLineAnalysis is the
            ' current key, MyArray holds the row numbers of the open run, i1 is the last row
            ' written on the trend sheet, and TabNowCur is the primary key when regrouping.
            Dim MyTrendLineAnalysis As String = ""

            Dim MyArray As New List(Of Integer)
            Dim i1 As Integer = 0
            Dim TabNowCur As String = ""

            ' Each row is compared with the row after it, and a run is written out when the next
            ' row's key differs. At the last data row, row j+1 lies below the data, so a non-empty
            ' key there differs and the final run is written. Example: keys A, A, A, B in rows 2
            ' to 5. Rows 2 to 4 form one run, written at j = 4, and row 5 is written at j = 5.
            For j As Integer = 2 To OldLastRow

                If GlobalVariable1.gReGroupBy <> "" Then


                    ' In regroup mode the regroup value is the outer key and the primary value is
                    ' the inner key. A run continues only while both match the next row.
                    MyTrendLineAnalysis = Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(j, LastWorkingRowCount).Value


                    TabNowCur = Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(j, SheetPrimaryRowCount).Value

                    If MyTrendLineAnalysis = Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(j + 1, LastWorkingRowCount).Value Then
                        If TabNowCur = Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(j + 1, SheetPrimaryRowCount).Value Then

                            ' Both keys match the next row, so the row joins the open run and
                            ' nothing is written yet.
                            MyArray.Add(j)

                        Else
                            ' The regroup key matches but the primary key changes, so the run ends
                            ' at row j.
                            If TabNowCur <> Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(j + 1, SheetPrimaryRowCount).Value Then
                                MyArray.Add(j)

                                ' Because the rows are sorted, the run's rows are contiguous.
                                ' Copying from the first to the last listed row takes exactly that
                                ' run's trend values.
                                Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(MyArray(0), SheetReGroupByRowCount), Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(MyArray(MyArray.Count - 1), SheetReGroupByRowCount)).Copy()

                                ' Range.Select only works on the active sheet, so the trend sheet
                                ' must be activated before its target cell is selected.
                                Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Activate()

                                i1 += 1

                                ' In regroup mode the output row holds the regroup key in A and
                                ' the primary key in B. The values start at D when sparklines are
                                ' chosen, leaving C for the sparkline, and at C when a chart is
                                ' chosen.
                                Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Cells(i1, 1).Value = MyTrendLineAnalysis
                                Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Cells(i1, 2).Value = TabNowCur

                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Range("D" & CStr(i1)).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Range("C" & CStr(i1)).Select()
                                End If


                                ' Transposing turns the copied column into a row. For example,
                                ' three values from rows 2 to 4 pasted at D1 fill D1:F1. Rows with
                                ' more values reach further right, so the trend sheet's width
                                ' follows the longest run.
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Operation:=Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False,
                                       Transpose:=True)


                                ' Turning off cut-copy mode ends the copy of the source range
                                ' before the next run is copied.
                                Globals.ThisAddIn.Application.CutCopyMode = False

                                ' Clearing the row list starts the next run empty. Without it, the
                                ' next copy would begin at this run's first row.
                                MyArray.Clear()


                                ' The source sheet is made active again before the loop moves on
                                ' to the next row.
                                Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Activate()

                            End If

                        End If

                    Else
                        ' The regroup key changes at the next row, which ends the run whatever the
                        ' primary key does. This branch writes the same layout as the branch
                        ' above.
                        If MyTrendLineAnalysis <> Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(j + 1, LastWorkingRowCount).Value Then
                            MyArray.Add(j)

                            Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(MyArray(0), SheetReGroupByRowCount), Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(MyArray(MyArray.Count - 1), SheetReGroupByRowCount)).Copy()

                            Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Activate()

                            i1 += 1

                            Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Cells(i1, 1).Value = MyTrendLineAnalysis
                            Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Cells(i1, 2).Value = TabNowCur


                            If rb_SparkLine.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Range("D" & CStr(i1)).Select()
                            ElseIf rb_Chart.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Range("C" & CStr(i1)).Select()
                            End If

                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Operation:=Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False,
                                                                       Transpose:=True)


                            Globals.ThisAddIn.Application.CutCopyMode = False

                            MyArray.Clear()

                            Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Activate()

                        End If

                    End If

                Else

                    ' Without a regroup column, the primary key alone defines each run.
                    MyTrendLineAnalysis = Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(j, SheetPrimaryRowCount).Value

                    If MyTrendLineAnalysis = Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(j + 1, SheetPrimaryRowCount).Value Then
                        MyArray.Add(j)
                    Else
                        If MyTrendLineAnalysis <> Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(j + 1, SheetPrimaryRowCount).Value Then
                            MyArray.Add(j)

                            Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Range(Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(MyArray(0), SheetReGroupByRowCount), Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(MyArray(MyArray.Count - 1), SheetReGroupByRowCount)).Copy()

                            Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Activate()

                            i1 += 1

                            ' Here only the key is written, in column A. The values start at C
                            ' when sparklines are chosen, leaving B for the sparkline, and at B
                            ' when a chart is chosen.
                            Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Cells(i1, 1).Value = MyTrendLineAnalysis

                            If rb_SparkLine.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Range("C" & CStr(i1)).Select()
                            ElseIf rb_Chart.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Range("B" & CStr(i1)).Select()
                            End If


                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Operation:=Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False,
                                                                       Transpose:=True)


                            Globals.ThisAddIn.Application.CutCopyMode = False

                            MyArray.Clear()

                            Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Activate()

                        End If

                    End If

                End If

            Next

            ' From here on, the trend sheet is the active sheet, and every ActiveSheet reference
            ' below means the trend sheet or, later, its chart copy.
            Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Activate()
            Try
                ' An empty trend sheet with no shapes means no run was written. The message is put
                ' in A1, the settings are restored and the method returns early. This path neither
                ' calls EndPrb nor closes the form. Errors in the check itself are ignored.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            If rb_SparkLine.Checked = True Then

                ' The output starts in row 1, so the used-row count equals the number of trend
                ' rows written. For example, 12 runs give RowNumbers = 12.
                Dim RowNumbers As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim UsedRangeField As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

                Try
                    ' An address like "$A$1:$F$12" yields "F12", the bottom-right corner of the
                    ' data, which ends the sparkline source range. A single-cell used range has no
                    ' ":", so this line throws and the catch skips all sparkline work.
                    UsedRangeField = Split(UsedRangeField, ":")(1)
                    UsedRangeField = UsedRangeField.Replace("$", "")

                    If GlobalVariable1.gReGroupBy <> "" Then

                        Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" & UsedRangeField).Select()
                        ' The second Select replaces the first one. This leaves the sparkline
                        ' location cells selected, and the styling below reads the group through
                        ' Selection.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & CStr(RowNumbers)).Select()

                        If rb_Lines.Checked = True Then
                            ' Location C1:Cn is paired with source D1:corner, so each location
                            ' cell plots the values on its own row. Shorter rows contribute blank
                            ' cells on their right.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & CStr(RowNumbers)).SparklineGroups.Add(Microsoft.Office.Interop.Excel.XlSparkType.xlSparkLine, "D1:" & UsedRangeField)
                        ElseIf rb_Column.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & CStr(RowNumbers)).SparklineGroups.Add(Microsoft.Office.Interop.Excel.XlSparkType.xlSparkColumn, "D1:" & UsedRangeField)
                        ElseIf rb_winLoss.Checked = True Then
                            ' xlSparkColumnStacked100 is the enum member Excel uses for win/loss
                            ' sparklines. If none of the three types is checked, no group is
                            ' added, and the first Item(1) below throws into the catch.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & CStr(RowNumbers)).SparklineGroups.Add(Microsoft.Office.Interop.Excel.XlSparkType.xlSparkColumnStacked100, "D1:" & UsedRangeField)
                        End If

                    Else
                        ' Without a regroup column, every range shifts one column left: the
                        ' location is column B and the source starts at C.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & UsedRangeField).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & CStr(RowNumbers)).Select()

                        If rb_Lines.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & CStr(RowNumbers)).SparklineGroups.Add(Microsoft.Office.Interop.Excel.XlSparkType.xlSparkLine, "C1:" & UsedRangeField)
                        ElseIf rb_Column.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & CStr(RowNumbers)).SparklineGroups.Add(Microsoft.Office.Interop.Excel.XlSparkType.xlSparkColumn, "C1:" & UsedRangeField)
                        ElseIf rb_winLoss.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & CStr(RowNumbers)).SparklineGroups.Add(Microsoft.Office.Interop.Excel.XlSparkType.xlSparkColumnStacked100, "C1:" & UsedRangeField)
                        End If

                    End If
                    ' Set series color.
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5 'xlThemeColorAccent1

                    ' TintAndShade runs from -1 to 1. Negative values darken the theme color and
                    ' positive values lighten it, so the series and markers come out darker than
                    ' the accent while the first and last points come out lighter.
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262


                    ' Set negative color.

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = 6

                    ' Only the group just created is styled; Item(1) on the selected location
                    ' cells refers to it.
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.TintAndShade = 0


                    ' Set marker color.

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.ThemeColor = 5

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.TintAndShade = -0.499984740745262


                    ' Set high-point color.

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.ThemeColor = 5

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.TintAndShade = 0


                    ' Set low-point color.

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.ThemeColor = 5

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.TintAndShade = 0


                    ' Set first-point color.

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.ThemeColor = 5

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.TintAndShade = 0.399975585192419


                    ' Set last-point color.

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.ThemeColor = 5

                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.TintAndShade = 0.399975585192419

                Catch ex As Exception

                End Try
            End If

            ' Selecting every cell of the trend sheet lets the border lines below act on the whole
            ' sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

            ' All border styles are removed. xlPasteAll carries the source cells' borders across
            ' with the values, and this clears them from the trend sheet.
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Microsoft.Office.Interop.Excel.Constants.xlNone


            '' AutoFit column
            Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Columns.AutoFit()

            ' Selecting A1 drops the whole-sheet selection. The chart code below then starts from
            ' a single cell.
            Globals.ThisAddIn.Application.Worksheets(TrendLineSheetName).Cells(1, 1).Select()

            Dim ChartRangeB As String = ""

            ' In chart mode the chart goes either onto a copy of the trend sheet or onto the trend
            ' sheet itself. Either way it lands on whichever sheet is active.
            If rb_Chart.Checked = True Then
                If GlobalVariable1.TrendChartNewsheet = True Then
                    Dim TrendSheetChartBPos As String = ""

                    ' The copy is placed after the trend sheet and becomes the active sheet, so
                    ' the rename and the chart below act on the copy.
                    Globals.ThisAddIn.Application.Sheets(TrendLineSheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(TrendLineSheetName))
                    Try
                        ' The first choice is the trend sheet's name plus "_Chart". This rename
                        ' fails if the name is taken or longer than Excel's 31-character limit.
                        TrendSheetChartBPos = TrendLineSheetName & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = TrendSheetChartBPos
                    Catch ex As Exception
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        ' The fallback adds the current second to the suffix and cuts the base
                        ' name so the total fits in 31 characters. For example, suffix "_Chart7"
                        ' has 7 characters, so at most 24 characters of the base name are kept. If
                        ' this rename also fails, the outer Catch ends the run.
                        TrendSheetChartBPos = Strings.Left(TrendLineSheetName, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = TrendSheetChartBPos
                    End Try

                    Globals.ThisAddIn.Application.Worksheets(TrendSheetChartBPos).Activate()
                End If


                ' The whole used range becomes the chart source, including the key columns in A,
                ' and B when regrouping. In chart mode the values start right after the keys, so
                ' there is no empty column between them.
                ChartRangeB = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

                Globals.ThisAddIn.Application.ActiveSheet.Range(ChartRangeB).Select()
                ' AddChart.Select makes the new chart the ActiveChart, which the next three lines
                ' set up. Layout 1 is applied after the data source is set.
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()

                Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(ChartRangeB))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                If GlobalVariable1.TrendChartPositionBelow = False Then
                    ' To the right, the chart spans the seven columns just past the data, over
                    ' rows 1 to 13. For example, data through F (6 columns) gives G1:M13.
                    Dim A As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim PrimaryCellAddress As String = ""
                    Dim FurnitureCellAddress As String = ""

                    ' Only the column letter is kept from this address. Because a column letter
                    ' does not depend on the sheet, reading it from the source sheet still gives
                    ' the right letter for the active sheet.
                    PrimaryCellAddress = Split(Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(1, A + 1).Address, "$")(1)

                    FurnitureCellAddress = Split(Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Cells(1, A + 7).Address, "$")(1)

                    Dim MyNewRange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(PrimaryCellAddress & "1:" & FurnitureCellAddress & "13")
                    ' The sheet is newly made or copied before any chart was added, so the chart
                    ' just created is its first chart object.
                    Dim MyChart As Microsoft.Office.Interop.Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)

                    With MyChart
                        .Top = MyNewRange(1).Top
                        .Left = MyNewRange(1).Left
                        .Width = MyNewRange.Width
                        .Height = MyNewRange.Height
                    End With


                ElseIf GlobalVariable1.TrendChartPositionBelow = True Then

                    ' Below the data, the chart covers columns A to G and starts one blank row
                    ' under the last data row. For example, 10 data rows give A12:G25, which is 14
                    ' rows tall.
                    Dim A As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                    Dim MyNewRange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & CStr(A + 2) & ":G" & CStr(A + 15))
                    Dim MyChart As Microsoft.Office.Interop.Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)

                    With MyChart
                        .Top = MyNewRange(1).Top
                        .Left = MyNewRange(1).Left
                        .Width = MyNewRange.Width
                        .Height = MyNewRange.Height
                    End With
                End If

            End If

            ''auto format 
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Comma style is set on columns 2 to 7 of the active sheet, skipping any column
                ' whose row-1 cell reads "Count" (in any case, because of text compare). Row 1 of
                ' this sheet holds the first trend row, not a header. Columns past G keep their
                ' format, and errors are ignored.
                For i As Integer = 2 To 7
                    Dim OperationTitle As String = Nothing

                    OperationTitle = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value

                    If OperationTitle = "Count" Then
                    Else

                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select
                    End If

                Next
            Catch es As Exception

            End Try
            '''end format

            GlobalVariable1.EndPrb()
            ' On the normal path, EndPrb runs first, then both Excel settings are turned back on
            ' before the form closes.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Close()
        Catch ex As Exception
            ' This mirrors the normal ending so that Excel is never left with screen updating or
            ' alerts off after a failure. Any output written before the error stays in the
            ' workbook.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Close()
        End Try

    End Sub

End Class
