' Adds a statistics block to the active worksheet: a new header row plus six inserted columns
' holding per-row Count, Sum, Average, Minimum, Maximum and MVF of the numeric cells to the right
' of the label columns. One layout is used when there is no group-by field or the results-summary
' option is on (label in A, stats in B:G, data from H). Another is used when a group-by field is
' set (group in A, field in B, stats in C:H, data from I). Formulas are written in row 2, filled
' down, frozen to values and formatted, then the columns whose checkbox is cleared are deleted.
' The method reads and rewrites the shared gReGroupBy and gReFirstFld values, reads the form's
' checkboxes, and turns Excel alerts and screen updating off while it runs.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works entirely through the Excel selection and the active sheet, so it expects the results
    ''' data to start at A1 on the active sheet, with the label column or columns first and numeric
    ''' values to their right.
    ''' </summary>
    Private Sub AdditionalOptions()
        ' Alerts and redraw stay off for the many Select and Insert calls; both are turned back on
        ' at the end, and also on the failure path of the formula step.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' The new empty row 1 becomes the header row and pushes the data down to start at row 2,
        ' where the formulas are written.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlDown, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        Try
            ' The same test picks the layout here, at the formula step and at the delete step; all
            ' three must agree, or formulas and deletions land in the wrong columns.
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                ' Inserting six columns at B pushes the original column B to H, so column A stays
                ' the row label and B:G are free for the six statistics.
                Globals.ThisAddIn.Application.Columns("B:B").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1").Select()
                If rb_ResultsSummary.Checked = True Then
                    ' SelectedItem must be set when the summary option is on; if it is Nothing
                    ' this call throws, and the empty Catch skips every header after it.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_SummaryCol.SelectedItem.ToString
                Else
                    ' The brackets are stripped in the shared gReFirstFld itself, whereas the
                    ' group-by branch below strips a copy and leaves the variable unchanged.
                    gReFirstFld = gReFirstFld.Replace("[", "")
                    gReFirstFld = gReFirstFld.Replace("]", "")
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReFirstFld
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

                ' Whole-number format for every stat column; Average and MVF get their own formats
                ' after the values are frozen.
                Globals.ThisAddIn.Application.Columns("B:G").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                ' The header row is left selected so that the font, alignment and fill blocks
                ' after this Try apply to it.
                Globals.ThisAddIn.Application.Range("A1:G1").Select()
            ElseIf gReGroupBy <> "" Then
                ' With a group-by field, column A keeps the group and B keeps the summarised
                ' field, so the six columns go in at C and the original C moves to I.
                Globals.ThisAddIn.Application.Columns("C:C").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' The group-by name is stripped of brackets in the shared variable itself, so any
                ' later reader also sees it without brackets.
                gReGroupBy = gReGroupBy.Replace("[", "")
                gReGroupBy = gReGroupBy.Replace("]", "")
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReGroupBy

                Globals.ThisAddIn.Application.Range("B1").Select()
                If rb_ResultsSummary.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_SummaryCol.SelectedItem.ToString
                Else
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReFirstFld.Replace("[", "").Replace("]", "")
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

                Globals.ThisAddIn.Application.Columns("C:H").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Range("A1:H1").Select()

            End If
        Catch ex As Exception

        End Try

        ' These formatting blocks act on the current selection. That is the header row when the
        ' Try above succeeds; if it threw partway through, they apply to whatever was selected at
        ' that moment.
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With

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

        Try
            Dim iRow As Integer = 0
            ' The used-range row count is taken as the last data row, which holds as long as the
            ' used range starts at row 1; after the header insert, 10 data rows give iRow = 11.
            iRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then

                Globals.ThisAddIn.Application.Range("B2").Select()
                ' Relative R1C1 references: from column B (2), RC[6] is column H (8) and RC[16382]
                ' is column 16384, the last sheet column, so each statistic covers every cell from
                ' the first data column to the end of the row. Each formula below lowers both
                ' offsets by one to keep the same span.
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
                ' MVF is (Maximum - Minimum) / Minimum, read from F and E; for example Min 4 and
                ' Max 10 give (10-4)/4 = 1.5. A zero Minimum or a row with no numbers gives
                ' #DIV/0!, which a later step replaces.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                Globals.ThisAddIn.Application.Range("B2:G2").Select()
                ' The fill runs only when there is more than one data row; with iRow = 2, row 2
                ' already holds the only formulas.
                If iRow > 2 Then
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & iRow & ""))
                End If

                Globals.ThisAddIn.Application.Range("B2:G" & iRow & "").Select()

                Try
                    ' Pasting the block back as values freezes the results before the deletes
                    ' below; otherwise deleting the Minimum or Maximum column would leave the MVF
                    ' formulas with #REF! references.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("B2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.Range("A1").Select()
                Try
                    ' Average shows no decimals and MVF shows two, replacing the whole-number
                    ' format set during the header pass.
                    Globals.ThisAddIn.Application.Columns("D:D").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    Globals.ThisAddIn.Application.Columns("G:G").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"

                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception

                End Try
            ElseIf gReGroupBy <> "" Then

                Globals.ThisAddIn.Application.Range("C2").Select()
                ' These are the same formulas moved one column right: from C (3), RC[6] is I (9)
                ' and RC[16381] is 16384, so the span again runs from the first data column to the
                ' end of the row.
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
                ' In this layout Maximum is in G and Minimum in F, so MVF reads those two; the
                ' same zero-Minimum case gives #DIV/0!.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                Globals.ThisAddIn.Application.Range("C2:H2").Select()
                If iRow > 2 Then
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("C2:H" & iRow & ""))
                End If

                Globals.ThisAddIn.Application.Range("C2:H" & iRow & "").Select()

                Try
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Try
                    ' Here Average is in E and MVF in H, one column right of the other layout.
                    Globals.ThisAddIn.Application.Columns("E:E").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    Globals.ThisAddIn.Application.Columns("H:H").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"

                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' On failure, alerts and screen updating are restored before the message and the
            ' method stops. The inserted row and columns keep whatever was written, and no columns
            ' are deleted.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.MessageBox.Show("The statistics could not be calculated: " & ex.Message)
            Exit Sub
        End Try


        Try
            ' Unchecked statistics are deleted from right to left, MVF first and Count last, so
            ' each deletion leaves the letters of the columns still to be checked unchanged;
            ' deleting Sum (C) first would move Maximum from F to E.
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete
                End If

                If Chk_Maximum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete
                End If

                If Chk_Minimum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete
                End If

                If Chk_Average.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete
                End If

                If Chk_Sum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete
                End If

                If Chk_Count.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").Delete
                End If
            ElseIf gReGroupBy <> "" Then
                ' Same right-to-left order in the group-by layout, where the stats run from C to
                ' H.
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("H:H").Delete
                End If

                If Chk_Maximum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete
                End If

                If Chk_Minimum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete
                End If

                If Chk_Average.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete
                End If

                If Chk_Sum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete
                End If

                If Chk_Count.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete
                End If
            End If
        Catch nm As Exception

        End Try

        Try
            Globals.ThisAddIn.Application.Columns("B:H").Select()
            ' Replaces the #DIV/0! results from MVF or Average with 0. B:H covers the stat columns
            ' of either layout; after the deletions the same range also reaches into the data
            ' columns.
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.Cells(1, 1).Select()

        ' AutoFit runs on every column of the sheet, so the data columns are resized along with
        ' the new headers and values.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

        Globals.ThisAddIn.Application.Range("A1").Select()

        ' Restores the settings turned off at the start; this is reached on every path except the
        ' early exit above, which restores them itself.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
