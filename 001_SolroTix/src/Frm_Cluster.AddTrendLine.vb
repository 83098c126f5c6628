' Builds a trend summary in Excel from the active worksheet. The source rows are sorted on the
' grouping column chosen in Lst_AnalysisFld. Each run of equal values is then copied out: the
' values in the column chosen in cboAnalysisField go onto a new sheet as one transposed row per
' group, with the group value in column A. That sheet then gets either sparklines or a line chart,
' shaped by the form's radio buttons and the TrendLineStatus, GFName, TrendChartNewsheet and
' TrendChartPositionBelow fields. Option Compare Text makes every string comparison below
' case-insensitive, so header matching and group detection ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Imports System.Data.Sql
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Security.Cryptography.X509Certificates
Imports System.Reflection
Imports WINCER_GRD
Imports System.Web.UI

Partial Public Class Frm_Cluster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on whatever sheet is active when called. The sort must finish before the grouping
    ''' loop, because a group is only a run of adjacent equal values.
    ''' </summary>
    Protected Sub AddTrendLine()
        Try

            ' Both settings are switched back on at the normal end, at the empty-result exit and
            ' in the outer Catch.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The source sheet name is captured here because Worksheets.Add below makes the new
            ' sheet the active one.
            Dim TempActiveSheetnamex As String = Globals.ThisAddIn.Application.ActiveSheet.name
            ' These counts serve as the last data row and last header column, which only holds
            ' when the used range starts at A1.
            Dim Rowcnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim ColumnCnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim Fcolcnt As Integer = 0
            Dim Fminicolcnt As Integer = 0
            Dim TempSheetName As String
            ' Inserts the output sheet directly after the source sheet; from here ActiveSheet
            ' refers to the new sheet.
            Globals.ThisAddIn.Application.Worksheets.Add(Missing.Value, Globals.ThisAddIn.Application.ActiveSheet, Missing.Value, Missing.Value)
            Dim TempVar As String = ""
            ' TrendLineStatus picks GFName as the name base instead of the source sheet name;
            ' ListOfSheetNames turns that base into the requested name.
            If TrendLineStatus = True Then
                TempVar = ListOfSheetNames("TrendLines_" + GFName)
            Else

                TempVar = ListOfSheetNames("TrendLines_" + TempActiveSheetnamex)
            End If


            ' If the rename fails, the error is swallowed and the sheet keeps Excel's default
            ' name.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = TempVar
            Catch ex As Exception

            End Try

            ' The name is read back rather than taken from TempVar, so later lookups work even
            ' when the rename failed.
            TempSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim colname As String = ""
            Dim minicolname As String = ""
            Dim TempSearch As String = Nothing

            ' Scans header row 1 for both selected fields. When a header occurs twice, the last
            ' matching column wins, and an unmatched field leaves its index at 0 and its letter
            ' empty.
            For I As Integer = 1 To ColumnCnt
                TempSearch = Lst_AnalysisFld.SelectedItem.ToString
                ' Square brackets are stripped from the list item before it is compared with the
                ' plain header text.
                If TempSearch.Replace("[", "").Replace("]", "") = Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(1, I).Value Then
                    Fcolcnt = I
                    ' A cell address such as "$C$1" splits on "$" into "", "C" and "1", so element
                    ' 1 is the column letter.
                    colname = Split(Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(1, I).Address, "$")(1)
                End If
                If cboAnalysisField.SelectedItem = Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(1, I).Value Then
                    Fminicolcnt = I
                    minicolname = Split(Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(1, I).Address, "$")(1)
                End If
            Next
            Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Activate()
            Dim RngIs As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Dim Str As String

            ' Copies the analysis column and pastes it back onto itself as values, so formulas
            ' become constants before the rows move. Any failure here, for example an empty column
            ' letter, is ignored.
            Try
                Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Columns(minicolname + ":" + minicolname).Select()
                Globals.ThisAddIn.Application.Selection.copy()
                Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Columns(minicolname + ":" + minicolname).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Catch ex As Exception

            End Try

            ' The used range address without dollar signs, for example "A1:F200", becomes the sort
            ' range.
            Str = RngIs.Address(Missing.Value, Missing.Value, Excel.XlReferenceStyle.xlA1, Missing.Value, Missing.Value).ToString()
            Str = Str.Replace("$", "")
            Try
                ' If neither sort button is checked, the rows stay in their current order and
                ' groups are formed from adjacent rows as they stand.
                If rb_PriAscending.Checked Then
                    Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Columns(colname + ":" + colname).Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TempActiveSheetnamex).Sort.SortFields.Clear()
                    ' The key covers only the data rows under the header: with colname "C" and
                    ' Rowcnt 200 it is C2:C200.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TempActiveSheetnamex).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Range(colname + "2:" + colname + CType(Rowcnt, String)), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    With Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(Str))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked Then
                    Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Columns(colname + ":" + colname).Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TempActiveSheetnamex).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(TempActiveSheetnamex).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Range(colname + "2:" + colname + CType(Rowcnt, String)), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)
                    With Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(Str))
                        .Header = Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(1, 1).Select()
            Catch ex As Exception
                ' Unsorted rows would split the groups, so the user is told and the outer Catch ends the run.
                EndPrb()
                MessageBox.Show("Unable to sort the data for the trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Worksheets(TempSheetName).Activate()
                ' Rethrows so the outer Catch restores the application settings and closes the
                ' form.
                Throw
            End Try


            ' list collects the row numbers of the current run of equal group values, and k is the
            ' next output row on the trend sheet.
            Dim CurrentValue As String = "" : Dim list As New List(Of Integer) : Dim k As Integer = 0

            ' Each row is compared with the row below it. For rows 2 and 3 holding "East" and row
            ' 4 holding "West", row 2 is added and the run stays open. Row 3 differs from row 4,
            ' so rows 2–3 are flushed as one group. The last data row is compared with the row
            ' after the used range.
            For rowI As Integer = 2 To Rowcnt
                CurrentValue = Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(rowI, Fcolcnt).value
                If CurrentValue = Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(rowI + 1, Fcolcnt).Value Then
                    list.Add(rowI)
                Else
                    If CurrentValue <> Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(rowI + 1, Fcolcnt).Value Then


                        list.Add(rowI)

                        ' The run spans from the first to the last collected row in the analysis
                        ' column, so its values go out as one block.
                        Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Range(Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(list(0), Fminicolcnt), Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(list(list.Count - 1), Fminicolcnt)).Copy()
                        Globals.ThisAddIn.Application.Worksheets(TempSheetName).Activate()
                        k += 1
                        ' Column A of the output row holds the group value itself.
                        Globals.ThisAddIn.Application.Worksheets(TempSheetName).Cells(k, 1).Value = CurrentValue
                        ' Sparkline output leaves column B empty for the sparkline cells and
                        ' starts the data in C. Chart output starts the data in B.
                        If rb_SparkLine.Checked Then
                            Globals.ThisAddIn.Application.Worksheets(TempSheetName).Range("C" + CType(k, String)).Select()
                        ElseIf rb_Chart.Checked Then
                            Globals.ThisAddIn.Application.Worksheets(TempSheetName).Range("B" + CType(k, String)).Select()
                        End If
                        ' Transpose turns the vertical run into a horizontal row, so a group of 5
                        ' rows fills B:F or C:G of output row k.
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=True)
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        ' Clearing the list starts the next group from an empty run; the source
                        ' sheet is reactivated for the next copy.
                        list.Clear()


                        Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Activate()

                    End If
                End If
            Next

            Globals.ThisAddIn.Application.Worksheets(TempSheetName).Activate()
            Try
                ' A sheet with no non-empty cells and no shapes gets a placeholder message and the
                ' method returns. This path skips EndPrb and does not close the form.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange()) = 0 And Globals.ThisAddIn.Application.ActiveSheet.Shapes.Count = 0 Then
                    Globals.ThisAddIn.Application.Worksheets(TempSheetName).Cells(1, 1).Value = "No Records available"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            Catch Ex As Exception

            End Try


            If rb_SparkLine.Checked Then
                ' LastCol takes the bottom-right cell of the used range: "$A$1:$H$12" splits on
                ' ":" into "$H$12", which becomes "H12".
                Dim LastRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count : Dim LastCol As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try
                    LastCol = Split(LastCol, ":")(1)
                    LastCol = LastCol.Replace("$", "") : Globals.ThisAddIn.Application.ActiveSheet.Range("C1:" + LastCol).Select()
                    ' Selecting B1:B{LastRow} makes Selection.SparklineGroups.Item(1) below refer
                    ' to the group created for this range. Each row's sparkline reads its own row
                    ' of C1:LastCol.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1:B" + CType(LastRow, String)).Select()
                    If rb_Lines.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" + CType(LastRow, String)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:="C1:" + LastCol)
                    ElseIf rb_Column.Checked Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" + CType(LastRow, String)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:="C1:" + LastCol)
                    ElseIf rb_winLoss.Checked Then
                        ' The win/loss option maps to the xlSparkColumnStacked100 sparkline type.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$1:$B$" + CType(LastRow, String)).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:="C1:" + LastCol)
                    End If
                    ' Sets theme colours and tints for the series and its negative, marker, high,
                    ' low, first and last points. Any error in this block leaves the sparklines
                    ' with default formatting.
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


            ' Removes every border kind, including diagonals, from all cells of the trend sheet,
            ' which also drops borders carried over by the transposed paste.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.Constants.xlNone

            Globals.ThisAddIn.Application.Worksheets(TempSheetName).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(TempSheetName).Cells(1, 1).Select()

            If rb_Chart.Checked Then
                ' Copying the trend sheet places the copy after it and activates it, so the chart
                ' is built on the copy and the plain data sheet is kept.
                If TrendChartNewsheet Then
                    Dim ChartSheetAsName As String = ""
                    Globals.ThisAddIn.Application.Sheets(TempSheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(TempSheetName))
                    Try
                        ChartSheetAsName = TempSheetName + "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ChartSheetAsName
                    Catch ex As Exception
                        ' If the "_Chart" name is taken, the current second is appended; a second
                        ' clash in the same second would raise into the outer Catch.
                        ChartSheetAsName = TempSheetName + "_Chart" + CType(Now.Second, String)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ChartSheetAsName
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(ChartSheetAsName).Activate()



                End If
                Dim TempAddress1 As String
                ' The chart's source is the whole used range of the active sheet, group names in
                ' column A and values to the right.
                TempAddress1 = Globals.ThisAddIn.Application.ActiveSheet().UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(TempAddress1).Select()

                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Globals.ThisAddIn.Application.Range(TempAddress1))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                ' Places the chart beside the data, spanning seven columns and rows 1–13.
                If TrendChartPositionBelow = False Then


                    Dim Rcnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count : Dim InsertSheetRange1 As String = ""
                    Dim InsertSheetRange2 As String = "" : Dim Rnge As Excel.Range
                    ' Only the column letters are taken from these addresses. With 6 used columns
                    ' (A–F), the chart spans G1:M13.
                    InsertSheetRange1 = Split(Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(1, Rcnt + 1).Address, "$")(1)
                    InsertSheetRange2 = Split(Globals.ThisAddIn.Application.Worksheets(TempActiveSheetnamex).Cells(1, Rcnt + 7).Address, "$")(1)
                    Rnge = Globals.ThisAddIn.Application.ActiveSheet.Range(InsertSheetRange1 + "1:" + InsertSheetRange2 + "13")
                    ' ChartObjects(1) is the first chart object on the active sheet; on a freshly
                    ' made sheet that is the one just added.
                    Dim ChartObj As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With ChartObj
                        .Top = Rnge(1).Top
                        .Left = Rnge(1).Left
                        .Width = Rnge.Width
                        .Height = Rnge.Height
                    End With

                ElseIf TrendChartPositionBelow = True Then
                    ' Places the chart one blank row under the data. With 10 used rows it covers
                    ' A12:G25.
                    Dim Rcnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim Rnge As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" + CType(Rcnt + 2, String) + ":G" + CType(Rcnt + 15, String))
                    Dim ChartObj As Excel.ChartObject = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    With ChartObj
                        .Top = Rnge(1).Top
                        .Left = Rnge(1).Left
                        .Width = Rnge.Width
                        .Height = Rnge.Height
                    End With

                End If
            End If




            Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' Applies the Comma style to columns B through G unless row 1 of that column reads
                ' "Count". Errors in this block are ignored.
                For I As Integer = 2 To 7
                    Dim Ltr1 As String = Nothing
                    Ltr1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, I).Value
                    If Ltr1 = "Count" Then
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(I).Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Normal completion runs EndPrb, restores the application settings and closes the
            ' form.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()

        Catch ex As Exception
            ' Any exception escaping the steps above, including the rethrown sort error, ends
            ' here. Application settings are restored and the form is closed, and no further
            ' message is shown.
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try
    End Sub

End Class
