' Builds a trend worksheet in Excel from the active sheet. It finds the group-by column and the
' value column by their header text, then sorts the source rows. For each run of equal group-by
' values, it copies that run's values, turned sideways, into one row of a new sheet, with the
' group value in column A. It then adds either sparklines in column B or a line chart, which can
' go on a copied sheet, to the right of the data or below it. Finally it clears borders, autofits
' the columns and applies Comma style. Settings come from the form's radio buttons and shared
' GlobalVariable1 fields, and Option Compare Text makes all string comparisons here
' case-insensitive, including header matching and run detection.
Option Compare Text
Imports System.Reflection
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be called while the source sheet is active, because its name and used-range size are
    ''' read from ActiveSheet before the new sheet is added. Both the normal end and the outer error
    ''' handler restore screen updating and alerts, call EndPrb and close the form.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try
            ' Hides screen redraws and suppresses prompts while the many Select, Copy and Paste
            ' steps run.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim Currentshtname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' The row count is treated as the last row index in the sort ranges and the grouping
            ' loop, which holds only when the used range starts at row 1; for data in A1:F50, i is
            ' 50.
            Dim i As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim iCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            Dim rngColFrtDt As Integer = 0
            Dim rngColPrt As Integer = 0
            ' Adding with After set to the active sheet puts the new sheet right after the source
            ' and makes it active, so the rename below applies to the new sheet.
            Globals.ThisAddIn.Application.Worksheets.Add(Missing.Value, Globals.ThisAddIn.Application.ActiveSheet, Missing.Value, Missing.Value)
            Dim newshtname As String = ""
            ' The base name is "TrendLines_" plus GFName when TrendLineStatus is set, otherwise
            ' plus the source sheet name; either one is passed through ListOfSheetNames before
            ' use.
            If GlobalVariable1.TrendLineStatus Then
                newshtname = GlobalVariable1.ListOfSheetNames("TrendLines_" & GlobalVariable1.GFName)
            Else
                newshtname = GlobalVariable1.ListOfSheetNames("TrendLines_" & Currentshtname)
            End If

            ' A failed rename is ignored and the sheet keeps the name Excel gave it; shtname reads
            ' the real name afterwards, so later steps still address the right sheet.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = newshtname
            Catch ex As Exception

            End Try
            Dim shtname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim FrtDtCL As String = ""
            Dim ParmCL As String = ""


            ' Scans the row-1 headers of the source sheet; if a header appears twice, the last
            ' matching column wins. If no header matches, the column number stays 0 and the column
            ' letter stays empty.
            For ColCntr = 1 To iCol
                Dim FrBy As String = GlobalVariable1.gReGroupBy
                Dim chkCell1 = Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(1, ColCntr)
                If FrBy = chkCell1.Value Then
                    rngColFrtDt = ColCntr
                    ' An address such as "$D$1" splits on "$" into "", "D" and "1", so element 1
                    ' is the column letter.
                    Dim dSp() As String = Split(Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(1, ColCntr).Address, "$")
                    FrtDtCL = dSp(1)
                End If
                ' Square brackets are stripped so that a field given as "[Amount]" matches a
                ' header cell reading "Amount".
                Dim FrFld As String = GlobalVariable1.gReFirstFld.Replace("[", "").Replace("]", "")
                Dim chkCell = Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(1, ColCntr)
                If FrFld = chkCell.Value Then
                    rngColPrt = ColCntr
                    Dim dSp() As String = Split(Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(1, ColCntr).Address, "$")
                    ParmCL = dSp(1)
                End If
            Next
            ' The source sheet must be reactivated, because Worksheets.Add left the new sheet
            ' active and the Select calls below work on the active sheet.
            Globals.ThisAddIn.Application.Worksheets(Currentshtname).Activate()

            ' Captured before sorting; its address with "$" removed, for example "A1:F50", becomes
            ' the sort range.
            Dim objSelection As Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Try
                ' Copying the value column and pasting it back as values replaces formulas with
                ' their results, so the sort and the later copies move fixed numbers. Any error
                ' here is ignored.
                Globals.ThisAddIn.Application.Worksheets(Currentshtname).Columns(ParmCL & ":" & ParmCL).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Worksheets(Currentshtname).Columns(ParmCL & ":" & ParmCL).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:= _
                        False, Transpose:=False)
            Catch ex As Exception

            End Try

            Dim rangeAddress = objSelection.Address.ToString()
            rangeAddress = rangeAddress.Replace("$", "")
            Try
                ' The primary key is the group-by column in the direction chosen by
                ' rb_PriAscending or rb_PriDescending. The optional secondary key is the value
                ' column, chosen by rb_TrColAsc or rb_TrColDesc. Keys cover rows 2 to i, and if
                ' neither primary option is checked, nothing is sorted.
                If rb_PriAscending.Checked Then
                    Globals.ThisAddIn.Application.Worksheets(Currentshtname).Columns(FrtDtCL & ":" & FrtDtCL).Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Currentshtname).Sort.SortFields.Clear()

                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Currentshtname).Sort.SortFields. _
                            Add(key:=Globals.ThisAddIn.Application.Worksheets(Currentshtname).Range(FrtDtCL & "2:" & FrtDtCL & i), SortOn:=XlSortOn.xlSortOnValues, _
                        Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Currentshtname).Sort.SortFields.Add(key:=Globals.ThisAddIn.Application.Worksheets(Currentshtname).Range(ParmCL & "2:" & ParmCL & i), SortOn:=XlSortOn.xlSortOnValues, _
                            Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Currentshtname).Sort.SortFields.Add(key:=Globals.ThisAddIn.Application.Worksheets(Currentshtname).Range(ParmCL & "2:" & ParmCL & i), SortOn:=XlSortOn.xlSortOnValues, _
                            Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    End If

                    With Globals.ThisAddIn.Application.Worksheets(Currentshtname).Sort
                        ' Application.Range with a bare address resolves against the active sheet,
                        ' which is the source sheet here. Header set to xlYes keeps row 1 in
                        ' place, and Orientation 1 sorts rows top to bottom.
                        .SetRange(Globals.ThisAddIn.Application.Range(rangeAddress))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = 1
                        .SortMethod = 1
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    Globals.ThisAddIn.Application.Worksheets(Currentshtname).Columns(FrtDtCL & ":" & FrtDtCL).Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Currentshtname).Sort.SortFields.Clear()

                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Currentshtname).Sort.SortFields. _
                            Add(key:=Globals.ThisAddIn.Application.Worksheets(Currentshtname).Range(FrtDtCL & "2:" & FrtDtCL & i), SortOn:=XlSortOn.xlSortOnValues, _
                        Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)

                    If rb_TrColAsc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Currentshtname).Sort.SortFields.Add(key:=Globals.ThisAddIn.Application.Worksheets(Currentshtname).Range(ParmCL & "2:" & ParmCL & i), SortOn:=XlSortOn.xlSortOnValues, _
                            Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    ElseIf rb_TrColDesc.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Currentshtname).Sort.SortFields.Add(key:=Globals.ThisAddIn.Application.Worksheets(Currentshtname).Range(ParmCL & "2:" & ParmCL & i), SortOn:=XlSortOn.xlSortOnValues, _
                            Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    End If

                    With Globals.ThisAddIn.Application.Worksheets(Currentshtname).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(rangeAddress))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = 1
                        .SortMethod = 1
                        .Apply()
                    End With
                End If
                Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(1, 1).Select()
            Catch ex As Exception
                ' Sort failures are rethrown to the outer handler, which reports the message and
                ' closes the form.
                Throw
            End Try

            ' Walks rows 2 to i, collecting row numbers until the next row's group value differs.
            ' For example, with "A" in rows 2–4 and "B" in row 5, rows 2–4 become output row 1.
            ' Row 5 is then compared with the empty row after the data, so "B" is flushed as
            ' output row 2.
            Dim colValue As String = ""
            Dim collectionRows As New List(Of Integer)
            Dim cr As Integer = 0
            For ucr = 2 To i
                colValue = Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(ucr, rngColFrtDt).Value
                Dim strCurval As String = colValue
                If strCurval = Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(ucr + 1, rngColFrtDt).Value Then
                    collectionRows.Add(ucr)
                Else
                    If strCurval <> Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(ucr + 1, rngColFrtDt).Value Then
                        collectionRows.Add(ucr)
                        ' Copies the value column from the first to the last collected row. This
                        ' treats the run as one contiguous block, which the earlier sort provides;
                        ' without the sort, a group repeated in separate blocks yields several
                        ' output rows.
                        Globals.ThisAddIn.Application.Worksheets(Currentshtname).Range(Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(collectionRows(0), rngColPrt), Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(collectionRows(collectionRows.Count - 1), rngColPrt)).Copy()
                        Globals.ThisAddIn.Application.Worksheets(shtname).Activate()
                        ' cr counts output rows, one for each completed run, starting at 1.
                        cr = cr + 1
                        Globals.ThisAddIn.Application.Worksheets(shtname).Cells(cr, 1).Value = colValue
                        ' In sparkline mode values start in column C, so column B stays free for
                        ' the sparklines; in chart mode they start in column B.
                        If rb_SparkLine.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(shtname).Range("C" & cr).Select()
                        ElseIf rb_Chart.Checked = True Then
                            Globals.ThisAddIn.Application.Worksheets(shtname).Range("B" & cr).Select()
                        End If
                        ' Transpose turns the vertical run into a horizontal row, so a 3-row run
                        ' fills, for example, C1:E1.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:= _
                   False, Transpose:=True)
                        ' Clears the copy marquee before the next run's copy.
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        ' Emptying the list starts the next run, so collectionRows(0) is always
                        ' the first row of the current group.
                        collectionRows.Clear()
                        Globals.ThisAddIn.Application.Worksheets(Currentshtname).Activate()
                    End If
                End If
            Next

            Globals.ThisAddIn.Application.Worksheets(shtname).Activate()
            Try
                ' When the new sheet holds no values and no shapes, a placeholder text is written
                ' and the method returns early. This skips the sparkline, formatting and chart
                ' steps.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(shtname).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            If rb_SparkLine.Checked = True Then
                ' A used-range address such as "$A$1:$H$12" gives "H12" after the split on ":" and
                ' the "$" removal. That produces source data C1:H12 and one sparkline per row in
                ' B1:B12. A single-cell used range has no element 1, and the resulting exception
                ' skips all sparkline steps.
                Dim i1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim sprlne As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

                Try
                    sprlne = Split(sprlne, ":", , vbTextCompare)(1)
                    sprlne = sprlne.Replace("$", "")
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" & sprlne).Select()

                    ' Selecting column B makes Selection cover the sparkline cells, so
                    ' Selection.SparklineGroups.Item(1) below refers to the group just created.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" & i1).Select()

                    If rb_Lines.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & i1).SparklineGroups.Add(Type:=XlSparkType.xlSparkLine, SourceData:="C1:" & sprlne)
                    ElseIf rb_Column.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & i1).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumn, SourceData:="C1:" & sprlne)
                    ElseIf rb_winLoss.Checked = True Then
                        ' The win/loss option maps to the xlSparkColumnStacked100 sparkline type.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" & i1).SparklineGroups.Add(Type:=XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" & sprlne)
                    End If
                    ' Negative TintAndShade values darken the theme colour and positive values
                    ' lighten it. Series and markers are a darker theme colour 5, negative points
                    ' use theme colour 6, and first and last points are a lighter theme colour 5.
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

            ' Selects every cell so the border removal below covers the whole active sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalDown).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlDiagonalUp).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideVertical).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = Constants.xlNone

            Globals.ThisAddIn.Application.Worksheets(shtname).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(shtname).Cells(1, 1).Select()

            'Charting on the newsheet with Actual Values
            If rb_Chart.Checked Then
                Dim sfr As String
                ' With TrendChartNewsheet set, the trend sheet is copied after itself, and the
                ' copy becomes active to hold the chart. Otherwise the chart goes on the trend
                ' sheet itself.
                If GlobalVariable1.TrendChartNewsheet = True Then
                    Dim sheetname As String = ""
                    Globals.ThisAddIn.Application.Sheets(shtname).Copy(After:=Globals.ThisAddIn.Application.Sheets(shtname))
                    Try
                        sheetname = shtname & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                    Catch ex As Exception
                        ' When shtname & "_Chart" cannot be used, the current second is appended
                        ' and the base is cut so the whole name fits 31 characters. For example, a
                        ' 28-character name with the suffix "_Chart7" keeps its first 24
                        ' characters.
                        Dim strChartSuffix As String = "_Chart" & Now().Second
                        sheetname = Strings.Left(shtname, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(sheetname).Activate()
                End If
                ' The chart's source is the whole used range of the active sheet, including the
                ' labels in column A.
                sfr = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(sfr).Select()

                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart().Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=Globals.ThisAddIn.Application.Range(sfr))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)

                If Not GlobalVariable1.TrendChartPositionBelow Then
                    ' The chart covers a 7-column by 13-row block that starts one column past the
                    ' used range; 8 used columns give I1:O13. Only the column letters are taken
                    ' from the source sheet's cell addresses, so which sheet supplies them does
                    ' not change the result.
                    Dim IC As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim FCL As String = ""
                    Dim LCL As String = ""

                    FCL = Split(Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(1, IC + 1).Address, "$")(1)
                    LCL = Split(Globals.ThisAddIn.Application.Worksheets(Currentshtname).Cells(1, IC + 7).Address, "$")(1)

                    Dim rng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(FCL & "1" & ":" & LCL & "13")
                    Dim location As ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With location
                        .Top = rng(1).Top
                        .Left = rng(1).Left
                        .Width = rng.Width
                        .Height = rng.Height
                    End With
                ElseIf GlobalVariable1.TrendChartPositionBelow Then
                    ' The chart covers columns A to G from two rows below the data for 14 rows; 10
                    ' used rows give A12:G25.
                    Dim IR As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                    Dim rng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & IR + 2 & ":G" & IR + 15)
                    ' ChartObjects(1) is the chart just added only when no other chart object
                    ' exists on the active sheet.
                    Dim location As ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With location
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
                ' Columns B to G of the active sheet get Comma style unless their row-1 cell reads
                ' "Count". On the trend sheet, row 1 holds the first group's values rather than
                ' headers. Errors in this step are ignored.
                For c = 2 To 7
                    Dim obc As String = Nothing
                    obc = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c).Value
                    If obc = "Count" Then
                        Continue For
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(c).Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                Next
            Catch ex As Exception

            End Try
            ' On the normal path, cleanup runs only after all output exists; the form then closes
            ' itself.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            ' On the error path the cleanup is the same, and the error text is also shown in a
            ' message box before the form closes.
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MsgBox(ex.Message)
            Me.Close()
        End Try

    End Sub

End Class
