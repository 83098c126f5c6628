' Builds a statistics block on the active Excel sheet. A blank header row is inserted first, then
' Count, Sum, Average, Minimum, Maximum and MVF columns are placed after the key column, or after
' the key and field columns when a regroup field is set. Each statistic is computed from every
' cell to the right of the block on the same row, and the results are frozen as values. The
' columns whose check boxes are cleared are then deleted, and error results are blanked to zero.
' Option Compare Text makes the = and <> string tests in this file case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Net.Mail


Partial Public Class Frm_ABCAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The layout is chosen by gReGroupBy and rb_ResultsSummary. The same test is repeated before
    ''' the headers, the formulas and the deletions, and all three copies must agree or the formulas
    ''' and deletions will hit the wrong columns.
    ''' </summary>
    Private Sub AdditionalOptions()
        ' Alerts stay off so column deletions and replacements do not prompt. Both settings are
        ' restored at the end of this method, even when a step throws.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
        ' Shifting every existing row down one place puts the headers in row 1 and the data from
        ' row 2, where the formulas below start.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlDown, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        Try
            ' Summary mode takes this single-key layout even when gReGroupBy is set.
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                ' Each Insert pushes the current column B right while the selection stays on B.
                ' Five inserts therefore open B:F and move the old column B to G, where the MVF
                ' header and formula are later written.
                Globals.ThisAddIn.Application.Columns("B:B").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1").Select()
                If rb_ResultsSummary.Checked = True Then
                    ' If nothing is selected, SelectedItem is Nothing and ToString throws. The
                    ' empty Catch below swallows it, the remaining headers stay unwritten, and
                    ' formatting still runs.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_SummaryCol.SelectedItem.ToString & ""
                Else
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cboAnalysisField.SelectedItem.ToString & ""
                End If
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

            ElseIf gReGroupBy <> "" Then
                ' Five inserts at C open C:G and move the old column C to H. Column A receives the
                ' group field and column B the analysis field.
                Globals.ThisAddIn.Application.Columns("C:C").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' This strips the brackets from the shared gReGroupBy itself, so any later reader
                ' of that field sees the stripped name, not only this header cell.
                gReGroupBy = gReGroupBy.Replace("[", "")
                gReGroupBy = gReGroupBy.Replace("]", "")
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReGroupBy & ""
                Globals.ThisAddIn.Application.Range("B1").Select()
                If rb_ResultsSummary.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_SummaryCol.SelectedItem.ToString & ""
                Else
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cboAnalysisField.SelectedItem.ToString & ""
                End If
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

            End If

        Catch ex As Exception

        End Try

        ' The formatting applies to whatever is selected. That is A1:G1 or A1:H1 when the header
        ' branch completed, or row 1 otherwise.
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
            ' 65535 is &HFFFF, which is red 255, green 255 and blue 0 in Excel's colour encoding,
            ' giving a yellow fill.
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Try
            Dim rowcount As Integer = 0
            ' Row 1 now holds headers, so the used range starts at row 1 and its row count equals
            ' the last data row. For example, a header plus 10 data rows gives 11, and the fill
            ' below reaches B11:G11.
            rowcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                Globals.ThisAddIn.Application.Range("B2").Select()
                ' From column B (column 2), RC[6] is column H and RC[16382] is column 16384, the
                ' sheet's last column. Each of the next formulas is one column further right and
                ' lowers both offsets by one, so all five read the same H-to-end span.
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
                ' MVF is (Maximum - Minimum) / Minimum, taken from the two cells to the left. For
                ' example, Min 4 and Max 10 give (10 - 4) / 4 = 1.5. A minimum of 0 yields
                ' #DIV/0!, which is replaced later.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                Globals.ThisAddIn.Application.Range("B2:G2").Select()
                ' AutoFill runs only with two or more data rows. With rowcount 2 the formulas
                ' already written in row 2 cover the single data row.
                If rowcount > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & rowcount & ""))
                Globals.ThisAddIn.Application.Range("B2:G" & rowcount & "").Select()
                Try
                    ' Pasting values over the formulas freezes the results before columns are
                    ' deleted. Otherwise MVF, which points at the Maximum and Minimum cells, and
                    ' every span reference would break or shift when those columns go. The inner
                    ' Catch rethrows so the outer handler shows the message.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("B2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    ' Setting CutCopyMode to 0 ends Excel's copy mode after the paste.
                    Globals.ThisAddIn.Application.Application.CutCopyMode = 0
                Catch ex As Exception
                    Throw
                End Try
                Globals.ThisAddIn.Application.Range("A1").Select()
                Try
                    Globals.ThisAddIn.Application.Columns("D:D").Select()
                    ' These formats change only the display: Average shows whole numbers and MVF
                    ' two decimals, while the stored values keep full precision.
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
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                Globals.ThisAddIn.Application.Range("C2:H2").Select()
                ' The same two-row rule as the single-key layout applies here.
                If rowcount > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("C2:H" & rowcount & ""))
                Globals.ThisAddIn.Application.Range("C2:H" & rowcount & "").Select()
                Try
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = 0
                Catch ex As Exception
                    Throw
                End Try
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Try
                    Globals.ThisAddIn.Application.Columns("E:E").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Columns("H:H").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            ' Exit Sub skips the deletions, the error replacement and the autofit. The Finally
            ' block still restores the alert and screen settings.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Try
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                ' Deleting from the rightmost statistic leftwards keeps the letters of the columns
                ' still to be checked unchanged. For example, with Sum and MVF both cleared, G
                ' goes first and then C. Deleting C first would slide MVF into F, and deleting G
                ' would then remove a data column.
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete()
                End If

                If Chk_Maximum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete()
                End If

                If Chk_Minimum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete()
                End If

                If Chk_Average.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete()
                End If

                If Chk_Sum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete()
                End If

                If Chk_Count.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").Delete()
                End If
            ElseIf gReGroupBy <> "" Then

                ' The same right-to-left order is used here, one column further right because
                ' columns A and B hold the group and analysis fields.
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


            End If

        Catch ex As Exception

        End Try
        Try
            '#DIV/0!  replace with zero 
            Globals.ThisAddIn.Application.Columns("B:H").Select()
            ' Error results, such as an AVERAGE with no numbers in the span or an MVF whose
            ' minimum is 0, become 0. xlPart also matches the text inside longer cell contents.
            ' B:H is fixed for both layouts, so after deletions it can also cover value columns
            ' that moved left into that span.
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Autofit runs last so the widths reflect the final values, formats and remaining columns.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Finally
            ' The Finally block runs on normal completion, on the Exit Sub after the message box,
            ' and on any exception that escapes. Excel is therefore never left with alerts or
            ' screen updating switched off.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub


End Class
