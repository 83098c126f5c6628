' Adds per-row summary statistics to the active worksheet, then trims and formats them according
' to the form's options. Six columns are inserted at B to hold Count, Sum, Average, Minimum,
' Maximum and MVF. Each is filled by a formula over a run of columns starting at I, whose width
' comes from CalculatedCount, and the results are then frozen to plain values. Optional steps
' follow in a fixed order: keep only rows whose Count exceeds the trend threshold on a replacement
' sheet, move the statistics right to free column B for sparklines, and delete the statistics
' whose check boxes are cleared. Steps act on whatever sheet is active, and most blocks swallow
' their own errors so the later blocks still run.
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_forPivotColumns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form's combo box, text box, check boxes and radio button along with the
    ''' CalculatedCount field, and decrements that field on every call, so a second call without
    ''' resetting it narrows the summed range by one more column.
    ''' </summary>
    Private Sub Add_AdditionalOptions1()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim Last_Row1 As Integer
        Try
            Globals.ThisAddIn.Application.Columns("B:B").ColumnWidth = 13.57
        Catch ex As Exception
        End Try

        Try
            ' Inserting six columns at B pushes the existing column B and everything to its right
            ' six places, to H onward, leaving B:G empty for the headers written below.
            Globals.ThisAddIn.Application.Columns("B:B").Select()

            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Range("A1").Select()
            ' A1 takes the caption of the base column chosen in cb_BaseColumn.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_BaseColumn.SelectedItem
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
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
            Globals.ThisAddIn.Application.Range("A1:G1").Select()
        Catch ex As Exception
        End Try

        Last_Row1 = 0
        CalculatedCount -= 1
        Try
            ' The used range's row count serves as the last row of the fill, which matches the
            ' last row number only when the used range begins at row 1.
            Last_Row1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Globals.ThisAddIn.Application.Range("B2").Select()
            ' Each relative offset makes its formula start at column I: B plus 7, C plus 6, D plus
            ' 5, E plus 4 and F plus 3 all give column 9. COUNTIF counts only cells greater than
            ' zero, while the other functions use every numeric cell in the run.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNTIF(RC[7]" & ":RC[" & 7 + CalculatedCount & "],"">0"")"
            Globals.ThisAddIn.Application.Range("C2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[6]" & ":RC[" & 6 + CalculatedCount & "])"
            Globals.ThisAddIn.Application.Range("D2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[5]" & ":RC[" & 5 + CalculatedCount & "])"
            Globals.ThisAddIn.Application.Range("E2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[4]" & ":RC[" & 4 + CalculatedCount & "])"
            Globals.ThisAddIn.Application.Range("F2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[3]" & ":RC[" & 3 + CalculatedCount & "])"
            Globals.ThisAddIn.Application.Range("G2").Select()
            ' MVF is (Maximum minus Minimum) divided by Minimum, read from F and E; minimum 4 and
            ' maximum 10 give 1.5, shown as 2 under the "0" format, and a minimum of 0 gives
            ' #DIV/0!.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
            Globals.ThisAddIn.Application.Range("B2:G2").Select()
            ' AutoFill copies row 2's relative formulas down to the last row, so each row's
            ' statistics read that row's own data cells.
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & Last_Row1 & ""))
            Globals.ThisAddIn.Application.Range("B2:G" & Last_Row1 & "").Select()
            Try
                ' Pasting the block over itself as values replaces every formula with its result,
                ' so later column deletions and moves cannot leave formulas pointing at removed
                ' cells.
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, _
                    Operation:=Constants.xlNone, SkipBlanks:= _
                    False, Transpose:=False)
                Globals.ThisAddIn.Application.Application.CutCopyMode = False
            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.Range("A1").Select()
            Try
                Globals.ThisAddIn.Application.Columns("B:C").Select()
                ' Count and Sum show whole numbers and Average, Minimum and Maximum show two
                ' decimals, while MVF in G keeps the whole-number format set earlier.
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Columns("D:F").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        Try
            If Chk_Count_Occurrence.Checked = True Then
                Dim SourceSheetName As String
                Dim SourceSheetNameWithOutDolar As String
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter()
                ' Field 2 of the A:F filter is column B, so only rows whose Count exceeds the
                ' trimmed threshold stay visible; a threshold of 3 gives the criterion ">3". This
                ' relies on the statistics still sitting in B:G, ahead of the sparkline move and
                ' the deletions.
                Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$F$" & Last_Row1 & "").AutoFilter(Field:=2, Criteria1:=">" & Trim(txt_TrendCondtion.Text) & "", Operator:=XlAutoFilterOperator.xlAnd)
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Copying the visible cells of the used range takes the header row and the
                ' matching rows, including columns beyond the filtered A:F range.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(XlCellType.xlCellTypeVisible).Copy()
                SourceSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                ' Remove "$" symbols from the SourceSheetName variable
                SourceSheetNameWithOutDolar = SourceSheetName.Replace("$", "")
                ' The new sheet needs a name distinct from the source sheet while both exist, so
                ' it gets the source name without "$" plus "_EC", passed through
                ' GlobalVariable1.ListOfSheetNames.
                SourceSheetNameWithOutDolar = SourceSheetNameWithOutDolar + "_EC"
                SourceSheetNameWithOutDolar = GlobalVariable1.ListOfSheetNames(SourceSheetNameWithOutDolar)

                Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                Globals.ThisAddIn.Application.ActiveSheet.Paste()

                Globals.ThisAddIn.Application.ActiveSheet.name = SourceSheetNameWithOutDolar
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Select()
                Globals.ThisAddIn.Application.ActiveSheet.columns.Autofit()


                '########## Delete Previous Sheet from where data copy ############
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Alerts are off, so deleting the source sheet does not stop for a confirmation
                ' prompt.
                Globals.ThisAddIn.Application.Sheets(SourceSheetName).Delete()
                '########## Delete Previous Sheet from where data copy ############

                Globals.ThisAddIn.Application.Sheets(SourceSheetNameWithOutDolar).Activate()
                ' Once the source sheet is gone its name is free, so the filtered copy takes it
                ' over, and the sheet name ends up holding only the matching rows.
                Globals.ThisAddIn.Application.ActiveSheet.Name = SourceSheetName
            End If
        Catch ex As Exception
        End Try

        Try
            If rb_SparkLine.Checked = True Then
                Globals.ThisAddIn.Application.Range("B1:G1").Select()
                ' The selection runs from B1:G1 down to the last filled cell of column B, which
                ' covers every row because each Count cell holds a number.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.Cut()
                Globals.ThisAddIn.Application.Columns("I:I").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sparklines"

                Globals.ThisAddIn.Application.Cells.Select()
                Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()

                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Copying A1's formats onto B1 gives the new header the same look as the first
                ' header.
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteFormats, Operation:=Constants.xlNone, SkipBlanks:= _
                    False, Transpose:=False)
                Globals.ThisAddIn.Application.Application.CutCopyMode = False


                Globals.ThisAddIn.Application.Range("A1").Select()

            End If
            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception
        End Try

        Try
            ' Deleting from the rightmost column first keeps the letters of the columns still to
            ' be checked from shifting.
            ' The statistics start at C after the sparkline move, otherwise at B.
            Dim FirstStatCol As Integer = If(rb_SparkLine.Checked, 3, 2)
            ' With FirstStatCol at 2 the columns checked are G, F, E, D, C and B in turn; at 3
            ' they are H down to C. Clearing only Minimum and Sum without sparklines deletes E and
            ' then C, and C keeps its letter because it lies left of E.
            If Chk_MVF.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns(FirstStatCol + 5).Delete()
            End If
            If Chk_Maximum.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns(FirstStatCol + 4).Delete()
            End If
            If Chk_Minimum.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns(FirstStatCol + 3).Delete()
            End If
            If Chk_Average.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns(FirstStatCol + 2).Delete()
            End If
            If Chk_Sum.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns(FirstStatCol + 1).Delete()
            End If
            If Chk_Count.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns(FirstStatCol).Delete()
            End If
        Catch ex As Exception
        End Try

        Try
            Globals.ThisAddIn.Application.Columns("C:H").Select()
            ' These errors come from MVF when a row's minimum is 0 and from AVERAGE over a run
            ' with no numbers. Replacement covers only columns C through H as they stand after the
            ' deletions.
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=XlLookAt.xlPart, _
                SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                ReplaceFormat:=False)
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The header styling extends from A1 rightward only as far as the cell before the first
        ' empty header cell.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Constants.xlCenter
            .VerticalAlignment = Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Constants.xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Constants.xlBoth
            .PatternColorIndex = Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' AutoFit resizes the columns to their contents after all insertions, moves and deletions.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
End Class
