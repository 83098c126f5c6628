' Adds summary statistics to the active worksheet of the add-in's Excel application. A header row
' is inserted, then six columns for count, sum, average, minimum, maximum and MVF are placed ahead
' of the data. Each row gets formulas over its own data columns, and these are then frozen as
' values. The layout depends on gReGroupBy and rb_ResultsSummary: with no regrouping, or in
' results-summary mode, column A is kept and the statistics fill B:G; otherwise A and B are kept
' and they fill C:H. The form's check boxes then decide which statistic columns are deleted,
' before error cells are set to 0 and the columns autofit. Every step works through Select and
' Selection, so the order of the selections matters, and Option Compare Text makes string
' comparisons case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports Prisarex_PF.clsStringFunctions

Partial Public Class Frm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects one row per item, with its label in column A (and the analysed field in B when
    ''' regrouping) and numbers to the right. Alerts and screen updating are turned off first, and
    ''' the outer Finally turns both back on whichever way the method ends.
    ''' </summary>
    Private Sub AdditionalOptions()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

        ' Inserting a whole row at row 1 pushes the existing data down by one, so row 1 is free
        ' for headers and data starts at row 2, which the formulas below rely on.
        Globals.ThisAddIn.Application.Rows("1:1").Select()

        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlDown, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

        Try

            ' The formula step and the deletion step repeat this same test, because each assumes
            ' the column layout chosen here; Or evaluates both operands.
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                'Insert Columns for new sample populations
                Globals.ThisAddIn.Application.Columns("B:B").Select()

                ' Each insert at B shifts the selection right, so six inserts open B:G and move
                ' the former column B to H, which is where the formulas below start counting.
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select()
                If rb_ResultsSummary.Checked = True Then
                    ' An empty header is written when nothing is selected, so the remaining
                    ' headers and the formatting below still apply to the header range.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Convert.ToString(cb_SummaryCol.SelectedItem)
                Else
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Convert.ToString(Cbo_AnalysisFld.SelectedItem)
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
                ' The header range is left selected because the formatting after this Try applies
                ' to Selection.
                Globals.ThisAddIn.Application.Range("A1:G1").Select()
            ElseIf gReGroupBy <> "" Then
                'Insert Columns for new sample selection
                Globals.ThisAddIn.Application.Columns("C:C").Select()

                ' In the regrouped layout the six inserts at C keep A and B in place, so the
                ' former column C moves to I.
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Square brackets are stripped so the header shows a plain name, e.g. [Region]
                ' becomes Region; the stripped value is written back to gReGroupBy and stays that
                ' way after this method.
                gReGroupBy = gReGroupBy.Replace("[", "")
                gReGroupBy = gReGroupBy.Replace("]", "")
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReGroupBy

                Globals.ThisAddIn.Application.Range("B1").Select()

                If rb_ResultsSummary.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Convert.ToString(cb_SummaryCol.SelectedItem)
                Else
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Convert.ToString(Cbo_AnalysisFld.SelectedItem)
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


        ' Errors in the header step are swallowed, so this formatting applies to whatever is
        ' selected at this point, which is the header row only if that step completed.
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With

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
            .Pattern = Constants.xlSolid
            .PatternColorIndex = Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With


        Try
            ' UsedRange.Rows.Count is used as the last row number, which matches while the used
            ' range begins at row 1, as the header written to A1 ensures.
            Dim lastrow As Integer = 0
            'get last row of worksheet
            lastrow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                'add counts/average formulas from row 2 to last row
                Globals.ThisAddIn.Application.Range("B2").Select()
                ' R1C1 offsets are relative to the cell: from B (column 2), RC[6] is column 8 (H)
                ' and RC[16382] is column 16384, the last sheet column, so each statistic spans H
                ' to the end of its row. Each later formula lowers both offsets by one as it moves
                ' one column right, keeping the same span.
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
                ' MVF is (Maximum - Minimum) / Minimum; e.g. minimum 4 and maximum 10 give
                ' (10-4)/4 = 1.5. A minimum of 0, including a row with no numbers where MIN
                ' returns 0, yields #DIV/0!, which the Replace near the end turns into 0.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"


                Globals.ThisAddIn.Application.Range("B2:G2").Select()
                ' AutoFill copies the relative formulas down to lastrow; when lastrow is 2 or
                ' less, row 2 is the only data row and no fill is done.
                If lastrow > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & lastrow & ""))

                Globals.ThisAddIn.Application.Range("B2:G" & lastrow & "").Select()
                ' A failed copy or paste stops the method with a message, before any deletion.
                Try
                    'copy the range
                    Globals.ThisAddIn.Application.Selection.Copy() : Globals.ThisAddIn.Application.Range("B2").Select()
                    ' Pasting values over the same range freezes the results, so deleting the
                    ' Minimum or Maximum column later cannot break MVF, and the statistics no
                    ' longer follow the data columns.
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, _
                                                    Transpose:=False)
                    ' Clearing CutCopyMode ends the copy mode so the copied range is no longer
                    ' held for pasting during the later selections.
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False 'paste special (values) & deselect rows
                Catch ex As Exception
                    ' The outer Catch shows the message and exits, and the Finally at the end
                    ' still restores alerts and screen updating on that path.
                    Throw
                End Try


                Globals.ThisAddIn.Application.Range("A1").Select()
                Try
                    Globals.ThisAddIn.Application.Columns("D:D").Select()
                    ' Average shows as a whole number and MVF with two decimals; these are display
                    ' formats only, e.g. an average of 7.6 shows as 8 while the cell keeps 7.6.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Columns("G:G").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception
                End Try

            ElseIf gReGroupBy <> "" Then
                'add counts/average formulas from row 2 to last row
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
                If lastrow > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("C2:H" & lastrow & ""))

                Globals.ThisAddIn.Application.Range("C2:H" & lastrow & "").Select()
                Try
                    'copy the range
                    Globals.ThisAddIn.Application.Selection.Copy() : Globals.ThisAddIn.Application.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, _
                                                    Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False 'paste special (values) & deselect rows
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
            ' Any error in the formula step, including a rethrown copy failure, ends the method
            ' here, so no column is deleted and no zeroing or autofit takes place.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


        Try



            ' One Try covers all deletions, so a failed delete skips the deletions that would
            ' follow it and leaves those columns in the sheet.
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then


                ' Unchecked statistics are deleted right to left, MVF first and Count last, so
                ' each fixed letter still names the intended column; deleting B first would shift
                ' Maximum from F to E. E.g. with only Count unchecked, B is removed and Sum
                ' through MVF move to B:F.
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    'Delete the Unwanted Columns MVF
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

                ' Same right-to-left order in the regrouped layout, where the statistics sit one
                ' column further right, in C:H.
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    'Delete the Unwanted Columns MVF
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
        Catch nm As Exception
        End Try


        Try
            Globals.ThisAddIn.Application.Columns("B:H").Select()
            ' B:H covers the statistic columns in both layouts and, after deletions, can also
            ' reach data columns. With xlPart, any cell whose content includes #DIV/0!, such as an
            ' MVF with a zero minimum, gets that text replaced with 0.
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)


        Catch on1 As Exception
        End Try

        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Autofit runs after all deletions so the widths fit the final layout, and A1 is left as
        ' the active cell.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()

        Finally
            ' Runs on every exit, including the Exit Sub after an error message, so Excel is not
            ' left with alerts and screen updating turned off.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try

    End Sub



End Class
