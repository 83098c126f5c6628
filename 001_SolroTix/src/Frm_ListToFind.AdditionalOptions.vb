' Builds a summary block on the active worksheet from the rows already there. A header row and six
' statistic columns are inserted in front of the existing data, and each statistic is computed per
' row by a formula over the data columns. The formulas are then frozen to values. The shared
' gReGroupBy string picks one of two layouts: field in A, statistics in B:G and data from H; or
' group key in A, field in B, statistics in C:H and data from I. The form's radio buttons and
' check boxes pick the field, the date formatting and which statistic columns remain. The steps
' must run in this order, because later ones address cells by fixed letters that only hold after
' the earlier inserts. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reshapes the active sheet in place, reading only form controls and gReGroupBy. It expects
    ''' each row to start with the field value in column A (or the group key in A and the field in
    ''' B), with numeric values to the right.
    ''' </summary>
    Private Sub AdditionalOptions()
        ' Alerts and screen updating are set back on only by the last two lines, in a Finally,
        ' so an exception does not leave them off.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
        ' Inserting a new row 1 pushes every existing row down by one, so data that began in row 1
        ' now begins in row 2, where the formulas below are written.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        ' gField stays Nothing when no radio button is checked, and the later concatenation with
        ' an empty string turns that into an empty header text.
        Dim gField As String = Nothing
        If Rb_DateType.Checked = True Then : gField = Cbo_DateField.SelectedItem
        ElseIf Rb_CharacterType.Checked = True Then : gField = Cbo_CharacterField.SelectedItem
        ElseIf Rb_NumericType.Checked = True Then : gField = Cbo_NumericField.SelectedItem
        End If
        Try
            ' A gReGroupBy of Nothing also compares equal to an empty string in Visual Basic, so
            ' an unset value takes this ungrouped branch.
            If gReGroupBy = "" Then
                ' Six inserts at column B shift the existing B-onward data six places right, to
                ' column H. That frees B:G for the six statistic columns, while column A keeps the
                ' field value.
                Globals.ThisAddIn.Application.Columns("B:B").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' This date format touches only the header cell; the whole field column is set to
                ' dates again after the statistics are written.
                If Rb_DateType.Checked = True Then
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                End If
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gField & ""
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
                ' A whole-number format is applied to A:G, column A included. The header row is
                ' then selected again because the formatting after this Try acts on the current
                ' selection.
                Globals.ThisAddIn.Application.Columns("A:G").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Range("A1:G1").Select()
            ElseIf gReGroupBy <> "" Then
                ' In the grouped layout column A holds the group key and B the field, so the six
                ' inserts go at C and push the data out to column I.
                Globals.ThisAddIn.Application.Columns("C:C").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Square brackets are stripped before the name becomes a header. The stripped text
                ' stays in gReGroupBy for any code that reads it afterwards, and it remains
                ' non-empty, so later branches still take the grouped path.
                gReGroupBy = gReGroupBy.Replace("[", "")
                gReGroupBy = gReGroupBy.Replace("]", "")
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReGroupBy & ""
                Globals.ThisAddIn.Application.Range("B1").Select()
                If Rb_DateType.Checked = True Then
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                End If
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gField & ""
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
                Globals.ThisAddIn.Application.Columns("A:H").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Range("A1:H1").Select()
            End If
        Catch ex As Exception
        End Try
        ' These formats act on whatever is selected. Normally that is the header row chosen above,
        ' but if the inner Try failed early, the selection may be a different range.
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
            Dim gLastRow As Integer = 0
            ' Row 1 now holds headers, so the used range starts there and its row count equals the
            ' last data row. For example, ten data rows moved to rows 2 to 11 give 11, and the
            ' formulas are filled through row 11.
            gLastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            If gReGroupBy = "" Then
                Globals.ThisAddIn.Application.Range("B2").Select()
                ' The relative offsets reach from column H to the grid's last column: from B
                ' (column 2), RC[6] is column 8 and RC[16382] is column 16384. Each following
                ' formula shrinks both offsets by one as the cell moves one column right, so all
                ' five statistics read the same span.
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
                ' MVF is (Maximum - Minimum) / Minimum, taken from the two cells to its left. A
                ' minimum of 4 and maximum of 10 give 1.5, while a minimum of 0 yields #DIV/0!,
                ' which is replaced near the end.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                Globals.ThisAddIn.Application.Range("B2:G2").Select()
                ' AutoFill keeps the relative offsets, so each row reads only its own cells. With
                ' one data row there is nothing to fill, and Excel refuses a fill onto the source
                ' range itself.
                If gLastRow > 2 Then
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & gLastRow & ""))
                End If
                Globals.ThisAddIn.Application.Range("B2:G" & gLastRow & "").Select()
                Try
                    ' Pasting values over the same range freezes the results, so the statistics no
                    ' longer depend on the data or on each other. This keeps a kept MVF value
                    ' intact when the Maximum or Minimum column is deleted later, and clearing
                    ' CutCopyMode ends the copy state.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("B2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception
                    ' Rethrowing sends a copy or paste failure to the outer handler, which reports
                    ' it and leaves the method before any statistic column is deleted.
                    Throw
                End Try
                Globals.ThisAddIn.Application.Range("A1").Select()
                Try
                    ' Average is shown rounded to a whole number and MVF with two decimals; a
                    ' failure while setting these formats is ignored.
                    Globals.ThisAddIn.Application.Columns("D:D").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Columns("G:G").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception
                End Try
            ElseIf gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.Range("C2").Select()
                ' These are the same formulas one column further right. From C (column 3), RC[6]
                ' is column 9 (I), where grouped data begins, and RC[16381] again ends at column
                ' 16384.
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
                If gLastRow > 2 Then
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("C2:H" & gLastRow & ""))
                End If
                Globals.ThisAddIn.Application.Range("C2:H" & gLastRow & "").Select()
                Try
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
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
            ' This restores date display on the field column (A, or B when grouped) after the "0"
            ' format applied to the header block.
            If Rb_DateType.Checked = True Then
                Globals.ThisAddIn.Application.Columns(If(gReGroupBy = "", "A:A", "B:B")).Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                Globals.ThisAddIn.Application.Range("A1").Select()
            End If
        Catch ex As Exception
            ' After the message, Exit Sub still passes through the Finally below, so alerts and
            ' screen updating are restored.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        Try
            ' Columns are deleted from right to left so that removing one does not shift the
            ' letters of those still to be checked. For example, when Maximum is cleared in the
            ' ungrouped layout, column F is deleted and the Minimum column is still at E for its
            ' own check.
            If gReGroupBy = "" Then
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
        Catch ex As Exception
        End Try
        Try
            Globals.ThisAddIn.Application.Columns("B:H").Select()
            ' Cells showing #DIV/0!, such as an MVF with a zero minimum or an AVERAGE over a row
            ' with no numbers, become 0 across the fixed span B:H. A failure of the replace is
            ' ignored.
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Widths are fitted only after the deletions and replacements, so they match the final
        ' contents.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Finally
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub
End Class
