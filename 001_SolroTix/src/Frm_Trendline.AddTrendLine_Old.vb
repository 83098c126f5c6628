' Builds a trend sheet in Excel from the table on the active worksheet. It finds the chosen
' columns by their row-1 headers, sorts the source rows so that rows sharing a key sit together,
' then walks the rows and writes one output row per key group on a newly added sheet. Each output
' row holds the group key in column A (or two keys in A and B), followed by the group's values
' from the value column laid across as a row. Depending on the form's options, those rows then get
' sparklines beside them or are plotted as one line chart, which can go on a copy of the sheet.
' Many steps act on ActiveSheet or Selection, so the order in which the source and output sheets
' are activated matters; Option Compare Text makes every string = and <> here case-insensitive,
' which affects both header matching and key grouping.
Option Compare Text

Imports System.Data
Imports WINCER_TAB.CustomTabControl
Imports WINCER_GRD.ListView_Extended.DataGrid
Imports WINCER_GRD.ListView_Extended
Imports WINCER_GRD.ListView_Extended.WINCER_VScrollControl
Imports WINCER_GRD.ListView_MDIList
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop
Imports Wincer_HtmlTextEditor
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports WINCER_PF
Imports AppPF
Imports WinForms = System.Windows.Forms
Imports Office = Microsoft.Office.Core
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports WINCER.DB_O
Imports Microsoft.Win32.TaskScheduler
Imports System.Data.SqlClient

Partial Public Class Frm_Trendline
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole build on Excel's active workbook through the add-in's Application object and
    ''' reads every option straight from the form's controls. Any exception that reaches the outer
    ''' handler ends the run with the progress cleanup, restored Excel settings and a closed form.
    ''' Sheets and cells already written stay in place, and no error is shown.
    ''' </summary>
    Protected Sub AddTrendLine_Old()
        Try
            ' Screen updating and alerts stay off until one of three exits restores them: the
            ' empty-result exit, the normal end, or the outer handler.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim ColHead As String = ""

            ' ColHead is the first checked entry of lstGrpSelFlds. When nothing is checked,
            ' CheckedItems(0) throws, the error is swallowed and ColHead stays empty, which later
            ' selects the single-key layout instead of the two-key one.
            Try
                ColHead = lstGrpSelFlds.CheckedItems(0).ToString
            Catch ex As Exception

            End Try

            Dim strsheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' Rws and Cols are counts of the used range, but below they serve as the last row and
            ' column numbers, so the two only line up when the table starts at A1. Example: a
            ' table in A1:F200 gives Rws = 200 and Cols = 6.
            Dim Rws As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim Cols As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' These column numbers are for the base, value, second-key and summary columns. Each
            ' stays 0 if its header is not found, and a later Cells(j, 0) read on such a column
            ' throws into the outer handler.
            Dim ColNo As Integer = 0
            Dim ReconsilerColNo As Integer = 0
            Dim TransposeColNo As Integer = 0

            Dim SummaryColNo As Integer = 0

            ' Worksheets.Add inserts the output sheet directly after the source and makes it the
            ' active sheet, which is why the rename below can go through ActiveSheet.
            Globals.ThisAddIn.Application.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveSheet)
            Dim Destsheet As String = ""
            Destsheet = GlobalVariable1.ListOfSheetNames("TL_" & strsheetName)

            ' If Excel rejects the proposed name, the error is swallowed and the sheet keeps
            ' Excel's default name. newsheetname is read back from the sheet afterwards, so later
            ' lookups use whatever name actually stuck.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = Destsheet
            Catch ex As Exception

            End Try

            Dim newsheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim strbaseCol As String = ""
            Dim StrReconcilerCol As String = ""
            Dim StrTransposeCol As String = ""
            Dim strsummary As String = ""


            ' Scans header row 1 of the source once and resolves each chosen header to a column
            ' number and a column letter. Matching is case-insensitive under Option Compare Text.
            ' When two headers match the same choice, the rightmost one wins because later matches
            ' overwrite earlier ones.
            For k = 1 To Cols
                If cb_BaseColumn.SelectedItem = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, k).Value Then
                    ColNo = k
                    ' The letter comes from the absolute address of the header cell. For column 28
                    ' the address is $AB$1; Split on $ gives an empty string, AB and 1, and index
                    ' 1 is AB. Every column letter in this method is derived the same way.
                    strbaseCol = Split(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, k).Address, "$")(1)
                End If

                ' The value column (ReconsilerColNo) comes from FldName when the combine option is
                ' chosen, otherwise from cb_TransposeColumn. Its values are the ones that get
                ' grouped, measured and plotted.
                If rad_OptionCombine.Checked Then
                    If FldName = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, k).Value Then
                        ReconsilerColNo = k
                        StrReconcilerCol = Split(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, k).Address, "$")(1)
                    End If
                Else
                    If cb_TransposeColumn.SelectedItem = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, k).Value Then
                        ReconsilerColNo = k
                        StrReconcilerCol = Split(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, k).Address, "$")(1)
                    End If
                End If

                ' The second key column is looked up only when a group field was checked. With
                ' ColHead empty, TransposeColNo stays 0 and the single-key paths below never read
                ' it.
                If ColHead <> "" Then
                    If ColHead = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, k).Value Then
                        TransposeColNo = k
                        StrTransposeCol = Split(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, k).Address, "$")(1)
                    End If
                End If

                ' Errors from the summary comparison are swallowed per column, leaving
                ' SummaryColNo at 0 and strsummary empty if nothing matched.
                Try
                    If cb_SummaryCol.SelectedItem = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, k).Value Then
                        SummaryColNo = k
                        strsummary = Split(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, k).Address, "$")(1)
                    End If

                Catch ex As Exception

                End Try
            Next
            ' Switches back to the source because Worksheets.Add left the new sheet active. The
            ' used range, Selection and Application.Range calls that follow must resolve against
            ' the source sheet.
            Globals.ThisAddIn.Application.Worksheets(strsheetName).Activate()

            ' rng is captured while the source is active, so it is the source's used range, header
            ' row included.
            Dim rng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Dim tempstr As String = ""
            Try

                ' Copying the value column and pasting it onto itself as values replaces any
                ' formulas there with their current results. The sort and copy steps then move
                ' fixed numbers rather than formulas whose references could shift. If no value
                ' column was found, the column reference is invalid and the error is swallowed,
                ' skipping this step.
                Globals.ThisAddIn.Application.Worksheets(strsheetName).Columns(StrReconcilerCol & ":" & StrReconcilerCol).Select()
                Globals.ThisAddIn.Application.Selection.Copy()

                Globals.ThisAddIn.Application.Worksheets(strsheetName).Columns(StrReconcilerCol & ":" & StrReconcilerCol).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

            Catch ex As Exception

            End Try

            ' tempstr is the source's used range as a plain A1 reference, for example $A$1:$F$200
            ' becomes A1:F200. The sort is applied to this range.
            tempstr = rng.Address(, , Excel.XlReferenceStyle.xlA1).ToString()
            tempstr = tempstr.Replace("$", "")

            ' Sorting is what makes the grouping loop work, because that loop only compares each
            ' row with the next one, so rows sharing a key must be adjacent. When neither primary
            ' sort option is checked, no sort happens and rows are grouped in their existing
            ' order. In that case, non-adjacent repeats of a key produce separate output rows.
            Try
                If rb_PriAscending.Checked Then
                    ' Fields left from an earlier sort on this sheet are cleared first. Excel
                    ' applies SortFields in the order they are added, so the first Add below is
                    ' the primary key and the value column, when added, is the last tie-breaker.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields.Clear()
                    ' In Details mode with a second key, rows are ordered by the second key and
                    ' then the base column, matching the two-level grouping below; without a
                    ' second key, only the base column is used. Each key covers rows 2 to Rws, so
                    ' the header row is not part of it.
                    If DB_Trendline21 = "Details" Then
                        If ColHead <> "" Then
                            ' The column Select calls only change the selection; the sort itself
                            ' is driven by the SortFields keys.
                            Globals.ThisAddIn.Application.Worksheets(strsheetName).Columns(StrTransposeCol & ":" & StrTransposeCol).Select()
                            With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields
                                .Add(Key:=Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(StrTransposeCol & "2:" & StrTransposeCol & Rws), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)

                            End With
                        Else
                            Globals.ThisAddIn.Application.Worksheets(strsheetName).Columns(strbaseCol & ":" & strbaseCol).Select()
                        End If

                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields
                            .Add(Key:=Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(strbaseCol & "2:" & strbaseCol & Rws), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)

                        End With
                    ElseIf rb_ResultsSummary.Checked Then
                        ' In summary mode the summary column is the only key before the optional
                        ' value-column key.
                        Globals.ThisAddIn.Application.Worksheets(strsheetName).Columns(strsummary & ":" & strsummary).Select()
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields
                            .Add(Key:=Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(strsummary & "2:" & strsummary & Rws), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        End With
                    End If

                    ' The value column is added as a further key so that, inside each group,
                    ' values come out in the chosen order. That is the order they are pasted
                    ' across the output row, and so the order the sparkline or chart draws them.
                    ' With neither option checked, values keep their row order within each group.
                    If rb_TrColAsc.Checked Then
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields
                            .Add(Key:=Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(StrReconcilerCol & "2:" & StrReconcilerCol & Rws), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        End With
                    ElseIf rb_TrColDesc.Checked Then

                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields
                            .Add(Key:=Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(StrReconcilerCol & "2:" & StrReconcilerCol & Rws), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        End With
                    End If

                    ' SetRange uses Application.Range, which resolves against the active sheet, so
                    ' this step depends on the source having been activated above. Header = xlYes
                    ' keeps row 1 out of the sort.
                    With Globals.ThisAddIn.Application.Worksheets(strsheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(tempstr))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With

                ElseIf rb_PriDescending.Checked Then
                    ' Same sort as the ascending branch, except that the primary keys are
                    ' descending. The value-column key still follows its own ascending or
                    ' descending option.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields.Clear()
                    If DB_Trendline21 = "Details" Then
                        If ColHead <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(strsheetName).Columns(StrTransposeCol & ":" & StrTransposeCol).Select()
                            With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields
                                .Add(Key:=Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(StrTransposeCol & "2:" & StrTransposeCol & Rws), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)

                            End With
                        Else
                            Globals.ThisAddIn.Application.Worksheets(strsheetName).Columns(strbaseCol & ":" & strbaseCol).Select()
                        End If

                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields
                            .Add(Key:=Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(strbaseCol & "2:" & strbaseCol & Rws), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)

                        End With
                    ElseIf rb_ResultsSummary.Checked Then
                        Globals.ThisAddIn.Application.Worksheets(strsheetName).Columns(strsummary & ":" & strsummary).Select()
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields
                            .Add(Key:=Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(strsummary & "2:" & strsummary & Rws), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        End With
                    End If

                    If rb_TrColAsc.Checked Then
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields
                            .Add(Key:=Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(StrReconcilerCol & "2:" & StrReconcilerCol & Rws), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        End With
                    ElseIf rb_TrColDesc.Checked Then
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strsheetName).Sort.SortFields
                            .Add(Key:=Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(StrReconcilerCol & "2:" & StrReconcilerCol & Rws), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        End With
                    End If

                    With Globals.ThisAddIn.Application.Worksheets(strsheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(tempstr))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                ' Selecting A1 drops the column selection left by the sort set-up.
                Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, 1).Select()
            Catch ex As Exception
                ' Sort errors are rethrown rather than swallowed, so a failed sort ends the run in
                ' the outer handler instead of grouping unsorted rows.
                Throw
            End Try

            Dim OldVal As String = ""
            ' arrRowHead and arrcellvalues hold the row numbers and values of the group being
            ' built and are emptied each time a group is closed. counter is the last row written
            ' on the output sheet, so each kept group takes the next row starting at 1.
            Dim arrRowHead As New List(Of Integer)
            Dim arrcellvalues As New List(Of Double)
            Dim counter As Integer = 0
            Dim variance As Double = 0
            ' Only one grouping mode runs: summary mode is tested first, then Details mode. With
            ' neither, no rows are written and the empty-sheet check below reports no records.
            If rb_ResultsSummary.Checked Then

                ' Each row is compared with the row below it. While the key matches, the row joins
                ' the current group; when it differs, the row is added as the group's last member
                ' and the group is written out. For the final row j = Rws, the row below lies past
                ' the data and reads as blank, which closes the last group unless its key is
                ' itself blank.
                For j = 2 To Rws
                    variance = 0
                    OldVal = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, SummaryColNo).Value
                    If OldVal = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j + 1, SummaryColNo).Value Then
                        arrRowHead.Add(j)
                        ' Cell values convert to Double: an empty cell becomes 0, and text that
                        ' cannot convert throws and ends the run in the outer handler.
                        arrcellvalues.Add(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, ReconsilerColNo).Value)

                    Else

                        ' The inner test is the exact negation of the outer one, so every row
                        ' reaching it closes the group.
                        If OldVal <> Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j + 1, SummaryColNo).Value Then
                            arrRowHead.Add(j)
                            arrcellvalues.Add(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, ReconsilerColNo).Value)

                            ' Variance is the group's spread as a percentage of its smallest
                            ' value. Example: values 80, 95 and 100 give (100 - 80) * 100 / 80 =
                            ' 25, and a group with one value gives 0. A minimum of 0 gives
                            ' Infinity, or NaN when all values are 0, and NaN never passes the
                            ' greater-than test.
                            variance = (arrcellvalues.Max - arrcellvalues.Min) * 100 / arrcellvalues.Min
                            ' With the variance filter on, a group is written only when its
                            ' variance exceeds the number in txt_Resultcondition, or when that
                            ' number is 0, which lets every group through. Example: a threshold of
                            ' 20 keeps the 25 percent group above and drops one at 15. Non-numeric
                            ' text makes CDbl throw into the outer handler.
                            If Chk_Variances.Checked Then
                                If variance > CDbl(txt_Resultcondition.Text) Or CDbl(txt_Resultcondition.Text) = 0 Then
                                    ' After the sort the group's rows are consecutive, so the
                                    ' block from its first to its last row in the value column
                                    ' holds exactly its values, copied in row order.
                                    Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(0), ReconsilerColNo), Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(arrRowHead.Count - 1), ReconsilerColNo)).Copy()
                                    ' The output sheet is activated because the paste works on
                                    ' Selection. The group key then goes in column A of the next
                                    ' output row.
                                    Globals.ThisAddIn.Application.Worksheets(newsheetname).Activate()
                                    counter = counter + 1
                                    Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 1).Value = OldVal
                                    ' For sparklines the paste starts in column C, leaving column
                                    ' B free for the sparkline cells. For a chart it starts in
                                    ' column B, so the key sits directly beside the data.
                                    If rb_SparkLine.Checked Then
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("C" & counter).Select()
                                    ElseIf rb_Chart.Checked Then
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("B" & counter).Select()
                                    End If
                                    ' Transpose turns the copied column into a row, so a group of
                                    ' n rows fills n cells to the right of the start cell.
                                    ' Example: a four-row group pasted at C3 fills C3:F3. Setting
                                    ' CutCopyMode to 0 ends copy mode before the next copy.
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = 0
                                End If
                            Else
                                ' With the filter off, every closed group goes through the same
                                ' copy, key and paste steps.
                                Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(0), ReconsilerColNo), Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(arrRowHead.Count - 1), ReconsilerColNo)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(newsheetname).Activate()
                                counter = counter + 1
                                Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 1).Value = OldVal
                                If rb_SparkLine.Checked Then
                                    Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("C" & counter).Select()
                                ElseIf rb_Chart.Checked Then
                                    Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("B" & counter).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = 0

                            End If
                            ' Emptying both lists starts the next group. Reactivating the source
                            ' lets the next group's copy act on it again.
                            arrcellvalues.Clear()
                            arrRowHead.Clear()
                            Globals.ThisAddIn.Application.Worksheets(strsheetName).Activate()

                        End If

                    End If
                Next
            ElseIf DB_Trendline21 = "Details" Then
                ' Details mode groups by the base column, and with a second key by both. temp2
                ' holds the base-column value of the current row.
                Dim temp2 As String = ""
                For j = 2 To Rws
                    ' With a second key, a group closes when either key changes in the next row.
                    ' The base column is checked only when the second key matches, and a change in
                    ' the second key closes the group on its own.
                    If ColHead <> "" Then
                        OldVal = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, TransposeColNo).Value
                        temp2 = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, ColNo).Value
                        If OldVal = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j + 1, TransposeColNo).Value Then
                            If temp2 = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j + 1, ColNo).Value Then
                                arrRowHead.Add(j)
                                arrcellvalues.Add(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, ReconsilerColNo).Value)

                            Else

                                If temp2 <> Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j + 1, ColNo).Value Then
                                    arrRowHead.Add(j)
                                    arrcellvalues.Add(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, ReconsilerColNo).Value)
                                    ' Same variance and filter rule as in summary mode, measured
                                    ' over this two-key group.
                                    variance = (arrcellvalues.Max - arrcellvalues.Min) * 100 / arrcellvalues.Min

                                    If Chk_Variances.Checked Then
                                        If variance > CDbl(txt_Resultcondition.Text) Or CDbl(txt_Resultcondition.Text) = 0 Then

                                            Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(0), ReconsilerColNo), Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(arrRowHead.Count - 1), ReconsilerColNo)).Copy()
                                            Globals.ThisAddIn.Application.Worksheets(newsheetname).Activate()
                                            counter = counter + 1
                                            ' Two-key rows put the second key in column A and the
                                            ' base value in column B. The data paste therefore
                                            ' starts one column further right: D for sparklines, C
                                            ' for a chart.
                                            Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 1).Value = OldVal
                                            Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 2).Value = temp2
                                            If rb_SparkLine.Checked Then
                                                Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("D" & counter).Select()
                                            ElseIf rb_Chart.Checked Then
                                                Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("C" & counter).Select()
                                            End If
                                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                            Globals.ThisAddIn.Application.CutCopyMode = 0
                                        End If
                                    Else
                                        Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(0), ReconsilerColNo), Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(arrRowHead.Count - 1), ReconsilerColNo)).Copy()
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Activate()
                                        counter = counter + 1
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 1).Value = OldVal
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 2).Value = temp2
                                        If rb_SparkLine.Checked Then
                                            Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("D" & counter).Select()
                                        ElseIf rb_Chart.Checked Then
                                            Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("C" & counter).Select()
                                        End If
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                        Globals.ThisAddIn.Application.CutCopyMode = 0
                                    End If
                                    arrcellvalues.Clear()
                                    arrRowHead.Clear()
                                    Globals.ThisAddIn.Application.Worksheets(strsheetName).Activate()
                                End If

                            End If
                        Else
                            ' The second key changed, so the group closes whatever the base column
                            ' holds. temp2 still holds this row's base value, which is written to
                            ' column B as the group's base value.
                            If OldVal <> Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j + 1, TransposeColNo).Value Then
                                arrRowHead.Add(j)
                                arrcellvalues.Add(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, ReconsilerColNo).Value)
                                variance = (arrcellvalues.Max - arrcellvalues.Min) * 100 / arrcellvalues.Min

                                If Chk_Variances.Checked Then
                                    If variance > CDbl(txt_Resultcondition.Text) Or CDbl(txt_Resultcondition.Text) = 0 Then

                                        Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(0), ReconsilerColNo), Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(arrRowHead.Count - 1), ReconsilerColNo)).Copy()
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Activate()
                                        counter = counter + 1
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 1).Value = OldVal
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 2).Value = temp2
                                        If rb_SparkLine.Checked Then
                                            Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("D" & counter).Select()
                                        ElseIf rb_Chart.Checked Then
                                            Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("C" & counter).Select()
                                        End If
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                        Globals.ThisAddIn.Application.CutCopyMode = 0
                                    End If
                                Else
                                    Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(0), ReconsilerColNo), Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(arrRowHead.Count - 1), ReconsilerColNo)).Copy()
                                    Globals.ThisAddIn.Application.Worksheets(newsheetname).Activate()
                                    counter = counter + 1
                                    Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 1).Value = OldVal
                                    Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 2).Value = temp2
                                    If rb_SparkLine.Checked Then
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("D" & counter).Select()
                                    ElseIf rb_Chart.Checked Then
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("C" & counter).Select()
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = 0
                                End If
                                arrcellvalues.Clear()
                                arrRowHead.Clear()
                                Globals.ThisAddIn.Application.Worksheets(strsheetName).Activate()
                            End If
                        End If
                    Else
                        ' Without a second key, the base column alone is the group key, and the
                        ' output layout matches summary mode: key in A, data from C or B.
                        OldVal = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, ColNo).Value

                        If OldVal = Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j + 1, ColNo).Value Then
                            arrRowHead.Add(j)
                            arrcellvalues.Add(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, ReconsilerColNo).Value)
                        Else
                            If OldVal <> Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j + 1, ColNo).Value Then
                                arrRowHead.Add(j)
                                arrcellvalues.Add(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(j, ReconsilerColNo).Value)
                                variance = (arrcellvalues.Max - arrcellvalues.Min) * 100 / arrcellvalues.Min
                                If Chk_Variances.Checked Then
                                    If variance > CDbl(txt_Resultcondition.Text) Or CDbl(txt_Resultcondition.Text) = 0 Then

                                        Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(0), ReconsilerColNo), Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(arrRowHead.Count - 1), ReconsilerColNo)).Copy()
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Activate()
                                        counter = counter + 1
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 1).Value = OldVal
                                        If rb_SparkLine.Checked Then
                                            Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("C" & counter).Select()
                                        ElseIf rb_Chart.Checked Then
                                            Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("B" & counter).Select()
                                        End If
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                        Globals.ThisAddIn.Application.CutCopyMode = 0

                                    End If
                                Else
                                    Globals.ThisAddIn.Application.Worksheets(strsheetName).Range(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(0), ReconsilerColNo), Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(arrRowHead(arrRowHead.Count - 1), ReconsilerColNo)).Copy()
                                    Globals.ThisAddIn.Application.Worksheets(newsheetname).Activate()
                                    counter = counter + 1
                                    Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(counter, 1).Value = OldVal
                                    If rb_SparkLine.Checked Then
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("C" & counter).Select()
                                    ElseIf rb_Chart.Checked Then
                                        Globals.ThisAddIn.Application.Worksheets(newsheetname).Range("B" & counter).Select()
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = 0
                                End If
                                arrcellvalues.Clear()
                                arrRowHead.Clear()
                                Globals.ThisAddIn.Application.Worksheets(strsheetName).Activate()

                            End If
                        End If
                    End If

                Next
            End If

            ' The output sheet is activated for the empty check and for every later step, which
            ' act on ActiveSheet and Selection.
            Globals.ThisAddIn.Application.Worksheets(newsheetname).Activate()
            Try
                ' An output sheet with no non-empty cells and no shapes means no group was
                ' written, either because none passed the filter or because no grouping mode ran.
                ' The message is written and settings are restored. This exit returns before the
                ' EndPrb call and the form close at the end; an error in the check itself is
                ' swallowed and the run continues.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            If rb_SparkLine.Checked Then

                ' Lastrow is the number of output rows. strRange is the bottom-right cell of the
                ' output, for example $H$12 becomes H12, so C1:H12 is the data block whose rows
                ' each feed one sparkline.
                Dim Lastrow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim strRange As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
                Try
                    strRange = Split(strRange, ":")(1)
                    strRange = strRange.Replace("$", "")
                    ' The sparklines go in column B beside the data that starts in column C, and
                    ' each location cell draws the source row with the same number.
                    If rb_ResultsSummary.Checked Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & strRange).Select()
                        ' The second Select replaces the first, so the sparkline location cells
                        ' end up selected. The styling below reaches the sparkline group through
                        ' Selection and depends on this.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & Lastrow).Select()

                        If rb_Lines.Checked Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & Lastrow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & strRange)
                        ElseIf rb_Column.Checked Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & Lastrow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & strRange)
                        ElseIf rb_winLoss.Checked Then
                            ' xlSparkColumnStacked100 is Excel's win/loss sparkline type, which
                            ' shows only whether each value is positive or negative.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & Lastrow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & strRange)
                        End If

                    ElseIf DB_Trendline21 = "Details" Then
                        ' With a second key the output has one more key column, so the sparklines
                        ' go in column C and read the data from column D onward.
                        If ColHead <> "" Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" & strRange).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & Lastrow).Select()

                            If rb_Lines.Checked Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & Lastrow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="D1:" & strRange)
                            ElseIf rb_Column.Checked Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & Lastrow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="D1:" & strRange)
                            ElseIf rb_winLoss.Checked Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & Lastrow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="D1:" & strRange)
                            End If

                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & strRange).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & Lastrow).Select()

                            If rb_Lines.Checked Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & Lastrow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & strRange)
                            ElseIf rb_Column.Checked Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & Lastrow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & strRange)
                            ElseIf rb_winLoss.Checked Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & Lastrow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & strRange)
                            End If
                        End If

                    End If


                    ' The styling addresses the first sparkline group on the selected cells, which
                    ' is the one just added. If no sparkline type was checked, no group exists:
                    ' the first access throws, and the catch skips all styling without affecting
                    ' the rest of the run.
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
            ' Selecting every cell and setting each border kind to none, diagonals included,
            ' clears any borders the paste-all brought over from the source. The columns are then
            ' auto-fitted to the keys and values.
            Globals.ThisAddIn.Application.ActiveSheet.Cells().Select()
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Worksheets(newsheetname).Columns().AutoFit()
            Globals.ThisAddIn.Application.Worksheets(newsheetname).Cells(1, 1).Select()
            ' In chart mode with TrendChartNewsheet set, the output sheet is duplicated and the
            ' chart is placed on the copy, leaving the plain data sheet without a chart. Otherwise
            ' the chart goes on the output sheet itself.
            If rb_Chart.Checked Then
                If TrendChartNewsheet = True Then

                    Dim cSheet As String = ""
                    ' Copy with After places the duplicate right after the output sheet and makes
                    ' it active, which the rename through ActiveSheet relies on. The first attempt
                    ' appends _Chart to the output sheet's name.
                    Globals.ThisAddIn.Application.Sheets(newsheetname).Copy(After:=Globals.ThisAddIn.Application.Sheets(newsheetname))

                    Try
                        cSheet = newsheetname & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = cSheet
                    Catch ex As Exception
                        ' A name that is taken or too long is shortened to fit and gets the current
                        ' second (0 to 59) appended. This second attempt is not caught here, so a
                        ' further failure goes to the outer handler.
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        cSheet = Strings.Left(newsheetname, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = cSheet
                    End Try

                    ' Activating by the name that stuck makes the chart steps below act on the
                    ' copy.
                    Globals.ThisAddIn.Application.Worksheets(cSheet).Activate()

                End If

                ' The chart's data is the whole used range of the active sheet, key columns
                ' included.
                Dim chartdatarange As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
                Globals.ThisAddIn.Application.ActiveSheet.Range(chartdatarange).Select()

                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart().Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Globals.ThisAddIn.Application.Range(chartdatarange))

                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                ' When not placed below, the chart covers seven columns starting one column past
                ' the data, and rows 1 to 13. Example: with data in A1:E10, ColCount is 5, the
                ' letters are F and L, and the chart fills F1:L13. The letters are read from the
                ' source sheet's cells, but a column letter depends only on the column number.
                If TrendChartPositionBelow = False Then
                    Dim ColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim valueCol As String = ""
                    Dim graph1Col As String = ""

                    valueCol = Split(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, ColCount + 1).Address, "$")(1)
                    graph1Col = Split(Globals.ThisAddIn.Application.Worksheets(strsheetName).Cells(1, ColCount + 7).Address, "$")(1)

                    Dim cpyRng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(valueCol & "1:" & graph1Col & "13")
                    ' ChartObjects(1) is the first chart on the sheet; on a fresh output sheet or
                    ' its copy, that is the chart just added. Its top-left corner comes from the
                    ' target block's first cell and its size from the whole block.
                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)
                        .Top = cpyRng(1).Top
                        .Left = cpyRng(1).Left
                        .Width = cpyRng.Width
                        .Height = cpyRng.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    ' Placed below, the chart spans columns A to G, from two rows under the last
                    ' used row to fifteen rows under it, leaving one blank row between data and
                    ' chart. Example: 10 used rows give A12:G25.
                    Dim ColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim cpyRng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & ColCount + 2 & ":" & "G" & ColCount + 15)

                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)
                        .Top = cpyRng(1).Top
                        .Left = cpyRng(1).Left
                        .Width = cpyRng.Width
                        .Height = cpyRng.Height
                    End With

                End If
            End If

            ' On the normal end, EndPrb is called, Excel's settings are restored and the form
            ' closes. The outer handler repeats these three steps, so a failure restores the same
            ' settings.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Me.Close()

        Catch ex As Exception

            ' The error itself is discarded; the user sees only the sheets as far as they were
            ' built.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Me.Close()
        End Try
    End Sub

End Class
