' Builds a trend sheet from the active worksheet for the Pareto form. The source rows are sorted
' so that equal keys sit next to each other. Each run of equal keys then becomes one row on a new
' sheet, holding the key in column A and the run's summary-field values laid out across the row,
' and that block is dressed with sparklines or a line chart. The form's radio buttons pick the key
' columns, the sort directions and the output kind, while GlobalVariable1 flags choose the sheet
' name, whether the chart goes on a copy of the sheet and where the chart sits. Almost every step
' works through Excel's active sheet and selection, so the method keeps switching between the
' source sheet and the new sheet before each Select or paste. Text comparison mode makes every
' header match and every key comparison ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop  '''Office 2007 PIA
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_ParatoAnalysis
    Inherits System.Windows.Forms.Form

#Region "Trend Line Creation"
    ''' <summary>
    ''' Treats row 1 of the active sheet as headers and rows 2 through the used-range row count as
    ''' data, so it expects the source's used range to begin at A1. Both the normal path and the
    ''' error path end by closing the form.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' Screen updating and alerts stay off until one of the exit paths below turns them
            ' back on.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The source name and its size are read before the new sheet is added, because adding
            ' a sheet makes that new sheet the active one.
            Dim cName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' rCnt is a count of used rows, and both the sort keys and the grouping loop treat it
            ' as the last data row; e.g. 200 used rows starting at row 1 give data rows 2 to 200.
            Dim rCnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim cCnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' The four col* values are 1-based header positions filled by the loop below; 0 means
            ' that no header matched.
            Dim colTP As Integer = 0
            Dim colSF As Integer = 0
            Dim colSC As Integer = 0
            Dim colCC As Integer = 0
            ' Type.Missing fills the Before argument, so the output sheet goes directly after the
            ' source and becomes active, which the rename below relies on.
            Globals.ThisAddIn.Application.Worksheets.Add(Type.Missing, Globals.ThisAddIn.Application.ActiveSheet)
            Dim i As Integer
            Dim TendName As String = ""
            ' The name stem comes from the first table of GlobalVariable1.cDs when TrendLineStatus
            ' is set, and from the source sheet's name otherwise; the value ListOfSheetNames
            ' returns for that stem is the name requested.
            If GlobalVariable1.TrendLineStatus = True Then
                TendName = GlobalVariable1.ListOfSheetNames("TrendLines_" & GlobalVariable1.cDs.Tables(0).TableName)
            Else
                TendName = GlobalVariable1.ListOfSheetNames("TrendLines_" & cName)
            End If
            ' A failed rename is ignored and the sheet keeps the name Excel gave it; actSheetName
            ' reads the name back, so all later references to the output sheet work either way.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = TendName
            Catch ex As Exception
            End Try
            Dim actSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim selStartColumnName As String = ""
            ' Despite its name this holds column letters, like the other three sel* strings.
            Dim selStartColNo As String = ""
            Dim selReGby As String = ""
            Dim selReGbyNo As String = ""

            ' Compares each header cell in row 1 with the four chosen field names and stores the
            ' index and column letters of a match. A later duplicate header overwrites an earlier
            ' one, and a field with no matching header keeps index 0 and an empty letter string.
            For cn = 1 To cCnt
                If Me.cboAnalysisField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, cn).Value Then
                    colTP = cn
                    ' A cell address has the form $AB$1, so splitting it on $ gives an empty
                    ' string, the column letters and the row number; element 1 is the letters,
                    ' e.g. column 28 gives AB.
                    selStartColumnName = Split(Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, cn).Address, "$")(1)
                End If
                If Cbo_SummaryField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, cn).Value Then
                    ' The summary field's column supplies the values that are copied into each
                    ' trend row.
                    colSF = cn
                    selStartColNo = Split(Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, cn).Address, "$")(1)
                End If
                If GlobalVariable1.gReGroupBy <> "" Then
                    ' Square brackets around the regroup field name are removed before it is
                    ' compared with the header text.
                    Dim selReGby1 As String = GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")
                    If selReGby1 = Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, cn).Value Then
                        colSC = cn
                        selReGby = Split(Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, cn).Address, "$")(1)
                    End If
                End If
                ' cb_SummaryCol names the grouping key used in summary mode.
                If Me.cb_SummaryCol.SelectedItem = Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, cn).Value Then
                    colCC = cn
                    selReGbyNo = Split(Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, cn).Address, "$")(1)
                End If
            Next
            ' The source must be active again because the new sheet took focus, and both UsedRange
            ' and Select act on the active sheet.
            Globals.ThisAddIn.Application.Worksheets(cName).Activate()
            Dim rng As Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Try
                ' Copying the summary column and pasting it back as values replaces any formulas
                ' there with their results, so the later copy to the trend sheet carries fixed
                ' values. An error here, such as an empty column letter, is ignored.
                Globals.ThisAddIn.Application.Worksheets(cName).Columns(selStartColNo & ":" & selStartColNo).Select()
                Globals.ThisAddIn.Application.Selection.Copy()

                Globals.ThisAddIn.Application.Worksheets(cName).Columns(selStartColNo & ":" & selStartColNo).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception
            End Try
            ' The used-range address without dollar signs, e.g. A1:F200, is the area that each
            ' sort below rearranges, header row included.
            Dim rng1 As String = rng.Address.ToString
            rng1 = rng1.Replace("$", "")
            Try
                ' The sort must put equal keys next to each other, because the grouping loop only
                ' finds runs of adjacent equal values. In details mode the keys are the regroup
                ' column (when set) and then the analysis column; in summary mode the key is the
                ' cb_SummaryCol column. The summary-field column comes last, in the direction set
                ' by rb_TrColAsc or rb_TrColDesc, so values keep that order within each run. If
                ' neither primary button is checked, no sort happens.
                If rb_PriAscending.Checked = True Then
                    ' Clearing first drops keys left over from an earlier sort of this sheet,
                    ' since SortFields accumulate on the worksheet.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        If GlobalVariable1.gReGroupBy <> "" Then
                            ' The column Select calls do not affect the sort, which uses only the
                            ' added keys and SetRange.
                            Globals.ThisAddIn.Application.Worksheets(cName).Columns(selReGby & ":" & selReGby).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(cName).Range(selReGby & "2:" & selReGby & rCnt), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        Else
                            Globals.ThisAddIn.Application.Worksheets(cName).Columns(selStartColumnName & ":" & selStartColumnName).Select()
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(cName).Range(selStartColumnName & "2:" & selStartColumnName & rCnt), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_ResultsSummary.Checked = True Then
                        ' Summary mode sorts on the same column that the summary grouping loop
                        ' reads as its key.
                        Globals.ThisAddIn.Application.Worksheets(cName).Columns(selReGbyNo & ":" & selReGbyNo).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(cName).Range(selReGbyNo & "2:" & selReGbyNo & rCnt), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(cName).Range(selStartColNo & "2:" & selStartColNo & rCnt), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(cName).Range(selStartColNo & "2:" & selStartColNo & rCnt), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    ' Header xlYes keeps row 1 out of the sort, and MatchCase False lets keys
                    ' differing only in case sort together, in line with the text comparison used
                    ' while grouping.
                    With Globals.ThisAddIn.Application.Worksheets(cName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(rng1))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    ' Uses the same key sequence as the ascending branch with the primary keys
                    ' descending; the summary-field key still follows rb_TrColAsc or rb_TrColDesc.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Clear()
                    If rb_ResultDetails.Checked = True Then
                        If GlobalVariable1.gReGroupBy <> "" Then
                            Globals.ThisAddIn.Application.Worksheets(cName).Columns(selReGby & ":" & selReGby).Select()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(cName).Range(selReGby & "2:" & selReGby & rCnt), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                        Else
                            Globals.ThisAddIn.Application.Worksheets(cName).Columns(selStartColumnName & ":" & selStartColumnName).Select()
                        End If
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(cName).Range(selStartColumnName & "2:" & selStartColumnName & rCnt), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_ResultsSummary.Checked = True Then
                        Globals.ThisAddIn.Application.Worksheets(cName).Columns(selReGbyNo & ":" & selReGbyNo).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(cName).Range(selReGbyNo & "2:" & selReGbyNo & rCnt), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(cName).Range(selStartColNo & "2:" & selStartColNo & rCnt), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(cName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(cName).Range(selStartColNo & "2:" & selStartColNo & rCnt), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    End If
                    With Globals.ThisAddIn.Application.Worksheets(cName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(rng1))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, 1).Select()
            Catch ex As Exception
                ' A failed sort is rethrown to the outer handler, which reports it and closes the
                ' form, so no grouping runs on unsorted rows.
                Throw
            End Try
            Dim y As String = ""
            ' TP collects the row numbers of the current run of equal keys and is cleared after
            ' each run is written; rTP is the last row written on the trend sheet.
            Dim TP As New List(Of Integer)
            Dim rTP As Integer = 0
            If rb_ResultsSummary.Checked = True Then
                ' Each row joins the current run. When the next row's key differs, the run's
                ' summary-field cells, from its first row to its last, are copied and pasted
                ' transposed into one trend-sheet row beside the key. E.g. keys A, A, B, B, B with
                ' values 10, 20, 5, 6, 7 give row 1: A, 10, 20 and row 2: B, 5, 6, 7. The last
                ' data row is compared with the row just below the used rows.
                For i = 2 To rCnt
                    y = Globals.ThisAddIn.Application.Worksheets(cName).Cells(i, colCC).Value
                    If y = Globals.ThisAddIn.Application.Worksheets(cName).Cells(i + 1, colCC).Value Then
                        TP.Add(i)
                    Else
                        If y <> Globals.ThisAddIn.Application.Worksheets(cName).Cells(i + 1, colCC).Value Then
                            TP.Add(i)
                            ' Only the first and last entries of TP are needed, because the rows
                            ' of a run are consecutive after the sort.
                            Globals.ThisAddIn.Application.Worksheets(cName).Range(Globals.ThisAddIn.Application.Worksheets(cName).Cells(TP.Item(0), colSF), Globals.ThisAddIn.Application.Worksheets(cName).Cells(TP.Item(TP.Count - 1), colSF)).Copy()
                            ' The trend sheet is activated before the paste target is selected,
                            ' because Select works only on the active sheet.
                            Globals.ThisAddIn.Application.Worksheets(actSheetName).Activate()
                            rTP += 1
                            Globals.ThisAddIn.Application.Worksheets(actSheetName).Cells(rTP, 1).Value = y
                            ' With sparklines the values start one column further right, which
                            ' leaves the column after the key free for the sparkline cells added
                            ' later; with a chart they sit directly beside the key. If neither
                            ' option is checked, the paste goes to whatever cell is selected on
                            ' the trend sheet.
                            If rb_SparkLine.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(actSheetName).Range("C" & rTP).Select()
                            ElseIf rb_Chart.Checked = True Then
                                Globals.ThisAddIn.Application.Worksheets(actSheetName).Range("B" & rTP).Select()
                            End If
                            ' Transpose turns the vertical run into a horizontal row, so runs of
                            ' different lengths produce rows of different lengths.
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, _
                                                                                SkipBlanks:=False, _
                                                                            Transpose:=True)
                            ' Ends copy mode before the next run is copied.
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            TP.Clear()
                            Globals.ThisAddIn.Application.Worksheets(cName).Activate()
                        End If
                    End If
                Next
            ElseIf rb_ResultDetails.Checked = True Then
                ' Data holds the current row's analysis-field value and is written to column B
                ' only when a regroup column is set.
                Dim Data As String = ""
                For i = 2 To rCnt
                    ' With a regroup column, a run ends when either the regroup key or the
                    ' analysis value changes at the next row. Each written row then holds the
                    ' regroup key in A, the analysis value in B, and the values from D
                    ' (sparklines) or C (chart) onward. Without a regroup column, the analysis
                    ' field alone is the key and the layout matches summary mode.
                    If GlobalVariable1.gReGroupBy <> "" Then
                        y = Globals.ThisAddIn.Application.Worksheets(cName).Cells(i, colSC).Value
                        Data = Globals.ThisAddIn.Application.Worksheets(cName).Cells(i, colTP).Value
                        If y = Globals.ThisAddIn.Application.Worksheets(cName).Cells(i + 1, colSC).Value Then
                            If Data = Globals.ThisAddIn.Application.Worksheets(cName).Cells(i + 1, colTP).Value Then
                                TP.Add(i)
                            Else
                                If Data <> Globals.ThisAddIn.Application.Worksheets(cName).Cells(i + 1, colTP).Value Then
                                    TP.Add(i)
                                    Globals.ThisAddIn.Application.Worksheets(cName).Range(Globals.ThisAddIn.Application.Worksheets(cName).Cells(TP.Item(0), colSF), Globals.ThisAddIn.Application.Worksheets(cName).Cells(TP.Item(TP.Count - 1), colSF)).Copy()
                                    Globals.ThisAddIn.Application.Worksheets(actSheetName).Activate()
                                    rTP += 1
                                    Globals.ThisAddIn.Application.Worksheets(actSheetName).Cells(rTP, 1).Value = y
                                    Globals.ThisAddIn.Application.Worksheets(actSheetName).Cells(rTP, 2).Value = Data
                                    If rb_SparkLine.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(actSheetName).Range("D" & rTP).Select()
                                    ElseIf rb_Chart.Checked = True Then
                                        Globals.ThisAddIn.Application.Worksheets(actSheetName).Range("C" & rTP).Select()
                                    End If
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, _
                                                                            SkipBlanks:=False, _
                                                                        Transpose:=True)
                                    Globals.ThisAddIn.Application.CutCopyMode = False
                                    TP.Clear()
                                    Globals.ThisAddIn.Application.Worksheets(cName).Activate()
                                End If
                            End If
                        Else
                            ' Here the regroup key itself changes at the next row, so the run ends
                            ' whatever the analysis value is.
                            If y <> Globals.ThisAddIn.Application.Worksheets(cName).Cells(i + 1, colSC).Value Then
                                TP.Add(i)
                                Globals.ThisAddIn.Application.Worksheets(cName).Range(Globals.ThisAddIn.Application.Worksheets(cName).Cells(TP.Item(0), colSF), Globals.ThisAddIn.Application.Worksheets(cName).Cells(TP.Item(TP.Count - 1), colSF)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(actSheetName).Activate()
                                rTP += 1
                                Globals.ThisAddIn.Application.Worksheets(actSheetName).Cells(rTP, 1).Value = y
                                Globals.ThisAddIn.Application.Worksheets(actSheetName).Cells(rTP, 2).Value = Data
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(actSheetName).Range("D" & rTP).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(actSheetName).Range("C" & rTP).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, _
                                                                        SkipBlanks:=False, _
                                                                    Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                TP.Clear()
                                Globals.ThisAddIn.Application.Worksheets(cName).Activate()
                            End If
                        End If
                    Else
                        y = Globals.ThisAddIn.Application.Worksheets(cName).Cells(i, colTP).Value
                        If y = Globals.ThisAddIn.Application.Worksheets(cName).Cells(i + 1, colTP).Value Then
                            TP.Add(i)
                        Else
                            If y <> Globals.ThisAddIn.Application.Worksheets(cName).Cells(i + 1, colTP).Value Then
                                TP.Add(i)
                                Globals.ThisAddIn.Application.Worksheets(cName).Range(Globals.ThisAddIn.Application.Worksheets(cName).Cells(TP.Item(0), colSF), Globals.ThisAddIn.Application.Worksheets(cName).Cells(TP.Item(TP.Count - 1), colSF)).Copy()
                                Globals.ThisAddIn.Application.Worksheets(actSheetName).Activate()
                                rTP += 1
                                Globals.ThisAddIn.Application.Worksheets(actSheetName).Cells(rTP, 1).Value = y
                                If rb_SparkLine.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(actSheetName).Range("C" & rTP).Select()
                                ElseIf rb_Chart.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(actSheetName).Range("B" & rTP).Select()
                                End If
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, _
                                                                        SkipBlanks:=False, _
                                                                    Transpose:=True)
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                TP.Clear()
                                Globals.ThisAddIn.Application.Worksheets(cName).Activate()
                            End If
                        End If
                    End If

                Next
            End If
            ' The steps below act on the active sheet, so the trend sheet is made active.
            Globals.ThisAddIn.Application.Worksheets(actSheetName).Activate()

            Try
                ' A sheet with no non-blank cells and no shapes means that no runs were written.
                ' This exit restores screen updating and alerts but does not call EndPrb or close
                ' the form, unlike the paths at the end. An error in the check itself is ignored
                ' and processing continues.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(actSheetName).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            If rb_SparkLine.Checked = True Then
                ' rTP1 is the number of written rows, one sparkline per row. The used-range
                ' address, e.g. $A$1:$H$3, is cut at the colon and stripped to its bottom-right
                ' cell, H3, so the source block reaches the end of the longest row.
                Dim rTP1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim range As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    range = Split(range, ":")(1)
                    range = range.Replace("$", "")
                    If rb_ResultsSummary.Checked = True Then
                        ' Only the second Select matters: it leaves the sparkline location cells
                        ' selected, and the styling below reads them through Selection. The
                        ' location B1:B3 and the source C1:H3 have the same row count, which gives
                        ' one sparkline per row.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & range).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & rTP1).Select()
                        If rb_Lines.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rTP1).SparklineGroups.Add _
                            (Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & range)
                        ElseIf rb_Column.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rTP1).SparklineGroups.Add _
                            (Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & range)
                        ElseIf rb_winLoss.Checked = True Then
                            ' xlSparkColumnStacked100 is Excel's win/loss sparkline type.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rTP1).SparklineGroups.Add _
                            (Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & range)
                        End If
                    ElseIf rb_ResultDetails.Checked = True Then
                        If GlobalVariable1.gReGroupBy <> "" Then
                            ' With a regroup column the key and the analysis value fill columns A
                            ' and B, so the sparklines go in C and read their values from D
                            ' onward.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("D1:" & range).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:C" & rTP1).Select()
                            If rb_Lines.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & rTP1).SparklineGroups.Add _
                                (Type:=Excel.XlSparkType.xlSparkLine, SourceData:="D1:" & range)
                            ElseIf rb_Column.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & rTP1).SparklineGroups.Add _
                                (Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="D1:" & range)
                            ElseIf rb_winLoss.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$C$1:$C$" & rTP1).SparklineGroups.Add _
                                (Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="D1:" & range)
                            End If
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & range).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & rTP1).Select()
                            If rb_Lines.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rTP1).SparklineGroups.Add _
                                (Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" & range)
                            ElseIf rb_Column.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rTP1).SparklineGroups.Add _
                                (Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" & range)
                            ElseIf rb_winLoss.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & rTP1).SparklineGroups.Add _
                                (Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & range)
                            End If
                        End If
                    End If
                    ' Styles the first sparkline group in the selection. The series, markers and
                    ' high, low, first and last points use theme colour 5 at different tints, and
                    ' negative points use theme colour 6. TintAndShade runs from -1 (darker) to 1
                    ' (lighter). An error here, such as no group existing because no sparkline
                    ' type was checked, is ignored.
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
''''''''''''''''''''''Negative Color Code''''''''''''''''''''''''''
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = 6
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.TintAndShade = 0
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
''''''''''''''''''''''Marker Setting Color Code''''''''''''''''''''
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.TintAndShade = -0.499984740745262
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
''''''''''''''''''''''High Point Color Code''''''''''''''''''''''''
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.TintAndShade = 0
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
''''''''''''''''''''''Low Point Color Code'''''''''''''''''''''''''
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.TintAndShade = 0
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
''''''''''''''''''''''First Point Color Code''''''''''''''''''''''''
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.TintAndShade = 0.399975585192419
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
''''''''''''''''''''''Last Point Color Code'''''''''''''''''''''''''
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.TintAndShade = 0.399975585192419
                Catch ex As Exception
                End Try
            End If
            ' Clears every border, diagonals included, from all cells of the active sheet, which
            ' here is the trend sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.Constants.xlNone
            ' Column widths are fitted before any chart is placed, so the right-hand chart below
            ' is sized from the final widths.
            Globals.ThisAddIn.Application.Worksheets(actSheetName).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(actSheetName).Cells(1, 1).Select()
            If rb_Chart.Checked = True Then
                If GlobalVariable1.TrendChartNewsheet = True Then
                    Dim newshtName As String = ""
                    ' Copying with After places the copy next to the trend sheet and makes it
                    ' active. The rename then targets the copy, and the chart ends up there while
                    ' the trend sheet keeps only the data.
                    Globals.ThisAddIn.Application.Sheets(actSheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(actSheetName))
                    Try
                        newshtName = actSheetName & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = newshtName
                    Catch ex As Exception
                        ' If the "_Chart" name is taken or passes Excel's 31 characters, the current
                        ' second (0 to 59) is appended, the sheet's name shortened to fit. This
                        ' second rename is not guarded, so a clash here reaches the outer handler
                        ' and closes the form.
                        Dim suffix As String = "_Chart" & Now.Second
                        newshtName = actSheetName.Substring(0, Math.Min(actSheetName.Length, 31 - suffix.Length)) & suffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = newshtName
                    End Try
                    ' Activates the sheet by the name actually set, so the chart is added to the
                    ' copy.
                    Globals.ThisAddIn.Application.Worksheets(newshtName).Activate()
                End If
                Dim myRange As String
                ' The chart source is the whole used range of the active sheet, key columns
                ' included. AddChart starts from the current selection, and SetSourceData then
                ' sets the source explicitly.
                myRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(myRange).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(myRange))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                If GlobalVariable1.TrendChartPositionBelow = False Then
                    ' For the right-hand position, the chart covers the seven columns after the
                    ' last used one, rows 1 to 13; e.g. 5 used columns give F1:L13. The source
                    ' sheet's Cells is used only to turn a column number into letters, which works
                    ' the same on any sheet.
                    Dim colCnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim chartStartCol As String = ""
                    Dim chartEndCol As String = ""

                    chartStartCol = Split(Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, colCnt + 1).Address, "$")(1)
                    chartEndCol = Split(Globals.ThisAddIn.Application.Worksheets(cName).Cells(1, colCnt + 7).Address, "$")(1)

                    Dim chartRange1 As Range = Globals.ThisAddIn.Application.ActiveSheet.Range(chartStartCol & "1:" & chartEndCol & "13")
                    ' ChartObjects(1) is the chart just added, since its sheet was created during
                    ' this call and receives no other chart.
                    Dim chartObj1 As ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With chartObj1
                        .Top = chartRange1(1).Top
                        .Left = chartRange1(1).Left
                        .Width = chartRange1.Width
                        .Height = chartRange1.Height
                    End With
                ElseIf GlobalVariable1.TrendChartPositionBelow = True Then
                    Dim rowCnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    ' For the position below, the chart takes columns A to G, starting one blank
                    ' row under the data and spanning 14 rows; e.g. 4 used rows give A6:G19.
                    Dim chartRange1 As Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & rowCnt + 2 & ":" & "G" & rowCnt + 15)
                    Dim chartObj1 As ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With chartObj1
                        .Top = chartRange1(1).Top
                        .Left = chartRange1(1).Left
                        .Width = chartRange1.Width
                        .Height = chartRange1.Height
                    End With
                End If
            End If
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim i1 As Integer = 2
                ' Columns B through G get the Comma style unless their row 1 cell reads Count,
                ' compared without regard to case. On the trend sheet row 1 is the first written
                ' run, not a header. Columns past G are left as they are, and errors in this block
                ' are ignored.
                Do While i1 <= 7
                    Dim aa As String = Nothing
                    aa = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i1).Value
                    If aa = "Count" Then
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i1).Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                    i1 = i1 + 1
                Loop
            Catch ex As Exception
            End Try
            ' The normal path and the error path both restore screen updating and alerts and close
            ' the form; the error path also says why. Errors inside the inner Try blocks, except a
            ' failed sort, are swallowed and never reach this handler.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Close()
        Catch ex As Exception
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            ' The message includes the exception text, and the form closes after the message box
            ' is dismissed.
            MessageBox.Show("Unable to add trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
        End Try
    End Sub
#End Region

End Class
