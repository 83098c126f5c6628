' Builds a per-row statistics report on the active worksheet. It inserts a header row and six
' statistics columns, then writes COUNT, SUM, AVERAGE, MIN, MAX and an MVF ratio of (max − min) /
' min over each row's data, and freezes the results as values. There are two layouts. With no
' group-by value, or with the summary option chosen, the statistics follow column A; otherwise
' they follow columns A and B, so every later step uses letters shifted by one column. Later steps
' can filter rows by count onto a replacement sheet, move the statistics behind a Sparklines
' column, delete unchecked statistics and set column widths. Every step works through the Excel
' selection and the active sheet, so each depends on the layout and selection the previous step
' left behind.
Option Compare Text

Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Class Frm_TransposeSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every block below repeats the test gReGroupBy = "" Or rb_ResultsSummary.Checked to choose a
    ''' layout. That test must stay the same in each block, because each branch assumes the columns
    ''' that the matching earlier branch created.
    ''' </summary>
    Private Sub AdditionalOptions()

        ' Alerts are turned off so the sheet and column deletions below run without confirmation
        ' prompts. Neither setting is switched back on in this method.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' Each Catch swallows its error, except the one around the statistics formulas and their
        ' values paste, which stops the method with a message. Otherwise a failure silently skips
        ' the rest of that block, and the next block runs on whatever layout is left.
        Try
            ' This targets column B before any columns are inserted. The later AutoFit calls and
            ' the fixed width near the end decide the widths that remain.
            Globals.ThisAddIn.Application.Columns("B:B").ColumnWidth = 25
        Catch ex As Exception

        End Try

        ' Pushes every existing row down by one, which frees row 1 for the statistics headers. The
        ' formulas therefore start in row 2, which now holds what was row 1.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

        Try
            ' Summary layout: the statistics go right after column A. Six inserts at B each push
            ' the previous one right, giving six blank columns B:G, and the first data column
            ' moves from B to H.
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then

                Globals.ThisAddIn.Application.Columns("B:B").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select()
                ' If no base column is selected, SelectedItem is Nothing and this call fails. The
                ' empty Catch then skips the remaining headers and the number format.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_BaseColumn.SelectedItem.ToString
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"
                Globals.ThisAddIn.Application.Range("C1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum"
                Globals.ThisAddIn.Application.Range("D1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Average"
                Globals.ThisAddIn.Application.Range("E1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Minimum"
                Globals.ThisAddIn.Application.Range("F1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Maximum"
                Globals.ThisAddIn.Application.Range("G1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "MVF"
                Globals.ThisAddIn.Application.Range("A1:G1").Select()

                Globals.ThisAddIn.Application.Columns("B:G").Select()
                ' The statistics columns get a whole-number format here; Average and MVF receive
                ' their own formats once the values are pasted.
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                Globals.ThisAddIn.Application.Range("A1:G1").Select()
            ElseIf gReGroupBy <> "" Then

                ' Grouped layout: columns A and B stay in place and the six blank columns go in at
                ' C:H, so data that started in C now starts in I.
                Globals.ThisAddIn.Application.Columns("C:C").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select()
                ' The brackets are removed from the stored gReGroupBy value itself, not only from
                ' the header, so a value such as [Region] reads Region for any code that uses it
                ' afterwards.
                gReGroupBy = gReGroupBy.Replace("[", "")
                gReGroupBy = gReGroupBy.Replace("]", "")
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReGroupBy
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_BaseColumn.SelectedItem.ToString
                Globals.ThisAddIn.Application.Range("C1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"
                Globals.ThisAddIn.Application.Range("D1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum"
                Globals.ThisAddIn.Application.Range("E1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Average"
                Globals.ThisAddIn.Application.Range("F1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Minimum"
                Globals.ThisAddIn.Application.Range("G1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Maximum"
                Globals.ThisAddIn.Application.Range("H1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "MVF"
                Globals.ThisAddIn.Application.Range("A1:H1").Select()

                Globals.ThisAddIn.Application.Columns("C:H").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                Globals.ThisAddIn.Application.Range("A1:H1").Select()
            End If
        Catch ex As Exception

        End Try

        ' This formats whatever is selected: normally the header row A1:G1 or A1:H1, but if the
        ' header block failed partway, whatever selection that block left behind.
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlCenter
            .VerticalAlignment = Excel.Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Dim lastColumnNumber As Integer = 0
        Try
            ' Holds the row count of the used range, and every later range uses it as its last row
            ' number, which matches only while the used range starts in row 1. For a header row
            ' plus 50 data rows it is 51, so the fill runs over B2:G51.
            lastColumnNumber = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                Globals.ThisAddIn.Application.Range("B2").Select()
                ' All five aggregates cover the same span, from the first data column H to column
                ' 16384, the last sheet column. From B, offsets 6 and 16382 give columns 8 and
                ' 16384; from C, offsets 5 and 16381 give the same columns, and so on. COUNT
                ' counts only numeric cells, and all five ignore blanks.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNT(RC[6]:RC[16382])"
                Globals.ThisAddIn.Application.Range("C2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[5]:RC[16381])"
                Globals.ThisAddIn.Application.Range("D2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[4]:RC[16380])"
                Globals.ThisAddIn.Application.Range("E2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[3]:RC[16379])"
                Globals.ThisAddIn.Application.Range("F2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[2]:RC[16378])"
                Globals.ThisAddIn.Application.Range("G2").Select()
                ' MVF reads Maximum in F and Minimum in E. A row with minimum 4 and maximum 10
                ' gives (10 − 4) / 4 = 1.5, and a minimum of 0 yields #DIV/0!, which the later
                ' replace step may turn into 0.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                Globals.ThisAddIn.Application.Range("B2:G2").Select()
                ' AutoFill copies the relative formulas down, so each row summarizes its own
                ' values. With one data row there is nothing to fill, and Excel refuses a fill
                ' onto the source range itself.
                If lastColumnNumber > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Globals.ThisAddIn.Application.Range("B2:G" & lastColumnNumber & ""))
                ' Whether or not a fill happened, B2:G down to the last row is selected as the
                ' block to freeze.
                Globals.ThisAddIn.Application.Range("B2:G" & lastColumnNumber & "").Select()

                Try
                    ' Pasting the block's values over itself turns the formulas into fixed
                    ' numbers. The later cut, insert and column deletions then move plain values
                    ' instead of formulas that still depend on the data columns.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("B2").Select()

                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues,
                                                                        Operation:=Excel.Constants.xlNone,
                                                                        SkipBlanks:=False,
                                                                        Transpose:=False)

                    Globals.ThisAddIn.Application.CutCopyMode = False
                Catch ex As Exception
                    Throw
                End Try

                Globals.ThisAddIn.Application.Range("A1").Select()

                Try
                    ' Average is shown as a whole number and MVF with two decimals, replacing the
                    ' "0" format set on B:G earlier.
                    Globals.ThisAddIn.Application.Columns("D:D").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    Globals.ThisAddIn.Application.Columns("G:G").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"

                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception

                End Try

            ElseIf gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.Range("C2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNT(RC[6]:RC[16381])"
                Globals.ThisAddIn.Application.Range("D2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[5]:RC[16380])"
                Globals.ThisAddIn.Application.Range("E2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[4]:RC[16379])"
                Globals.ThisAddIn.Application.Range("F2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[3]:RC[16378])"
                Globals.ThisAddIn.Application.Range("G2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[2]:RC[16377])"
                Globals.ThisAddIn.Application.Range("H2").Select()
                ' In this layout MVF reads Maximum in G and Minimum in F.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                Globals.ThisAddIn.Application.Range("C2:H2").Select()
                If lastColumnNumber > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Globals.ThisAddIn.Application.Range("C2:H" & lastColumnNumber & ""))
                Globals.ThisAddIn.Application.Range("C2:H" & lastColumnNumber & "").Select()

                Try
                    Globals.ThisAddIn.Application.Selection.Copy()

                    Globals.ThisAddIn.Application.Range("C2").Select()

                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues,
                                                                        Operation:=Excel.Constants.xlNone,
                                                                        SkipBlanks:=False,
                                                                        Transpose:=False)

                    Globals.ThisAddIn.Application.CutCopyMode = False
                Catch ex As Exception
                    Throw
                End Try

                Globals.ThisAddIn.Application.Cells(1, 1).Select()

                Try
                    ' Average in E and MVF in H get the same formats that D and G get in the
                    ' summary layout.
                    Globals.ThisAddIn.Application.Columns("E:E").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    Globals.ThisAddIn.Application.Columns("H:H").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"

                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' Reached from the rethrow in either paste step or from any other failure in this
            ' block. Returning here skips the filter, move, delete and width steps, and
            ' DisplayAlerts and ScreenUpdating stay as they were set at the top.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Optional count filter: keeps only the rows whose Count exceeds the trimmed trend text
        ' and rebuilds the sheet from them. Any failure here is swallowed, leaving whichever of
        ' the copy, add, delete and rename steps had already run.
        Try
            '================= Add AutoFilter ==============================
            If Chk_Count_Occurrence.Checked = True Then
                If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                    Globals.ThisAddIn.Application.Range("B1").Select()
                    ' AutoFilter with no arguments switches filtering on or off for the region
                    ' around B1, before the call below sets the criterion.
                    Globals.ThisAddIn.Application.Selection.AutoFilter()

                    ' Field 2 of A1:F is column B, the Count column. Trend text " 3 " becomes the
                    ' criterion ">3", so rows with a count of 4 or more stay visible.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$F$" & lastColumnNumber & "").AutoFilter(Field:=2, Criteria1:=">" & Trim(txt_TrendCondtion.Text) & "", Operator:=Excel.XlAutoFilterOperator.xlAnd)

                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' Only visible cells are copied, which means the header row plus the rows that
                    ' passed the filter.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Copy()
                    Dim SheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Dim NewSheetName As String = SheetName.Replace("$", "")
                    NewSheetName = NewSheetName & "_EC"
                    ' The candidate name is the sheet name without $ plus _EC. It is passed to
                    ' ListOfSheetNames, and whatever that returns becomes the new sheet's name.
                    NewSheetName = GlobalVariable1.ListOfSheetNames(NewSheetName)
                    ' Sheets.Add makes the new sheet active, so the Paste, tab color and renaming
                    ' below apply to it, not to the source sheet.
                    Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.ActiveSheet.name = NewSheetName
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.columns.Autofit()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' The source sheet must be deleted before the copy takes its name, because two
                    ' sheets in a workbook cannot share a name. The result is the filtered copy
                    ' standing under the original name, with any $ kept.
                    Globals.ThisAddIn.Application.Sheets(SheetName).Delete()
                    Globals.ThisAddIn.Application.Sheets(NewSheetName).Activate()
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName

                ElseIf gReGroupBy <> "" Then
                    ' Same steps for the grouped layout. Count sits in column C here, so the
                    ' filter uses field 3 of A1:G.
                    Globals.ThisAddIn.Application.Range("C1").Select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()

                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$G$" & lastColumnNumber & "").AutoFilter(Field:=3, Criteria1:=">" & Trim(txt_TrendCondtion.Text) & "", Operator:=Excel.XlAutoFilterOperator.xlAnd)
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Copy()
                    Dim SheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Dim NewSheetName As String = SheetName.Replace("$", "")
                    NewSheetName = NewSheetName & "_EC"
                    NewSheetName = GlobalVariable1.ListOfSheetNames(NewSheetName)
                    Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.ActiveSheet.name = NewSheetName
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.columns.Autofit()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Sheets(SheetName).Delete()
                    Globals.ThisAddIn.Application.Sheets(NewSheetName).Activate()
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                Globals.ThisAddIn.Application.Range("B1:G1").Select()
                ' Extends the six header cells down to where the filled block below the first of
                ' them ends, which selects the whole statistics block.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.Cut()

                Globals.ThisAddIn.Application.Columns("I:I").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

                Globals.ThisAddIn.Application.Range("B1").Select()
                ' Column B now holds the first data column, and its header is overwritten with
                ' Sparklines.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sparklines"

                Globals.ThisAddIn.Application.Cells.Select()
                Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Copies only A1's formats (the bold, centered, filled header styling) onto B1, so
                ' the new header matches the others.
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("B1").Select()

                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteFormats,
                                                                    Operation:=Excel.Constants.xlNone,
                                                                    SkipBlanks:=False,
                                                                    Transpose:=False)

                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.Range("A1").Select()

            ElseIf gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.Range("C1:H1").Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.Cut()

                ' Grouped counterpart: block C:H moves before J, the first data column slides into
                ' C, and the statistics land in D:I. C then gets the Sparklines header and B1's
                ' formats.
                Globals.ThisAddIn.Application.Columns("J:J").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

                Globals.ThisAddIn.Application.Range("C1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sparklines"

                Globals.ThisAddIn.Application.Cells.Select()
                Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("C1").Select()

                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteFormats,
                                                                    Operation:=Excel.Constants.xlNone,
                                                                    SkipBlanks:=False,
                                                                    Transpose:=False)

                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.Range("A1").Select()
            End If
        Catch ex As Exception

        End Try

        Try
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                ' Columns are deleted right to left so that each unchecked statistic is still at
                ' the letter tested. Here C:H hold Count, Sum, Average, Minimum, Maximum and MVF.
                ' Deleting Sum (D) first would shift Average into D and Minimum into E, so a later
                ' delete of E would remove Minimum instead of Average.
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("H:H").Delete()
                End If
                If Chk_Maximum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete()
                End If
                If Chk_Minimum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete()
                End If
                If Chk_Average.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete()
                End If
                If Chk_Sum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete()
                End If
                If Chk_Count.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete()
                End If
            ElseIf gReGroupBy <> "" Then
                ' The grouped layout uses the same order one column further right, in D:I.
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("I:I").Delete()
                End If
                If Chk_Maximum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("H:H").Delete()
                End If
                If Chk_Minimum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete()
                End If
                If Chk_Average.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete()
                End If
                If Chk_Sum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete()
                End If
                If Chk_Count.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete()
                End If
            End If
        Catch ex As Exception

        End Try

        Try

            ' The replace runs only when msoffice equals this string, and Option Compare Text
            ' makes the test case-insensitive. In every other case any #DIV/0! from a zero minimum
            ' stays in the sheet.
            If (msoffice = "Excel.Application.14") Then
                If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then

                    Globals.ThisAddIn.Application.Columns("C:H").Select()
                    ' Turns #DIV/0! into 0 across C:H, the span the statistics occupied before any
                    ' deletions. With xlPart, the text also matches inside longer cell content.
                    Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows,
                                            MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

                ElseIf gReGroupBy <> "" Then

                    Globals.ThisAddIn.Application.Columns("D:I").Select()
                    Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows,
                                            MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                End If
            End If
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Autofits every column of the final layout, including the columns the deletions moved.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()

        Try
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                ' After the autofit, the Sparklines column (B in the summary layout, C when
                ' grouped) is set back to a fixed width of 25.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").ColumnWidth = 25
            ElseIf gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").ColumnWidth = 25
            End If
        Catch ex As Exception

        End Try

        ' Leaves the cursor at A1 of the active sheet, which is the rebuilt filtered copy when the
        ' count filter ran.
        Globals.ThisAddIn.Application.Range("A1").Select()

    End Sub

End Class
