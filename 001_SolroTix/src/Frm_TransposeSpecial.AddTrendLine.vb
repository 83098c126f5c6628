' Builds a trend sheet from the active worksheet. AddTrendLine finds the chosen base, transpose,
' group and summary columns by their row-1 headers, then sorts the source so that equal labels sit
' in adjacent rows. It walks those rows and pastes each run of result values, transposed, into one
' row of a new sheet; a run can be skipped when its max-to-min spread is at or below a threshold.
' It then adds sparklines beside each row or one line chart, restyles the sheet and closes the
' form. The event handlers keep the dialog in step: at most one group field, summary choices
' rebuilt from the base and group fields, and option groups shown to match the output choice.
' Option Compare Text makes every string = and <> here ignore case, so header and label matching
' is case-insensitive.
Option Compare Text
Imports SolroTix.GlobalVariable1
Imports Microsoft.Office.Interop
Partial Public Class Frm_TransposeSpecial
    Inherits Form

    ''' <summary>
    ''' Runs the whole job in one pass and needs the source sheet active on entry, because its name,
    ''' row count and column count are read from ActiveSheet before the output sheet is added. Any
    ''' exception that no inner Try swallows reaches the outer Catch, which shows the message and
    ''' closes the form; the sheet added at the start stays in the workbook.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' Screen updating and alerts stay off for the whole run; within this method only the
            ' no-records exit turns them back on, and btn_Cancel_Click does the same.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim StrGrpField As String = ""
            Try
                ' Only the first checked group field is used. With none checked the index fails,
                ' the error is swallowed and StrGrpField stays empty, which every later branch
                ' reads as no grouping.
                StrGrpField = lstGrpSelFlds.CheckedItems(0).ToString
            Catch ex As Exception
            End Try
            ' These three values are read before the new sheet is added, so they describe the
            ' source sheet: rowcount bounds every sort key range and the row walk, and colcount
            ' bounds the header scan.
            Dim sh1 As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim rowcount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim colcount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim KeyCol As Integer = 0
            Dim ResultCol As Integer = 0
            Dim SecKeyCol As Integer = 0
            Dim SumCol As Integer = 0
            ' Adds the output sheet right after the source sheet. Excel activates the new sheet,
            ' so the ActiveSheet calls that follow act on it until sh1 is activated again.
            Globals.ThisAddIn.Application.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveSheet)
            Dim Sheet_Trendanylsys As String = ""

            ' The proposed name is whatever ListOfSheetNames returns for the source name plus _CT.
            ' If the rename fails the error is swallowed and the sheet keeps its default name.
            Sheet_Trendanylsys = GlobalVariable1.ListOfSheetNames(sh1 + "_CT")
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = Sheet_Trendanylsys
            Catch ex As Exception
            End Try

            Try
                ' Output column A, and also B when a group field is checked, gets text format
                ' before any value lands there, so labels written into those columns stay text
                ' instead of being turned into numbers or dates.
                If lstGrpSelFlds.CheckedItems.Count <> 0 Then
                    Globals.ThisAddIn.Application.Columns("A:B").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                Else
                    Globals.ThisAddIn.Application.Columns("A:A").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                End If
                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch ex As Exception
            End Try


            ' SheetName is read back from the sheet, not taken from Sheet_Trendanylsys, so it
            ' holds the real name even when the rename failed; every later write to the output
            ' sheet goes through it.
            Dim SheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim KeyAddress As String = ""
            Dim ResultAddress As String = ""
            Dim SecKeyAddress As String = ""
            Dim SumAddress As String = ""

            ' Scans header row 1 of the source sheet for each chosen column name, ignoring case;
            ' if a name appears twice the last match wins, and a name with no match leaves its
            ' column at 0 and its letter empty. Each address is split on $, so $C$1 gives the
            ' pieces empty, C and 1, and element 1 is the bare letter C used to build ranges such
            ' as C2:C50.
            For i As Integer = 1 To colcount
                If cb_BaseColumn.SelectedItem = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, i).Value Then
                    KeyCol = i
                    KeyAddress = Split(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, i).Address, "$")(1)
                End If
                If cb_TransposeColumn.SelectedItem = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, i).Value Then
                    ResultCol = i
                    ResultAddress = Split(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, i).Address, "$")(1)
                End If
                If StrGrpField <> "" Then
                    If StrGrpField = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, i).Value Then
                        SecKeyCol = i
                        SecKeyAddress = Split(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, i).Address, "$")(1)
                    End If
                End If
                ' The summary match has its own Try, so a failure comparing cb_SummaryCol's
                ' selection leaves SumCol at 0 instead of ending the run.
                Try
                    If cb_SummaryCol.SelectedItem = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, i).Value Then
                        SumCol = i
                        SumAddress = Split(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, i).Address, "$")(1)
                    End If
                Catch ex As Exception
                End Try
            Next
            ' sh1 is made active again because SetRange below passes Application.Range(obj2),
            ' which resolves against the active sheet.
            Globals.ThisAddIn.Application.Worksheets(sh1).Activate()
            ' The used range is captured once, after the header scan and before the sort, and its
            ' address becomes the sort range obj2.
            Dim Sheetusedrange As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Try
                ' Copying the result column and pasting only values onto the same column replaces
                ' any formulas there with their current values, so the sort and the later reads of
                ' ResultCol work on fixed numbers. A failure here is swallowed and the column is
                ' left as it was.
                Globals.ThisAddIn.Application.Worksheets(sh1).Columns(ResultAddress + ":" + ResultAddress).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(sh1).Columns(ResultAddress + ":" + ResultAddress).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception
            End Try
            Dim obj2 As String = ""
            ' Removing the dollar signs turns an address such as $A$1:$F$50 into A1:F50 for
            ' SetRange.
            obj2 = Sheetusedrange.Address.ToString
            obj2 = obj2.Replace("$", "")
            Try
                ' Excel applies sort fields in the order they are added. In Details mode with a
                ' group field, the group column ranks first and the base column second; in Summary
                ' mode the summary column is the only primary key. When a transpose direction is
                ' checked, that column is added last as a tie-breaker inside each run. Keys span
                ' row 2 to rowcount and Header is xlYes, so row 1 stays in place.
                If rb_PriAscending.Checked = True Then
                    ' Clearing comes first because the sheet's Sort object keeps fields from
                    ' earlier sorts, and those would otherwise rank ahead of the new keys.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        If StrGrpField <> "" Then
                            ' The column selections only move the cursor; the sort keys come from
                            ' the Range arguments alone.
                            Globals.ThisAddIn.Application.Worksheets(sh1).Columns(SecKeyAddress + ":" + SecKeyAddress).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(SecKeyAddress + "2:" + SecKeyAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        Else
                            Globals.ThisAddIn.Application.Worksheets(sh1).Columns(KeyAddress + ":" + KeyAddress).Select()
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(KeyAddress + "2:" + KeyAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(sh1).Columns(SumAddress + ":" + SumAddress).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(SumAddress + "2:" + SumAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(ResultAddress + "2:" + ResultAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(ResultAddress + "2:" + ResultAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    ' The sort settings are the same in all three branches: the whole used range
                    ' is reordered, with the first row taken as headers and case ignored.
                    With Globals.ThisAddIn.Application.Worksheets(sh1).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(obj2))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        If StrGrpField <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(sh1).Columns(SecKeyAddress + ":" + SecKeyAddress).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(SecKeyAddress + "2:" + SecKeyAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        Else
                            Globals.ThisAddIn.Application.Worksheets(sh1).Columns(KeyAddress + ":" + KeyAddress).Select()
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(KeyAddress + "2:" + KeyAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(sh1).Columns(SumAddress + ":" + SumAddress).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(SumAddress + "2:" + SumAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(ResultAddress + "2:" + ResultAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(ResultAddress + "2:" + ResultAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(sh1).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(obj2))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDontSort.Checked = True Then
                    ' With primary sort off, this branch adds no primary key, so only the
                    ' transpose column, if a direction is checked, decides the row order.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        If StrGrpField <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(sh1).Columns(SecKeyAddress + ":" + SecKeyAddress).Select()
                        Else
                            Globals.ThisAddIn.Application.Worksheets(sh1).Columns(KeyAddress + ":" + KeyAddress).Select()
                        End If
                    ElseIf rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(sh1).Columns(SumAddress + ":" + SumAddress).Select()
                    End If
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(ResultAddress + "2:" + ResultAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sh1).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(sh1).Range(ResultAddress + "2:" + ResultAddress & rowcount), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(sh1).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(obj2))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, 1).Select()
            Catch ex As Exception
                ' Unsorted rows would split the groups, so the outer Catch tells the user and ends the run.
                Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                Throw
            End Try
            ' Row-walk state: ColLetAddress, plus SecColLetAddress in Details mode, holds the
            ' current row's label; FieldList holds the source row numbers of the current run and
            ' MaxMinList its result values. ResultCount is the last output row written, so the
            ' first kept run lands on row 1 and there is no header row.
            Dim ColLetAddress As String = ""
            Dim FieldList As New List(Of Integer)
            Dim MaxMinList As New List(Of Double)
            Dim ResultCount As Integer = 0
            Dim VarPercentage As Double = 0
            ' Summary mode groups by the summary column alone. A run is a block of adjacent rows
            ' with equal labels, which the sort makes contiguous, and it ends at the row whose
            ' next row holds a different label. At i = rowcount the next row lies past the data
            ' and reads as empty, so the last run closes there when its label is not empty.
            If rb_ResultsSummary.Checked = True Then
                For i As Integer = 2 To rowcount
                    VarPercentage = 0
                    ColLetAddress = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, SumCol).Value
                    ' A label equal to the next row's keeps the run open: the row number and its
                    ' result value are stored and nothing is written yet. The result cell converts
                    ' to Double on Add, so an empty cell counts as 0 and non-numeric text throws
                    ' to the outer Catch.
                    If ColLetAddress = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i + 1, SumCol).Value Then
                        FieldList.Add(i)
                        MaxMinList.Add(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, ResultCol).Value)
                    ElseIf ColLetAddress <> Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i + 1, SumCol).Value Then
                        FieldList.Add(i)
                        MaxMinList.Add(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, ResultCol).Value)
                        ' The spread is the percent rise from the run's smallest value to its
                        ' largest: for 80, 100 and 120 it is (120 - 80) * 100 / 80 = 50. The
                        ' arithmetic is Double, so a minimum of 0 under a larger maximum gives
                        ' Infinity, which passes any threshold. A negative minimum gives a
                        ' negative spread, and a one-row run gives 0.
                        VarPercentage = ((MaxMinList.Max - MaxMinList.Min) * 100) / MaxMinList.Min
                        ' With Chk_Variances off every run is written. With it on, a numeric
                        ' threshold keeps only runs whose spread is strictly greater: with 25, a
                        ' spread of 50 is kept and one of exactly 25 is dropped. OrElse
                        ' short-circuits, so the text is compared as a number only after IsNumeric
                        ' has passed.
                        If Chk_Variances.Checked = True Then
                            ' An empty or non-numeric threshold is no threshold, like 0: it keeps
                            ' every group, including those with a NaN spread.
                            If Not IsNumeric(txt_Resultcondition.Text) OrElse txt_Resultcondition.Text = 0 OrElse VarPercentage > txt_Resultcondition.Text Then
                                ' The run's rows are contiguous after the sort, so copying its
                                ' first to last row in ResultCol, say rows 5 to 8, takes exactly
                                ' its values. The copy comes before the sheet switch. The label
                                ' goes in column A, and the paste starts at C for sparklines,
                                ' leaving B free for them, or at B for a chart. Transpose turns
                                ' the vertical block into one row, so four values fill C to F.
                                Globals.ThisAddIn.Application.Worksheets(sh1).Range(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(0), ResultCol), Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(FieldList.Count - 1), ResultCol)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                                ResultCount = ResultCount + 1
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 1).Value = ColLetAddress
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Range("C" & ResultCount).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Range("B" & ResultCount).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                ' Ending cut-copy mode drops the copy marquee before the next run
                                ' is copied.
                                Globals.ThisAddIn.Application.CutCopyMode = False
                            End If
                        Else
                            ' Same write as above, without the threshold test.
                            Globals.ThisAddIn.Application.Worksheets(sh1).Range(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(0), ResultCol), Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(FieldList.Count - 1), ResultCol)).Copy()
                            Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                            ResultCount = ResultCount + 1
                            Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 1).Value = ColLetAddress
                            If rb_SparkLine.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Range("C" & ResultCount).Select()
                            ElseIf rb_Chart.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Range("B" & ResultCount).Select()
                            End If
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                        End If
                        ' Both lists are emptied so the next run starts fresh, and the walk
                        ' continues with the source sheet active again.
                        MaxMinList.Clear()
                        FieldList.Clear()
                        Globals.ThisAddIn.Application.Worksheets(sh1).Activate()
                    End If
                Next

            ElseIf rb_ResultDetails.Checked = True Then
                ' Details mode with a group field: a run is a block where both the group value,
                ' kept in ColLetAddress, and the base value, kept in SecColLetAddress, match the
                ' next row, and a change in either closes it. For rows A/x, A/x, A/y, B/y the runs
                ' are rows 2 to 3, row 4 and row 5. Output rows hold the group in A and the base
                ' value in B, with values pasted from D for sparklines or from C for a chart.
                Dim SecColLetAddress As String = ""
                For i As Integer = 2 To rowcount
                    If StrGrpField <> "" Then
                        ColLetAddress = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, SecKeyCol).Value
                        SecColLetAddress = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, KeyCol).Value
                        ' Same group value and same base value as the next row: the run continues.
                        If ColLetAddress = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i + 1, SecKeyCol).Value Then
                            If SecColLetAddress = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i + 1, KeyCol).Value Then
                                FieldList.Add(i)
                                MaxMinList.Add(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, ResultCol).Value)
                            ElseIf SecColLetAddress <> Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i + 1, KeyCol).Value Then
                                FieldList.Add(i)
                                MaxMinList.Add(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, ResultCol).Value)
                                VarPercentage = ((MaxMinList.Max - MaxMinList.Min) * 100) / MaxMinList.Min
                                If Chk_Variances.Checked = True Then
                                    If Not IsNumeric(txt_Resultcondition.Text) OrElse txt_Resultcondition.Text = 0 OrElse VarPercentage > txt_Resultcondition.Text Then
                                        Globals.ThisAddIn.Application.Worksheets(sh1).Range(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(0), ResultCol), Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(FieldList.Count - 1), ResultCol)).Copy()
                                        Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                                        ResultCount = ResultCount + 1
                                        Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 1).Value = ColLetAddress
                                        Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 2).Value = SecColLetAddress

                                        If rb_SparkLine.Checked = True Then
                                            Globals.ThisAddIn.Application.Worksheets(SheetName).Range("D" & ResultCount).Select()
                                        ElseIf rb_Chart.Checked = True Then
                                            Globals.ThisAddIn.Application.Worksheets(SheetName).Range("C" & ResultCount).Select()
                                        End If
                                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                        Globals.ThisAddIn.Application.CutCopyMode = False
                                    End If
                                Else
                                    Globals.ThisAddIn.Application.Worksheets(sh1).Range(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(0), ResultCol), Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(FieldList.Count - 1), ResultCol)).Copy()
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                                    ResultCount = ResultCount + 1
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 1).Value = ColLetAddress
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 2).Value = SecColLetAddress

                                    If rb_SparkLine.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(SheetName).Range("D" & ResultCount).Select()
                                    ElseIf rb_Chart.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(SheetName).Range("C" & ResultCount).Select()
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                End If
                                MaxMinList.Clear()
                                FieldList.Clear()
                                Globals.ThisAddIn.Application.Worksheets(sh1).Activate()
                            End If
                        ElseIf ColLetAddress <> Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i + 1, SecKeyCol).Value Then
                            FieldList.Add(i)
                            MaxMinList.Add(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, ResultCol).Value)
                            VarPercentage = ((MaxMinList.Max - MaxMinList.Min) * 100) / MaxMinList.Min
                            If Chk_Variances.Checked = True Then
                                If Not IsNumeric(txt_Resultcondition.Text) OrElse txt_Resultcondition.Text = 0 OrElse VarPercentage > txt_Resultcondition.Text Then
                                    Globals.ThisAddIn.Application.Worksheets(sh1).Range(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(0), ResultCol), Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(FieldList.Count - 1), ResultCol)).Copy()
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                                    ResultCount = ResultCount + 1
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 1).Value = ColLetAddress
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 2).Value = SecColLetAddress

                                    If rb_SparkLine.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(SheetName).Range("D" & ResultCount).Select()
                                    ElseIf rb_Chart.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(SheetName).Range("C" & ResultCount).Select()
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                End If
                            Else
                                Globals.ThisAddIn.Application.Worksheets(sh1).Range(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(0), ResultCol), Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(FieldList.Count - 1), ResultCol)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                                ResultCount = ResultCount + 1
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 1).Value = ColLetAddress
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 2).Value = SecColLetAddress

                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Range("D" & ResultCount).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Range("C" & ResultCount).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                            End If
                            MaxMinList.Clear()
                            FieldList.Clear()
                            Globals.ThisAddIn.Application.Worksheets(sh1).Activate()
                        End If
                    Else
                        ' Without a group field, Details mode groups on the base column alone and
                        ' writes as Summary mode does: label in A, values from C for sparklines or
                        ' from B for a chart.
                        ColLetAddress = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, KeyCol).Value
                        If ColLetAddress = Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i + 1, KeyCol).Value Then
                            FieldList.Add(i)
                            MaxMinList.Add(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, ResultCol).Value)
                        ElseIf ColLetAddress <> Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i + 1, KeyCol).Value Then
                            FieldList.Add(i)
                            MaxMinList.Add(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(i, ResultCol).Value)
                            VarPercentage = ((MaxMinList.Max - MaxMinList.Min) * 100) / MaxMinList.Min
                            If Chk_Variances.Checked = True Then
                                If Not IsNumeric(txt_Resultcondition.Text) OrElse txt_Resultcondition.Text = 0 OrElse VarPercentage > txt_Resultcondition.Text Then
                                    Globals.ThisAddIn.Application.Worksheets(sh1).Range(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(0), ResultCol), Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(FieldList.Count - 1), ResultCol)).Copy()
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                                    ResultCount = ResultCount + 1
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 1).Value = ColLetAddress
                                    If rb_SparkLine.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(SheetName).Range("C" & ResultCount).Select()
                                    ElseIf rb_Chart.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(SheetName).Range("B" & ResultCount).Select()
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                End If
                            Else
                                Globals.ThisAddIn.Application.Worksheets(sh1).Range(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(0), ResultCol), Globals.ThisAddIn.Application.Worksheets(sh1).Cells(FieldList(FieldList.Count - 1), ResultCol)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                                ResultCount = ResultCount + 1
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(ResultCount, 1).Value = ColLetAddress
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Range("C" & ResultCount).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(SheetName).Range("B" & ResultCount).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                            End If
                            MaxMinList.Clear()
                            FieldList.Clear()
                            Globals.ThisAddIn.Application.Worksheets(sh1).Activate()
                        End If
                    End If
                Next
            End If
            ' Back on the output sheet. If nothing was written, meaning no filled cells and no
            ' shapes, A1 gets a message, both application flags are restored and the method
            ' returns here, before the styling, the chart and the form close below. A failure of
            ' this test is swallowed and the run goes on.
            Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
            Try
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            ' Sparklines go in the column just left of the pasted values, one per output row. Only
            ' the bottom-right corner of the used range is kept: $A$1:$G$12 gives G12, so the data
            ' is C1:G12 beside host cells B1:B12, or D1:G12 beside C1:C12 when group and base
            ' labels fill A and B.
            If rb_SparkLine.Checked = True Then
                Dim maxRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim MaxRangeAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    MaxRangeAddress = Split(MaxRangeAddress, ":")(1)
                    MaxRangeAddress = MaxRangeAddress.Replace("$", "")
                    If rb_ResultsSummary.Checked = True Then
                        ' The later Select wins, so Selection ends on the host cells; that is how
                        ' the styling after this block reaches the group just added.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" + MaxRangeAddress + "").Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" + maxRows.ToString + "").Select()
                        If rb_Lines.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" + maxRows.ToString + "").SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" + MaxRangeAddress)
                        ElseIf rb_Column.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" + maxRows.ToString + "").SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" + MaxRangeAddress)
                        ElseIf rb_winLoss.Checked = True Then
                            ' The win/loss option uses xlSparkColumnStacked100, which is Excel's
                            ' win/loss sparkline type.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" + maxRows.ToString + "").SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" + MaxRangeAddress)
                        End If
                    ElseIf rb_ResultDetails.Checked = True Then
                        If StrGrpField <> "" Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" + MaxRangeAddress + "").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" + maxRows.ToString + "").Select()
                            If rb_Lines.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" + maxRows.ToString + "").SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="D1:" + MaxRangeAddress)
                            ElseIf rb_Column.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" + maxRows.ToString + "").SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="D1:" + MaxRangeAddress)
                            ElseIf rb_winLoss.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" + maxRows.ToString + "").SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="D1:" + MaxRangeAddress)
                            End If
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" + MaxRangeAddress + "").Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" + maxRows.ToString + "").Select()
                            If rb_Lines.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" + maxRows.ToString + "").SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" + MaxRangeAddress)
                            ElseIf rb_Column.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" + maxRows.ToString + "").SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" + MaxRangeAddress)
                            ElseIf rb_winLoss.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" + maxRows.ToString + "").SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" + MaxRangeAddress)
                            End If
                        End If
                    End If

                    ' Styling targets the first sparkline group of the selected host cells, which
                    ' is the group just added, using fixed theme colors and tints. The whole block
                    ' sits in one Try, so a failure anywhere leaves the sparklines partly styled
                    ' or unstyled and the run goes on.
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
            ' Clears every border type on the output sheet, diagonals included. The xlPasteAll
            ' pastes bring source formatting with them, borders among it, and this removes those
            ' borders.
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
            ' Columns are fitted after the values and sparklines are in place and before a chart
            ' is added, so the chart size below is measured on the final column widths.
            Globals.ThisAddIn.Application.Worksheets(SheetName).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, 1).Select()
            If rb_Chart.Checked = True Then
                Dim chrt As String


                ' With TrendChartNewsheet set, the finished output sheet is copied right after
                ' itself and the chart goes on the copy, which Copy makes active; otherwise the
                ' chart goes on the output sheet.
                If GlobalVariable1.TrendChartNewsheet = True Then
                    Dim Newname As String = ""
                    Globals.ThisAddIn.Application.Sheets(SheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(SheetName))
                    Try
                        Newname = SheetName + "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = Newname
                    Catch ex As Exception
                        ' The fallback runs when the name is taken or too long. It builds a suffix
                        ' from the current second and cuts the base name so the total stays within
                        ' Excel's 31-character limit: at second 7 the suffix _Chart7 has 7
                        ' characters, so 24 characters of the name are kept.
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        Newname = Strings.Left(SheetName, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = Newname
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(Newname).Activate()
                End If

                ' The chart's source is the whole used range of the active sheet: the label column
                ' or columns first, then the values to their right.
                chrt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(chrt).Select()
                ' AddChart is selected so that ActiveChart refers to the new chart for the type,
                ' source and layout calls.
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Globals.ThisAddIn.Application.Range(chrt))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                If GlobalVariable1.TrendChartPositionBelow = False Then
                    ' Side placement covers the seven columns after the last used one and rows 1
                    ' to 13, so with 5 used columns it is F1:L13. The letters come from Cells on
                    ' sh1, but only the address text is kept, and the range is built on the active
                    ' sheet.
                    Dim UsedcolumnCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim StartCellName As String = ""
                    Dim EndCelName As String = ""
                    StartCellName = Split(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, UsedcolumnCount + 1).Address, "$")(1)
                    EndCelName = Split(Globals.ThisAddIn.Application.Worksheets(sh1).Cells(1, UsedcolumnCount + 7).Address, "$")(1)
                    Dim myrng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(StartCellName + "1:" + EndCelName + "13")
                    ' ChartObjects(1) is the chart just added, because the output sheet, and any
                    ' copy of it, had no chart before AddChart.
                    With Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                        .Top = myrng(1).Top
                        .Left = myrng(1).Left
                        .Width = myrng.Width
                        .Height = myrng.Height
                    End With
                ElseIf GlobalVariable1.TrendChartPositionBelow = True Then
                    ' Below placement starts one blank row under the data and spans columns A to G
                    ' for 14 rows: with 10 used rows it is A12:G25.
                    Dim lastrow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim myrng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" + (lastrow + 2).ToString + ":G" + (lastrow + 15).ToString)
                    With Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                        .Top = myrng(1).Top
                        .Left = myrng(1).Left
                        .Width = myrng.Width
                        .Height = myrng.Height
                    End With
                End If
            End If
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Applies the Comma style to columns B to G of the active sheet, skipping any
                ' column whose row-1 cell reads Count in any case; columns past G keep their
                ' pasted format. A failure here is swallowed and the run still finishes.
                For i As Integer = 2 To 7
                    Dim s3 As String = Nothing
                    s3 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                    If s3 = "Count" Then
                        Continue For
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                Next
            Catch ex As Exception
            End Try
            ' The active sheet gets tab color index 33; when a chart copy was made, that copy is
            ' the active sheet. EndPrb then runs and the form closes.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            EndPrb()
            Me.Close()
        Catch ex As Exception
            ' Errors rethrown from the sort, failed casts in the row walk and any other unhandled
            ' failure end here: EndPrb runs, ex.Message is shown and the form closes, leaving any
            ' partly built output in the workbook.
            EndPrb()
            MessageBox.Show("Unable to add trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try
    End Sub

    ' The option, list and button handlers of the trend-line dialog, as its twin Frm_Trendline has them.
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        ' Checking the box passes Lst_SelInputFld to SelectAll, and unchecking it passes the list
        ' to UnSelectAll.
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else : UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
    Private Sub CmdFX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdFX.Click
        ' ShowDialog blocks until the filter form closes, so gSoAPAnalyticalFilter is read only
        ' after that. Dispose is called because a form shown with ShowDialog is not disposed when
        ' it closes.
        Dim objFrmAnaliticalFilter As New FrmAnaliticalFilter()
        objFrmAnaliticalFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        objFrmAnaliticalFilter.Dispose()
    End Sub
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptAll.CheckedChanged
        ' Choosing all rows turns off the From and To boxes.
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub
    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Each Maximum is set to gCFTotalRows before that box's value is written, so the full span
        ' from 1 to gCFTotalRows fits: with 500 rows, From reads 1 and To reads 500.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        ' Turns screen updating and alerts back on, since AddTrendLine switches them off, then
        ' closes the form.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
    End Sub
    Private Sub btn_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Help.Click
        ' Help opens only while TrendLineStatus is true, at the Range.html topic of gReHelpFile;
        ' otherwise the click does nothing.
        If TrendLineStatus = True Then
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Range.html")
        End If
    End Sub
    ''' <summary>
    ''' Handles ItemCheck, which fires before the state changes, so e.NewValue is the state being
    ''' set. Checking one item unchecks all the others, which keeps at most one group field for
    ''' AddTrendLine to read as CheckedItems(0).
    ''' </summary>
    Private Sub lstGrpSelFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstGrpSelFlds.ItemCheck
        If e.NewValue = CheckState.Checked Then
            For Cntr = 0 To lstGrpSelFlds.Items.Count - 1
                ' Each item actually unchecked here re-enters this handler with NewValue Unchecked
                ' and disables the groups below, so they are enabled only after the loop has
                ' finished.
                If Cntr <> e.Index Then
                    lstGrpSelFlds.SetItemChecked(Cntr, False)
                End If
            Next
            Me.Grp_TrendCondition.Enabled = True
            Me.GroupBox5.Enabled = True
            Me.GroupBox2.Enabled = True
            Me.Chk_SelectAll.Enabled = True
        Else
            Me.Grp_TrendCondition.Enabled = False
            Me.GroupBox5.Enabled = False
            Me.GroupBox2.Enabled = False
            Me.Chk_SelectAll.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Choosing chart shows the chart options, sheet choice and position groups and hides the
    ''' sparkline options. Leaving chart hides those three groups but does not show Grp_Sparklines
    ''' here.
    ''' </summary>
    Private Sub rb_Chart_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                Grp_Sparklines.Visible = False
            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub rb_ResultDetails_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_ResultDetails.CheckedChanged
        ' Runs on both check and uncheck. The summary combo is hidden only when DB_Trendline21
        ' equals Details, ignoring case, and this handler never shows it again.
        If DB_Trendline21 = "Details" Then
            cb_SummaryCol.Visible = False
        End If
    End Sub
    Private Sub rb_ResultsSummary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_ResultsSummary.CheckedChanged
        If rb_ResultsSummary.Checked Then
            ' Rebuilds the summary choices each time Summary is chosen: the base column first,
            ' then the checked group field if there is one. With no group field the index fails
            ' and only the base column remains. AddTrendLine later matches the chosen entry
            ' against row 1 to find SumCol.
            cb_SummaryCol.Items.Clear()
            cb_SummaryCol.Items.Add(cb_BaseColumn.SelectedItem.ToString)
            Try
                cb_SummaryCol.Items.Add(lstGrpSelFlds.CheckedItems(0).ToString)
            Catch ex As Exception
            End Try
            cb_SummaryCol.Visible = True
        End If

    End Sub
End Class
