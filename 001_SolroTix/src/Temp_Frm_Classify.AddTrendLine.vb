' Builds a trend sheet from whichever sheet is active when it runs: source rows are grouped by one
' or two key columns, and each group's values from a second field column are laid across a single
' output row. AddTrendLine takes its column choices from shared fields (gReFirstFld, gReSecFld,
' gReGroupBy) and from the form's radio buttons and summary combo box, so these must be set before
' it is called. The work runs in a fixed order: find the header columns, sort the source, copy
' each run of equal keys transposed onto a new sheet, add sparklines or a line chart, then tidy
' the formatting. Each exit path shown turns Excel's screen updating and alerts back on, calls
' EndPrb and closes the form.
Option Compare Text
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports WINCER_GRD
Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns nothing and ends by closing its own form, so it must be the last thing the form
    ''' does. Its result is the new sheet it leaves in the active workbook, plus a copied chart
    ''' sheet when one is requested.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The source sheet's name and size are read before Worksheets.Add, because adding a
            ' sheet changes ActiveSheet. TrUsedRows is later used as the last row number, which
            ' only matches the data when the used range begins at row 1.
            Dim TrendSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim TrUsedRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim TrUsedCols As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' These four variables receive column numbers (the i of the header scan), not row
            ' numbers. Each stays 0 when no header in row 1 matches.
            Dim gReFirstFldRow As Integer = 0
            Dim gReSecFldRow As Integer = 0
            Dim gReGroupByRow As Integer = 0
            Dim gReSummaryColRow As Integer = 0
            ' Passing Missing for Before and the current sheet for After inserts the output sheet
            ' directly after the source, and the new sheet becomes the active one.
            Globals.ThisAddIn.Application.Worksheets.Add(System.Reflection.Missing.Value, Globals.ThisAddIn.Application.ActiveSheet)
            Dim TrSheetName As String = ""
            ' The base name comes from GFName when TrendLineStatus is set, and from the source
            ' sheet's name otherwise. In both cases it passes through ListOfSheetNames before it
            ' is used.
            If TrendLineStatus = True Then
                TrSheetName = ListOfSheetNames("TrendLines_" & GFName)
            Else
                TrSheetName = ListOfSheetNames("TrendLines_" & TrendSheetName)
            End If
            ' The rename can fail, for example when the name is already taken or is not a valid
            ' sheet name. The failure is ignored, and the sheet keeps the default name Excel gave
            ' it.
            Try


                Globals.ThisAddIn.Application.ActiveSheet.Name = TrSheetName
            Catch ex As Exception

            End Try
            ' Reading the name back makes TrSheetName the sheet's actual name, whether or not the
            ' rename succeeded, so every later Worksheets(TrSheetName) lookup finds the output
            ' sheet.
            TrSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim FirstFldColl As String = ""
            Dim SecFldColl As String = ""
            Dim GrouByColl As String = ""
            Dim SummaryColl As String = ""
            ' Scans row 1 of the source, one column per pass. The four header tests are
            ' independent, so if a header text appears in more than one column, the rightmost
            ' column wins.
            For i As Integer = 1 To TrUsedCols
                ' Square brackets are stripped, so "[Region]" matches a header cell "Region".
                ' Option Compare Text makes every string comparison in this file case-insensitive,
                ' so a header "region" matches as well.
                Dim FName As String = gReFirstFld.Replace("[", "").Replace("]", "")
                If FName = Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, i).Value Then
                    gReFirstFldRow = i
                    ' A cell address such as "$C$1" splits on "$" into "", "C" and "1". Element 1
                    ' is the column letter, and "$AB$1" yields "AB" the same way.
                    FirstFldColl = Split(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, i).Address, "$")(1)
                End If
                ' Unlike the other names, the second field name is compared as it stands, with no
                ' brackets removed.
                Dim SFName As String = gReSecFld
                If SFName = Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, i).Value Then
                    gReSecFldRow = i
                    SecFldColl = Split(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, i).Address, "$")(1)
                End If
                If gReGroupBy <> "" Then
                    ' Brackets and trailing commas are removed, so "[Dept]," becomes "Dept". This
                    ' test only runs when a group-by column was given.
                    Dim GBName As String = gReGroupBy.Replace("[", "").Replace("]", "").TrimEnd(",")
                    If GBName = Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, i).Value Then
                        gReGroupByRow = i
                        GrouByColl = Split(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, i).Address, "$")(1)
                    End If
                End If
                ' SelectedItem is an Object, so this comparison with the cell value is late-bound
                ' rather than a typed string comparison.
                Dim SumColString As Object = cb_SummaryCol.SelectedItem
                If SumColString = Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, i).Value Then
                    gReSummaryColRow = i
                    SummaryColl = Split(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, i).Address, "$")(1)
                End If
            Next
            ' The source sheet is activated again because UsedRange on ActiveSheet here, and
            ' Application.Range(SortColl) in the sort below, both resolve against the active
            ' sheet.
            Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Activate()
            Dim SortField As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Dim SortColl As String = ""
            Try
                ' Copying the second field column onto itself with xlPasteValues turns any
                ' formulas in it into constants before the sort reorders the rows. If the column
                ' was not found, the range text is just ":" and the resulting error is swallowed.
                Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Columns(SecFldColl & ":" & SecFldColl).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Columns(SecFldColl & ":" & SecFldColl).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception

            End Try
            ' The used-range address loses its dollar signs, so "$A$1:$F$40" becomes "A1:F40" for
            ' SetRange.
            SortColl = SortField.Address().ToString
            SortColl = SortColl.Replace("$", "")
            Try
                ' Sort keys are added in priority order. The primary keys follow rb_PriAscending
                ' or rb_PriDescending, and the second field key follows its own radio pair. If
                ' neither primary button is checked, the source is not sorted at all.
                If rb_PriAscending.Checked = True Then
                    ' Clearing first drops keys left by any earlier sort on this sheet; otherwise
                    ' they would be applied ahead of the new keys.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        If gReGroupBy <> "" Then
                            ' The Select calls only move the selection. Each key range is passed
                            ' explicitly and always runs from row 2 to TrUsedRows.
                            Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Columns(GrouByColl & ":" & GrouByColl).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(GrouByColl & "2:" & GrouByColl & TrUsedRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        Else
                            Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Columns(FirstFldColl & ":" & FirstFldColl).Select()
                        End If
                        ' In detail mode with a group-by column, the group column is the first key
                        ' and the first field is the second key. This keeps rows with equal
                        ' first-field values together inside each group, which the grouping walk
                        ' below relies on.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(FirstFldColl & "2:" & FirstFldColl & TrUsedRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Columns(SummaryColl & ":" & SummaryColl).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(SummaryColl & "2:" & SummaryColl & TrUsedRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(SecFldColl & "2:" & SecFldColl & TrUsedRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(SecFldColl & "2:" & SecFldColl & TrUsedRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    ' Header = xlYes keeps row 1 in place as titles. SetRange uses
                    ' Application.Range, which works here because the source sheet is the active
                    ' one.
                    With Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(SortColl))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    ' Mirrors the ascending branch with descending primary keys. The second field
                    ' key still follows rb_TrColAsc or rb_TrColDesc on its own.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        If gReGroupBy <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Columns(GrouByColl & ":" & GrouByColl).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(GrouByColl & "2:" & GrouByColl & TrUsedRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        Else
                            Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Columns(FirstFldColl & ":" & FirstFldColl).Select()
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(FirstFldColl & "2:" & FirstFldColl & TrUsedRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Columns(SummaryColl & ":" & SummaryColl).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(SummaryColl & "2:" & SummaryColl & TrUsedRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(SecFldColl & "2:" & SecFldColl & TrUsedRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TrendSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(SecFldColl & "2:" & SecFldColl & TrUsedRows), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(SortColl))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, 1).Select()
            Catch ex As Exception

            End Try
            ' TrArr collects the source row numbers of the current run of equal keys, and c counts
            ' the output rows written so far.
            Dim TrValue As String = ""
            Dim TrArr As New List(Of Integer)()
            Dim c As Integer = 0
            If rb_ResultsSummary.Checked = True Then
                ' The walk assumes equal keys are adjacent, which the sort provides; a key split
                ' across non-adjacent rows would produce several output rows. At i = TrUsedRows,
                ' row i + 1 is empty and CStr gives "", so the last run with a non-blank key still
                ' closes.
                For i As Integer = 2 To TrUsedRows
                    TrValue = Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i, gReSummaryColRow).Value
                    Dim Tr1 As String = TrValue
                    ' Example: summary values A, A, A, B, B in rows 2 to 6. Rows 2 and 3 are
                    ' added. At row 4 the next value is B, so rows 2 to 4 are written as output
                    ' row 1. Rows 5 and 6 are then written as output row 2 when the empty row 7 is
                    ' reached.
                    If Tr1 = CStr(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i + 1, gReSummaryColRow).Value) Then
                        TrArr.Add(i)
                    Else
                        Dim Tr2 As String = TrValue
                        If Tr2 <> CStr(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i + 1, gReSummaryColRow).Value) Then
                            TrArr.Add(i)
                            ' The copied block is the second field's cells from the first to the
                            ' last row of the run: one vertical strip per group.
                            Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(TrArr(0), gReSecFldRow), Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(TrArr(TrArr.Count - 1), gReSecFldRow)).Copy()
                            ' The output sheet must be active, because Select on a range only
                            ' works on the active sheet and PasteSpecial acts on Selection.
                            Globals.ThisAddIn.Application.Worksheets(TrSheetName).Activate()
                            c = c + 1
                            Globals.ThisAddIn.Application.Worksheets(TrSheetName).Cells(c, 1).Value = TrValue
                            ' For sparklines, data starts in C so that column B stays empty to
                            ' hold them later. For a chart, data starts directly in B, next to the
                            ' label in A.
                            If rb_SparkLine.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(TrSheetName).Range("C" & c).Select()
                            ElseIf rb_Chart.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(TrSheetName).Range("B" & c).Select()
                            End If
                            ' Transpose turns the vertical strip into a horizontal row. xlPasteAll
                            ' also brings over the source formatting, which is why borders are
                            ' cleared further down.
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                            ' Leaving copy mode, emptying TrArr for the next run and reactivating
                            ' the source restores the state the loop started from.
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            TrArr.Clear()
                            Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Activate()
                        End If
                    End If
                Next
            ElseIf rb_ResultDetails.Checked = True Then
                Dim TrValue1 As String = ""
                For i As Integer = 2 To TrUsedRows
                    ' In detail mode with a group-by column, a run continues only while both the
                    ' group value and the first field value equal those of the next row. A change
                    ' in either one closes the run.
                    If gReGroupBy <> "" Then
                        TrValue = Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i, gReGroupByRow).Value
                        Dim TR1 As String = TrValue
                        ' TrValue1 is read on every row, so when a run closes it holds that row's
                        ' first field value, which is written to column B beside the group value
                        ' in A.
                        TrValue1 = Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i, gReFirstFldRow).Value
                        If TR1 = CStr(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i + 1, gReGroupByRow).Value) Then
                            Dim TrF1 As String = TrValue1
                            If TrF1 = CStr(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i + 1, gReFirstFldRow).Value) Then
                                TrArr.Add(i)
                            Else
                                Dim Tr2 As String = TrValue1
                                If Tr2 <> CStr(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i + 1, gReFirstFldRow).Value) Then
                                    TrArr.Add(i)
                                    Dim x1 As Integer = TrArr(0)
                                    Dim y1 As Integer = gReSecFldRow
                                    Dim x2 As Integer = TrArr(TrArr.Count - 1)
                                    Dim y2 As Integer = gReSecFldRow
                                    Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(x1, y1), Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(x2, y2)).Copy()
                                    Globals.ThisAddIn.Application.Worksheets(TrSheetName).Activate()
                                    c = c + 1
                                    Globals.ThisAddIn.Application.Worksheets(TrSheetName).Cells(c, 1).Value = TrValue
                                    ' In this layout, A and B hold the two keys, column C is left
                                    ' for the sparkline and data starts in D. For a chart, data
                                    ' starts in C.
                                    Globals.ThisAddIn.Application.Worksheets(TrSheetName).Cells(c, 2).Value = TrValue1
                                    If rb_SparkLine.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(TrSheetName).Range("D" & c).Select()
                                    ElseIf rb_Chart.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(TrSheetName).Range("C" & c).Select()
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone,
                                                                                     SkipBlanks:=False, Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                    TrArr.Clear()
                                    Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Activate()
                                End If
                            End If
                        Else
                            ' Reached when the group value changes. The run is closed even if the
                            ' first field matches the next row, so equal first-field values in
                            ' different groups stay on separate output rows.
                            Dim Tr2 As String = TrValue
                            If Tr2 <> CStr(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i + 1, gReGroupByRow).Value) Then
                                TrArr.Add(i)
                                Dim x1 As Integer = TrArr(0)
                                Dim y1 As Integer = gReSecFldRow
                                Dim x2 As Integer = TrArr(TrArr.Count - 1)
                                Dim y2 As Integer = gReSecFldRow
                                Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(x1, y1), Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(x2, y2)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(TrSheetName).Activate()
                                c = c + 1
                                Globals.ThisAddIn.Application.Worksheets(TrSheetName).Cells(c, 1).Value = TrValue
                                Globals.ThisAddIn.Application.Worksheets(TrSheetName).Cells(c, 2).Value = TrValue1
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(TrSheetName).Range("D" & c).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(TrSheetName).Range("C" & c).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone,
                                                                                     SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                TrArr.Clear()
                                Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Activate()
                            End If
                        End If
                    Else
                        ' In detail mode without a group-by column, the first field is the only
                        ' key. The layout then matches summary mode: key in A, data from C for
                        ' sparklines or from B for a chart.
                        TrValue = Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i, gReFirstFldRow).Value
                        Dim Tr1 As String = TrValue
                        If Tr1 = CStr(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i + 1, gReFirstFldRow).Value) Then
                            TrArr.Add(i)
                        Else
                            Dim Tr2 As String = TrValue
                            If Tr2 <> CStr(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(i + 1, gReFirstFldRow).Value) Then

                                TrArr.Add(i)
                                Dim x1 As Integer = TrArr(0)
                                Dim y1 As Integer = gReSecFldRow
                                Dim x2 As Integer = TrArr(TrArr.Count - 1)
                                Dim y2 As Integer = gReSecFldRow
                                Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Range(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(x1, y1), Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(x2, y2)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(TrSheetName).Activate()
                                c = c + 1
                                Globals.ThisAddIn.Application.Worksheets(TrSheetName).Cells(c, 1).Value = TrValue
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(TrSheetName).Range("C" & c).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(TrSheetName).Range("B" & c).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone,
                                                                                     SkipBlanks:=False, Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                TrArr.Clear()
                                Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Activate()
                            End If
                        End If
                    End If
                Next
            End If
            ' The remaining steps work on ActiveSheet, so the output sheet must be the active one
            ' from here on.
            Globals.ThisAddIn.Application.Worksheets(TrSheetName).Activate()
            Try
                ' An output sheet with no values and no shapes gets a placeholder text, and the
                ' method returns early. It skips the sparkline, border, chart and number-style
                ' steps, but still restores Excel's flags, calls EndPrb and closes the form.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(TrSheetName).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    EndPrb()
                    Me.Close()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            If rb_SparkLine.Checked Then
                Dim usedrows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                ' Keeps only the bottom-right corner of the used range: "$A$1:$H$5" becomes "H5",
                ' giving data source C1:H5. A single-cell used range has no colon, so the index
                ' fails, the Catch absorbs the error and no sparklines are added.
                Dim addr As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
                Try
                    addr = Split(addr, ":")(1)
                    addr = addr.Replace("$", "")
                    If rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & addr).Select()
                        ' The location column is selected last on purpose, because the colour
                        ' settings below read Selection.SparklineGroups.Item(1). Only this second
                        ' selection stays in effect.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & usedrows).Select()
                        If rb_Lines.Checked = True Then  ' Line chart graph
                            ' Adds one group with one sparkline per output row. For example, with
                            ' usedrows = 5, cells B1:B5 each draw from the same row in C through
                            ' H.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & addr)
                        ElseIf rb_Column.Checked = True Then  ' Column chart graph
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & addr)
                        ElseIf rb_winLoss.Checked = True Then  ' Win/Loss chart graph
                            ' The win/loss option maps to xlSparkColumnStacked100, which is the
                            ' enumeration member Excel uses for win/loss sparklines.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & addr)
                        End If
                    ElseIf rb_ResultDetails.Checked = True Then
                        If gReGroupBy <> "" Then
                            ' With a group-by column, the sparklines sit in column C and read from
                            ' D onward, matching the detail layout written above.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" & addr).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & usedrows).Select()
                            If rb_Lines.Checked = True Then   ' Line chart graph
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & usedrows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="D1:" & addr)
                            ElseIf rb_Column.Checked = True Then   ' Column chart graph
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & usedrows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="D1:" & addr)
                            ElseIf rb_winLoss.Checked = True Then  ' Win/Loss chart graph
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & usedrows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="D1:" & addr)
                            End If
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & addr).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & usedrows).Select()
                            If rb_Lines.Checked = True Then   ' Line chart graph
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & addr)
                            ElseIf rb_Column.Checked = True Then    ' Column chart graph
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & addr)
                            ElseIf rb_winLoss.Checked = True Then  ' Win/Loss chart graph
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & usedrows).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & addr)
                            End If
                        End If
                    End If
                    ' A negative TintAndShade darkens the theme colour and a positive one lightens
                    ' it. -0.49998 makes it about half darker and 0.39998 about 40% lighter. If no
                    ' sparkline group exists, because no type button was checked, Item(1) fails
                    ' and the Catch ends the styling.
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor
                        .ThemeColor = 5
                        .TintAndShade = -0.499984740745262
                    End With
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color
                        .ThemeColor = 6
                        .TintAndShade = 0
                    End With
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color
                        .ThemeColor = 5
                        .TintAndShade = -0.499984740745262
                    End With
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color
                        .ThemeColor = 5
                        .TintAndShade = 0
                    End With
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color
                        .ThemeColor = 5
                        .TintAndShade = 0
                    End With
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color
                        .ThemeColor = 5
                        .TintAndShade = 0.399975585192419
                    End With
                    With Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color
                        .ThemeColor = 5
                        .TintAndShade = 0.399975585192419
                    End With

                Catch ex As Exception

                End Try

            End If
            ' Every border type is cleared across the whole sheet, because the xlPasteAll pastes
            ' carried the source cells' borders onto the output rows.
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
            ' AutoFit runs only after all values are in place, so the column widths reflect the
            ' final content.
            Globals.ThisAddIn.Application.Worksheets(TrSheetName).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(TrSheetName).Cells(1, 1).Select()
            If rb_Chart.Checked = True Then
                Dim TrendChartSheetName As String
                ' The copy lands after the output sheet and becomes active, so the chart is built
                ' on the copy and the output sheet keeps only the data.
                If TrendChartNewsheet = True Then
                    Dim CountWorksheet As String = ""
                    Globals.ThisAddIn.Application.Sheets(TrSheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(TrSheetName))
                    Try
                        ' If the rename fails, for example because the name exists or exceeds
                        ' Excel's 31-character limit, the current second of the clock is appended.
                        ' For example, "..._Chart" becomes "..._Chart17".
                        CountWorksheet = TrSheetName & "_" & "Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = CountWorksheet
                    Catch ex As Exception
                        CountWorksheet = TrSheetName & "_" & "Chart" & Now.Second
                        Globals.ThisAddIn.Application.ActiveSheet.Name = CountWorksheet
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(CountWorksheet).Activate()
                End If
                ' Despite its name, this variable holds the used-range address, such as
                ' "$A$1:$H$5", which is used as the chart's data.
                TrendChartSheetName = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
                Globals.ThisAddIn.Application.ActiveSheet.Range(TrendChartSheetName).Select()
                ' AddChart picks up the selected data. SetSourceData then sets the same range
                ' explicitly, and ApplyLayout(1) applies Excel's first built-in chart layout.
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(TrendChartSheetName))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                If TrendChartPositionBelow = False Then
                    ' Beside the data, the chart spans the seven columns after the last used one,
                    ' across rows 1 to 13. For example, 8 used columns give I1:O13. The source
                    ' sheet's Cells is used only to turn a column number into a letter, which is
                    ' the same on every sheet.
                    Dim trUsedCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim AddrCol1 As String = ""
                    Dim AddrCol2 As String = ""
                    AddrCol1 = Split(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, trUsedCol + 1).Address(), "$")(1)
                    AddrCol2 = Split(Globals.ThisAddIn.Application.Worksheets(TrendSheetName).Cells(1, trUsedCol + 7).Address(), "$")(1)
                    Dim rng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(AddrCol1 & "1:" & AddrCol2 & "13")
                    ' ChartObjects(1) is the chart just added, because the output sheet, and any
                    ' copy of it, is created in this method and receives no other chart.
                    Dim myChartObject As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With myChartObject
                        ' The chart's top-left corner is aligned with the first cell of the range,
                        ' and its size is set to the range's size.
                        .Top = rng(1).Top
                        .Left = rng(1).Left
                        .Width = rng.Width
                        .Height = rng.Height
                    End With
                ElseIf TrendChartPositionBelow = True Then
                    Dim UsedRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    ' Below the data, one blank row is left before the chart. For example, 10 used
                    ' rows give A12:G25.
                    Dim rng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & UsedRows + 2 & ":G" & UsedRows + 15)
                    Dim myChartObject As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With myChartObject
                        .Top = rng(1).Top
                        .Left = rng(1).Left
                        .Width = rng.Width
                        .Height = rng.Height
                    End With
                End If
            End If
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Checks only columns B to G. The row 1 cell is compared with "Count"
                ' case-insensitively, under Option Compare Text. An empty cell reads as "", so
                ' blank columns in that span also get the Comma number style.
                For T As Integer = 2 To 7
                    Dim tValue As String
                    tValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, T).Value
                    If tValue <> "Count" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(T).Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                Next
            Catch ex As Exception

            End Try
            ' The normal exit restores the screen updating and alerts that were turned off at the
            ' start, then closes the form.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            ' Any error not swallowed by an inner Catch lands here. The same cleanup runs, so
            ' Excel is not left with screen updating and alerts turned off.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try
    End Sub

End Class
