' Builds a trend sheet from the active worksheet. It finds the columns chosen in the form's combo
' boxes by matching row-1 headers, then sorts the source data so that equal keys sit in
' consecutive rows. It walks those rows and writes each run of equal keys as one row on a new
' sheet: the key goes in column A, the analysis value goes in B when grouping, and the run's
' analysis-column values are spread across the rest of the row. Depending on the radio buttons, it
' then adds a sparkline group beside those rows, or a line chart on that sheet or on a copy of it,
' and formats the result. Screen updating and alerts are off for the whole run and are restored on
' every exit; the form closes at the normal end and after an error. Option Compare Text makes the
' header matches, the run comparisons and the Count check case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing, so its results exist only in the workbook. Its
    ''' settings come from the form's controls and from gReGroupBy, TrendLineStatus,
    ''' TrendChartNewsheet and TrendChartPositionBelow. It works on whichever sheet is active when
    ''' called, and that sheet must hold headers in row 1 and data from row 2.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' Both flags are restored in the no-records exit, at the normal end and in the outer
            ' catch, so any new exit path has to restore them as well.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The source sheet is remembered by name because the active sheet changes below; every
            ' later read of the data goes through this name.
            Dim strCurWorSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' These are counts of the used range, so they equal the last row and column only when
            ' the used range starts at A1; the header scan, the sort keys and the run walk all
            ' depend on that.
            Dim TotRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim TotCols As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            ' Although the names say row, AnalysisRow, groupingRow and SumRow hold column numbers
            ' found by the header scan, as AnalysisCol does; zero means no header matched.
            Dim AnalysisRow As Integer = 0
            Dim AnalysisCol As Integer = 0
            Dim groupingRow As Integer = 0

            Dim SumRow As Integer = 0

            ' Passing only the After argument inserts the new sheet right after the source and
            ' makes it active, which the rename below relies on.
            Globals.ThisAddIn.Application.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveSheet)

            Dim strTrendSht As String = ""
            ' When TrendLineStatus is True, the base name comes from the first table of cDs rather
            ' than from the source sheet; ListOfSheetNames turns that base into the name that is
            ' tried.
            If TrendLineStatus = True Then
                strTrendSht = ListOfSheetNames("TrendLines_" & cDs.Tables(0).TableName)
            Else
                strTrendSht = ListOfSheetNames("TrendLines_" & strCurWorSheet)
            End If

            ' A failed rename is ignored and leaves Excel's default name, which is why strNewSheet
            ' reads the name back instead of assuming strTrendSht.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = strTrendSht
            Catch ex As Exception

            End Try

            Dim strNewSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' These hold column letters for the matched headers and stay empty when no header
            ' matches; an empty letter makes the later Columns and Range text invalid, so those
            ' calls throw.
            Dim StartCellAddr As String = ""
            Dim AnalysisFldCol As String = ""
            Dim groupingFldCol As String = ""

            Dim SumColAddress As String = ""
            ' Scans row 1 of the source once and tests each header against four choices. A header
            ' that appears twice resolves to its last column, because later matches overwrite
            ' earlier ones. The letter comes from splitting an address such as $D$1 on $, which
            ' gives an empty string, D and 1, so index 1 is D.
            For cCol As Integer = 1 To TotCols
                ' Cbo_AnalysisFld selects the key column for Details mode, while cboAnalysisField,
                ' tested next, selects the column whose values are copied into every output row.
                If Cbo_AnalysisFld.SelectedItem = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, cCol).Value Then
                    AnalysisRow = cCol
                    StartCellAddr = Split(Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, cCol).Address, "$")(1)
                End If
                If cboAnalysisField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, cCol).Value Then
                    AnalysisCol = cCol
                    AnalysisFldCol = Split(Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, cCol).Address, "$")(1)
                End If
                If gReGroupBy <> "" Then
                    ' Square brackets are removed from gReGroupBy so that a value such as [Region]
                    ' matches the header text Region.
                    Dim GroupByField As String = gReGroupBy.Replace("[", "").Replace("]", "")
                    If GroupByField = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, cCol).Value Then
                        groupingRow = cCol
                        groupingFldCol = Split(Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, cCol).Address, "$")(1)
                    End If
                End If
                ' cb_SummaryCol selects the key column used in Summary mode.
                If cb_SummaryCol.SelectedItem = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, cCol).Value Then
                    SumRow = cCol
                    SumColAddress = Split(Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, cCol).Address, "$")(1)
                End If

            Next

            ' The source sheet is reactivated because the new sheet became active at the Add, and
            ' the Select calls below only work on the active sheet.
            Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Activate()
            ' Captures the source's used range before anything changes; its address becomes the
            ' block that the sort rearranges.
            Dim trendRang As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Try
                ' Copying the analysis column and pasting values back onto itself replaces any
                ' formulas there with their current results, so the later PasteAll copies of this
                ' column carry values. Errors here, such as an empty column letter, are ignored.
                Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Columns(AnalysisFldCol & ":" & AnalysisFldCol).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Columns(AnalysisFldCol & ":" & AnalysisFldCol).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception

            End Try

            ' Removing the $ signs turns an address such as $A$1:$F$120 into A1:F120, which
            ' SetRange resolves on the active source sheet.
            Dim SortAddress As String = trendRang.Address.ToString
            SortAddress = SortAddress.Replace("$", "")

            Try
                ' Sort keys take precedence in the order they are added. First comes the Details
                ' key (the grouping column, when gReGroupBy is set, then the Cbo_AnalysisFld
                ' column) or the Summary column. Then the cboAnalysisField column can follow in
                ' its own direction. Putting equal keys in adjacent rows is what lets the run walk
                ' below collect each group in one pass. If neither primary direction is checked,
                ' no sort runs.
                If rb_PriAscending.Checked = True Then
                    ' Clearing first drops keys left from any earlier sort on this sheet, which
                    ' would otherwise be applied ahead of the new ones.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort.SortFields.Clear
                    If rb_ResultDetails.Checked = True Then
                        If gReGroupBy <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Columns(groupingFldCol & ":" & groupingFldCol).Select()
                            With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort
                                ' Key ranges start at row 2 so the header is not a key; the Header
                                ' setting below also keeps row 1 out of the sorted block.
                                .SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(groupingFldCol & "2:" & groupingFldCol & CStr(TotRows)), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                            End With
                        Else
                            Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Columns(StartCellAddr & ":" & StartCellAddr).Select()
                        End If
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort
                            ' This key is added with or without grouping, so with gReGroupBy set
                            ' the rows sort by group first and then by the analysis field.
                            .SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(StartCellAddr & "2:" & StartCellAddr & CStr(TotRows)), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                        End With
                    ElseIf rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Columns(SumColAddress & ":" & SumColAddress).Select()
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort
                            .SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(SumColAddress & "2:" & SumColAddress & CStr(TotRows)), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                        End With
                    End If
                    ' The secondary direction is independent of the primary one; with neither of
                    ' these options checked, only the primary keys apply.
                    If rb_TrColAsc.Checked = True Then
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort
                            .SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(AnalysisFldCol & "2:" & AnalysisFldCol & CStr(TotRows)), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                        End With
                    ElseIf rb_TrColDesc.Checked = True Then
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort
                            .SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(AnalysisFldCol & "2:" & AnalysisFldCol & CStr(TotRows)), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                        End With
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Sort
                        ' SetRange covers the whole used block so entire rows move together,
                        ' keeping each key beside its analysis value.
                        .SetRange(Globals.ThisAddIn.Application.Range(SortAddress))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    ' Uses the same key sequence as the ascending branch, with the primary keys
                    ' descending; the secondary key still follows its own radio buttons.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort.SortFields.Clear
                    If rb_ResultDetails.Checked = True Then
                        If gReGroupBy <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Columns(groupingFldCol & ":" & groupingFldCol).Select()
                            With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort
                                .SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(groupingFldCol & "2:" & groupingFldCol & CStr(TotRows)), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                            End With
                        Else
                            Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Columns(StartCellAddr & ":" & StartCellAddr).Select()
                        End If
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort
                            .SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(StartCellAddr & "2:" & StartCellAddr & CStr(TotRows)), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                        End With
                    ElseIf rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Columns(SumColAddress & ":" & SumColAddress).Select()
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort
                            .SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(SumColAddress & "2:" & SumColAddress & CStr(TotRows)), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                        End With
                    End If
                    If rb_TrColAsc.Checked = True Then
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort
                            .SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(AnalysisFldCol & "2:" & AnalysisFldCol & CStr(TotRows)), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                        End With
                    ElseIf rb_TrColDesc.Checked = True Then
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strCurWorSheet).Sort
                            .SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(AnalysisFldCol & "2:" & AnalysisFldCol & CStr(TotRows)), SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                        End With
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(SortAddress))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                ' A sort error leaves the trend sheet active and ends the run in the outer catch,
                ' which tells the user, since unsorted rows would split the runs.
                Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, 1).Select()
            Catch ex As Exception
                Globals.ThisAddIn.Application.Worksheets(strNewSheet).Activate()
                Throw
            End Try


            ' Each key is converted to text when stored here and then compared with the raw value
            ' of the next row's cell.
            Dim MaxVal As String = ""
            ' Holds the source row numbers of the run being collected; only its first and last
            ' entries are used, as the run's bounds, and it is cleared after each run is written.
            Dim ListOfMax As New List(Of Integer)

            ' Counts output rows written so far; each written run increments it, so runs land in
            ' rows 1, 2, 3 and onward of the trend sheet with no header row.
            Dim m_CurRow As Integer = 0
            If rb_ResultsSummary.Checked = True Then
                ' Each row is compared with the row below: while they match, the row joins the
                ' run, and at the first difference the run is closed and written out. The last row
                ' is compared with the empty row past the data, so a final non-blank key still
                ' closes its run. With keys A, A, B, B, B in rows 2 to 6 and analysis values 10 to
                ' 50, output row 1 is A, 10, 20 and output row 2 is B, 30, 40, 50.
                For Rw As Integer = 2 To TotRows
                    MaxVal = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw, SumRow).Value
                    If MaxVal = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw + 1, SumRow).Value Then
                        ListOfMax.Add(Rw)
                    Else
                        If MaxVal <> Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw + 1, SumRow).Value Then
                            ' The closing row is added before the copy, so the range runs from the
                            ' run's first row through this one.
                            ListOfMax.Add(Rw)
                            ' The copied block is always the cboAnalysisField column between the
                            ' run's first and last rows, whichever column supplied the key.
                            With Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(ListOfMax(0), AnalysisCol), Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(ListOfMax(ListOfMax.Count - 1), AnalysisCol))
                                'Copy data from the Analysis Column into the Trend Analysis Sheet
                                .Copy()
                                ' Select requires the target sheet to be active, so the trend
                                ' sheet is activated for the paste and the source is reactivated
                                ' afterwards for the next comparison.
                                Globals.ThisAddIn.Application.Worksheets(strNewSheet).Activate()
                                m_CurRow += 1
                                Globals.ThisAddIn.Application.Worksheets(strNewSheet).Cells(m_CurRow, 1).Value = MaxVal
                                ' In sparkline mode column B is left empty for the sparkline and
                                ' the data starts in C; in chart mode the data starts right after
                                ' the key, in B.
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(strNewSheet).Range("C" & CStr(m_CurRow)).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(strNewSheet).Range("B" & CStr(m_CurRow)).Select()
                                End If
                                ' Transpose turns the vertical run into one row, so a run of n
                                ' source rows fills n cells to the right of the selected cell,
                                ' carrying formats along with the values.
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                'Clear the Arraylist
                                ListOfMax.Clear()
                                Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Activate()
                            End With
                        End If
                    End If
                Next

            ElseIf rb_ResultDetails.Checked = True Then
                ' Holds the current row's Cbo_AnalysisFld value, which is written to column B of
                ' each output row when grouping.
                Dim vMaxVal As String = ""
                For Rw As Integer = 2 To TotRows
                    ' With grouping, a run ends when either the group value or the Cbo_AnalysisFld
                    ' value changes on the next row, so each output row stands for one pair of
                    ' group and analysis value. Rows (East, 1), (East, 1), (East, 2), (West, 2)
                    ' give three output rows: East 1 with two values, East 2 with one value and
                    ' West 2 with one value.
                    If gReGroupBy <> "" Then
                        MaxVal = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw, groupingRow).Value
                        vMaxVal = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw, AnalysisRow).Value
                        If MaxVal = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw + 1, groupingRow).Value Then
                            If vMaxVal = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw + 1, AnalysisRow).Value Then
                                ListOfMax.Add(Rw)
                            Else
                                If vMaxVal <> Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw + 1, AnalysisRow).Value Then
                                    ListOfMax.Add(Rw)
                                    With Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(ListOfMax(0), AnalysisCol), Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(ListOfMax(ListOfMax.Count - 1), AnalysisCol))
                                        'Copy data from the Analysis Column into the Trend Analysis Sheet
                                        .Copy()
                                        Globals.ThisAddIn.Application.Worksheets(strNewSheet).Activate()
                                        m_CurRow += 1
                                        ' Grouped output puts the group in A and the analysis
                                        ' value in B, so the data starts in D in sparkline mode,
                                        ' leaving C for the sparkline, or in C in chart mode.
                                        Globals.ThisAddIn.Application.Worksheets(strNewSheet).Cells(m_CurRow, 1).Value = MaxVal
                                        Globals.ThisAddIn.Application.Worksheets(strNewSheet).Cells(m_CurRow, 2).Value = vMaxVal
                                        If rb_SparkLine.Checked = True Then
                                            Globals.ThisAddIn.Application.Worksheets(strNewSheet).Range("D" & CStr(m_CurRow)).Select()
                                        ElseIf rb_Chart.Checked = True Then
                                            Globals.ThisAddIn.Application.Worksheets(strNewSheet).Range("C" & CStr(m_CurRow)).Select()
                                        End If
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                        Globals.ThisAddIn.Application.CutCopyMode = False
                                        'Clear the Arraylist
                                        ListOfMax.Clear()
                                        Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Activate()
                                    End With
                                End If
                            End If
                        Else
                            ' A change of group closes the run even when the analysis value stays
                            ' the same, so equal analysis values in two groups stay in separate
                            ' output rows.
                            If MaxVal <> Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw + 1, groupingRow).Value Then
                                ListOfMax.Add(Rw)
                                With Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(ListOfMax(0), AnalysisCol), Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(ListOfMax(ListOfMax.Count - 1), AnalysisCol))
                                    'Copy data from the Analysis Column into the Trend Analysis Sheet
                                    .Copy()
                                    Globals.ThisAddIn.Application.Worksheets(strNewSheet).Activate()
                                    m_CurRow += 1
                                    Globals.ThisAddIn.Application.Worksheets(strNewSheet).Cells(m_CurRow, 1).Value = MaxVal
                                    Globals.ThisAddIn.Application.Worksheets(strNewSheet).Cells(m_CurRow, 2).Value = vMaxVal
                                    If rb_SparkLine.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(strNewSheet).Range("D" & CStr(m_CurRow)).Select()
                                    ElseIf rb_Chart.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(strNewSheet).Range("C" & CStr(m_CurRow)).Select()
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                    'Clear the Arraylist
                                    ListOfMax.Clear()
                                    Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Activate()
                                End With
                            End If
                        End If
                    Else
                        ' Without grouping, the Cbo_AnalysisFld column alone is the key, and the
                        ' layout matches Summary mode: key in A, data from C or B.
                        MaxVal = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw, AnalysisRow).Value
                        If MaxVal = Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw + 1, AnalysisRow).Value Then
                            ListOfMax.Add(Rw)
                        Else
                            If MaxVal <> Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(Rw + 1, AnalysisRow).Value Then
                                ListOfMax.Add(Rw)
                                With Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Range(Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(ListOfMax(0), AnalysisCol), Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(ListOfMax(ListOfMax.Count - 1), AnalysisCol))
                                    'Copy data from the Analysis Column into the Trend Analysis Sheet
                                    .Copy()
                                    Globals.ThisAddIn.Application.Worksheets(strNewSheet).Activate()
                                    m_CurRow += 1
                                    Globals.ThisAddIn.Application.Worksheets(strNewSheet).Cells(m_CurRow, 1).Value = MaxVal
                                    If rb_SparkLine.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(strNewSheet).Range("C" & CStr(m_CurRow)).Select()
                                    ElseIf rb_Chart.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(strNewSheet).Range("B" & CStr(m_CurRow)).Select()
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                    'Clear the Arraylist
                                    ListOfMax.Clear()
                                    Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Activate()
                                End With
                            End If
                        End If
                    End If
                Next
            End If

            ' Makes the trend sheet active so the emptiness check and the sparkline, border and
            ' chart steps below all reach it through ActiveSheet.
            Globals.ThisAddIn.Application.Worksheets(strNewSheet).Activate()

            'Check if there is any data in the worksheet
            Try
                ' The sheet counts as empty only when no cell holds a value and it has no shapes.
                ' In that case a message cell is written and the method leaves early, restoring
                ' both application flags itself because Exit Sub skips the end of the method.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(strNewSheet).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            If rb_SparkLine.Checked = True Then
                ' Output starts in row 1, so the used row count equals the number of output rows
                ' and sets how many sparkline cells are created.
                Dim SparkDataColumn As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim UsedrangeAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Dim ColumnLast As String = ""
                Try
                    ' The part after the colon is the bottom-right cell, so $H$5 becomes H5 and
                    ' the source block runs from row 1 of the first data column to H5. A one-cell
                    ' used range has no colon, the split index fails, and the catch skips
                    ' sparklines.
                    UsedrangeAddress = Split(UsedrangeAddress, ":")(1)
                    ColumnLast = UsedrangeAddress.Replace("$", "")
                    If rb_ResultsSummary.Checked = True Then
                        ' The first Select is replaced at once by the second, and the second is
                        ' the one that matters: the styling below reads Selection.SparklineGroups,
                        ' so the selection must be the cells that hold the new group.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & ColumnLast).Select
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & CStr(SparkDataColumn)).Select
                        If rb_Lines.Checked = True Then
                            ' Giving one location cell per output row and a source block with the
                            ' same number of rows gives each output row its own sparkline over its
                            ' run's values.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & CStr(SparkDataColumn)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & ColumnLast)
                        ElseIf rb_Column.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & CStr(SparkDataColumn)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & ColumnLast)
                        ElseIf rb_winLoss.Checked = True Then
                            ' xlSparkColumnStacked100 is Excel's win/loss sparkline type, which is
                            ' what the rb_winLoss choice maps to.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & CStr(SparkDataColumn)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & ColumnLast)
                        End If
                    ElseIf rb_ResultDetails.Checked = True Then
                        If gReGroupBy <> "" Then
                            ' With grouping, columns A and B hold the group and the analysis
                            ' value, so the sparklines go in column C and read their data from D
                            ' onwards.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" & ColumnLast).Select
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & CStr(SparkDataColumn)).Select
                            If rb_Lines.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & CStr(SparkDataColumn)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="D1:" & ColumnLast)
                            ElseIf rb_Column.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & CStr(SparkDataColumn)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="D1:" & ColumnLast)
                            ElseIf rb_winLoss.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & CStr(SparkDataColumn)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="D1:" & ColumnLast)
                            End If
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & ColumnLast).Select
                            Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & CStr(SparkDataColumn)).Select
                            If rb_Lines.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & CStr(SparkDataColumn)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & ColumnLast)
                            ElseIf rb_Column.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & CStr(SparkDataColumn)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & ColumnLast)
                            ElseIf rb_winLoss.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & CStr(SparkDataColumn)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & ColumnLast)
                            End If
                        End If
                    End If

                    ' Item(1) is the group under the selected location cells, so this styling
                    ' depends on the selection made above. A failure anywhere in this block is
                    ' swallowed and leaves whatever styling was applied so far.
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = 6
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.TintAndShade = -0.499984740745262
                    'Specify Highpoint
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.TintAndShade = 0
                    'Specify Low Point
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.TintAndShade = 0
                    'Specify First point
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.TintAndShade = 0.399975585192419
                    'Specify Lastpoint
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.TintAndShade = 0.399975585192419
                Catch ex As Exception

                End Try
            End If

            ' Removes every border, including inside and diagonal ones, from the whole active
            ' sheet, which also clears any borders the PasteAll copies brought over.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.Constants.xlNone

            ' Autofit runs before any chart is placed, so the chart positions computed below use
            ' the final column widths.
            Globals.ThisAddIn.Application.Worksheets(strNewSheet).Columns.AutoFit

            Globals.ThisAddIn.Application.Worksheets(strNewSheet).Cells(1, 1).Select
            If rb_Chart.Checked = True Then
                Dim CategAddress As String

                ' With TrendChartNewsheet, the finished trend sheet is copied right after itself
                ' and the chart goes on the copy, which Excel makes active; otherwise the chart
                ' goes on the trend sheet itself.
                If TrendChartNewsheet = True Then
                    Dim strChartSheetName As String = ""
                    Globals.ThisAddIn.Application.Sheets(strNewSheet).Copy(After:=Globals.ThisAddIn.Application.Sheets(strNewSheet))
                    Try
                        strChartSheetName = strNewSheet & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = strChartSheetName
                    Catch ex As Exception
                        ' A name already taken or longer than Excel allows makes the rename throw.
                        ' The fallback shortens the name to fit and appends the current second
                        ' (0 to 59). If that name also fails, the outer catch ends the method.
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        strChartSheetName = Strings.Left(strNewSheet, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = strChartSheetName
                    End Try
                    ' Activating by the name that was actually set keeps ActiveSheet pointing at
                    ' the chart's sheet for the steps below.
                    Globals.ThisAddIn.Application.Worksheets(strChartSheetName).Activate()
                End If

                ' The chart's source is the whole used range of the active sheet, so it includes
                ' the key columns along with each run's values.
                CategAddress = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(CategAddress).Select()

                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlLine

                ' Application.Range with an address string resolves on the active sheet, which
                ' here is the sheet holding the chart.
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Globals.ThisAddIn.Application.Range(CategAddress))

                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)

                ' Beside the data, the chart covers a block 7 columns wide and 13 rows tall that
                ' starts in the first empty column; with 6 used columns that block is G1:M13.
                If TrendChartPositionBelow = False Then
                    Dim UsedCols As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim StartAddrCol As String = ""
                    Dim EndAddrCol As String = ""
                    ' The letters are read from the source sheet's cells, which gives the right
                    ' result because a column number maps to the same letter on every sheet; the
                    ' range itself is built on the active sheet.
                    StartAddrCol = Split(Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, UsedCols + 1).Address, "$")(1)
                    EndAddrCol = Split(Globals.ThisAddIn.Application.Worksheets(strCurWorSheet).Cells(1, UsedCols + 7).Address, "$")(1)

                    Dim newRange As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(StartAddrCol & "1" & ":" & EndAddrCol & "13")
                    ' Index 1 is the chart just added, because the trend sheet and its copy held
                    ' no chart before AddChart.
                    Dim TrendChart As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With TrendChart
                        ' Top and Left come from the block's first cell and Width and Height from
                        ' the whole block, so the chart covers the block exactly.
                        .Top = newRange(1).Top
                        .Left = newRange(1).Left
                        .Width = newRange.Width
                        .Height = newRange.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    ' Below the data, the chart sits after one blank row and spans columns A to G
                    ' over 14 rows; with 5 used rows it covers A7:G20.
                    Dim TotRws As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim newRange As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & CStr(TotRws + 2) & ":" & "G" & CStr(TotRws + 15))
                    Dim TrendChart As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With TrendChart
                        .Top = newRange(1).Top
                        .Left = newRange(1).Left
                        .Width = newRange.Width
                        .Height = newRange.Height
                    End With
                End If
            End If
            ' Columns 2 to 7 of the active sheet get the Comma style unless their row-1 cell reads
            ' Count; column A with the keys is never restyled, and data beyond column G keeps its
            ' format. In chart-on-new-sheet mode the active sheet is the copy, so only the copy is
            ' styled. Errors here are ignored.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim sCount As Integer = 2
                Do
                    Dim sValue As String
                    ' The trend sheet has no header row, so this is the first output row's value
                    ' in that column.
                    sValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, sCount).Value
                    If sValue = "Count" Then
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(sCount).Select
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                    sCount += 1
                Loop While sCount <= 7
            Catch ex As Exception
            End Try

            ' Normal end: EndPrb runs, both application flags are restored and the form closes.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            ' Any failure that escapes the inner handlers lands here, including the rethrown sort
            ' error. The partly built trend sheet stays in the workbook, and the error text is
            ' shown to the user before the form closes.
            MessageBox.Show("Unable to add trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try
    End Sub


End Class
