' Adds a block of per-row statistics to the active Excel worksheet: a new header row, six computed
' columns (Count, Sum, Average, Minimum, Maximum, MVF) next to the label column or columns,
' formulas filled down and then frozen to values, and finally removal of the statistics the user
' left unchecked. Which layout is built depends on the shared field gReGroupBy and the
' rb_ResultsSummary radio button. In the summary layout one label sits in A and the statistics in
' B:G. In the group-by detail layout the group sits in A, the field in B and the statistics in
' C:H. Under Option Compare Text, string tests such as gReGroupBy = "" ignore case.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

#Region "Tab 11 - Create Report in Excel"
    ''' <summary>
    ''' Expects the active sheet to hold label data starting in column A with numeric values to its
    ''' right. Every step works through Select and Selection, so each step relies on what the step
    ''' before it left selected.
    ''' </summary>
    Private Sub AdditionalOptions()
        Dim i As System.Exception

        ' Turned off for the whole run so column deletes raise no prompts and the many selections
        ' don't redraw the screen; both are switched back on at the very end.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' Pushes all existing content down one row, so the new headers go in row 1 and the data
        ' and formulas start at row 2.
        Globals.ThisAddIn.Application.Rows("1:1").Select
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlDown, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

        'to create a blank column with [Column1] highlighted in yellow
        Try
            ' The summary layout is used when there is no group-by field or the summary option is
            ' chosen; Or evaluates both sides, and the ElseIf below covers every remaining case.
            If gReGroupBy = "" Or rb_ResultsSummary.Checked Then
                ' Column B stays selected after each insert, so six inserts give six blank columns
                ' B:G, and what was column B moves to H.
                Globals.ThisAddIn.Application.Columns("B:B").Select
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select
                If rb_ResultsSummary.Checked Then
                    ' If nothing is selected in the combo box, SelectedItem.ToString throws, and
                    ' the Catch below skips every header write after this one.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Me.cb_SummaryCol.SelectedItem.ToString
                Else
                    ' Brackets are stripped in the shared field itself (e.g. "[Region]" becomes
                    ' "Region"), so any later reader of gReFirstFld sees the stripped name.
                    gReFirstFld = gReFirstFld.Replace("[", "")
                    gReFirstFld = gReFirstFld.Replace("]", "")
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReFirstFld
                End If
                Globals.ThisAddIn.Application.Range("B1").Select

                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"

                Globals.ThisAddIn.Application.Range("C1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum"

                Globals.ThisAddIn.Application.Range("D1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Average"

                Globals.ThisAddIn.Application.Range("E1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Minimum"

                Globals.ThisAddIn.Application.Range("F1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Maximum"

                Globals.ThisAddIn.Application.Range("G1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "MVF"

                ' The selection ends on the header row so that the bold, alignment and yellow fill
                ' below land on A1:G1.
                Globals.ThisAddIn.Application.Range("A1:G1").Select
                Globals.ThisAddIn.Application.Columns("B:G").Select
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Range("A1:G1").Select

            ElseIf gReGroupBy <> "" Then
                ' Inserting at C keeps the group in A and the field in B, and what was column C
                ' moves to I.
                Globals.ThisAddIn.Application.Columns("C:C").Select
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select
                ' As with gReFirstFld, the brackets are removed from the shared gReGroupBy value
                ' in place.
                gReGroupBy = gReGroupBy.Replace("[", "")
                gReGroupBy = gReGroupBy.Replace("]", "")
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReGroupBy
                Globals.ThisAddIn.Application.Range("B1").Select
                If rb_ResultsSummary.Checked Then
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Me.cb_SummaryCol.SelectedItem.ToString
                Else
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReFirstFld
                End If

                Globals.ThisAddIn.Application.Range("C1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"

                Globals.ThisAddIn.Application.Range("D1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum"

                Globals.ThisAddIn.Application.Range("E1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Average"

                Globals.ThisAddIn.Application.Range("F1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Minimum"

                Globals.ThisAddIn.Application.Range("G1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Maximum"

                Globals.ThisAddIn.Application.Range("H1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "MVF"

                ' The selection ends on A1:H1 so that the header formatting below applies to this
                ' wider row.
                Globals.ThisAddIn.Application.Range("A1:H1").Select
                Globals.ThisAddIn.Application.Columns("C:H").Select
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Range("A1:H1").Select

            End If
        Catch ex As Exception
            i = ex
        End Try

        ' Applies to whatever is selected; if the block above threw, that is the selection left at
        ' the point of failure rather than the header row.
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
            .Pattern = Constants.xlSolid
            .PatternColorIndex = Constants.xlAutomatic
            ' 65535 is &HFFFF in Excel's RGB long, with full red and green and no blue, which
            ' gives yellow.
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Try
            Dim lastRow As Integer = 0
            ' A1 now holds a header, so the used range starts at row 1 and its row count equals
            ' the last row number; a header plus 50 data rows gives 51, and the fill then covers
            ' rows 2 to 51.
            lastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            'Add formula to the new (extra columns)
            If gReGroupBy = "" Or rb_ResultsSummary.Checked Then

                Globals.ThisAddIn.Application.Range("B2").Select
                ' From B (column 2), RC[6] is column 8 (H), where the original data now starts,
                ' and RC[16382] is column 16384, the sheet's last column, so each statistic spans
                ' the rest of the row; each formula below shrinks the far offset by one to keep
                ' the same end column.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNT(RC[6]:RC[16382])"

                Globals.ThisAddIn.Application.Range("C2").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[5]:RC[16381])"

                Globals.ThisAddIn.Application.Range("D2").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[4]:RC[16380])"

                Globals.ThisAddIn.Application.Range("E2").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[3]:RC[16379])"

                Globals.ThisAddIn.Application.Range("F2").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[2]:RC[16378])"

                Globals.ThisAddIn.Application.Range("G2").Select
                ' Computes (Maximum − Minimum) / Minimum from F and E; a zero minimum gives
                ' #DIV/0!, and so does AVERAGE on a row with no numbers, which the replace step
                ' near the end targets.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                Globals.ThisAddIn.Application.Range("B2:G2").Select
                ' Relative R1C1 references let the row-2 formulas copy down so each row computes
                ' over its own values; any error here is caught by the outer Catch, and the
                ' deletion and autofit steps still run.
                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & lastRow))
                Globals.ThisAddIn.Application.Range("B2:G" & lastRow).Select

                Try
                    'remover grouping in sum
                    Globals.ThisAddIn.Application.Selection.Copy()
                    ' Pasting values over the formulas matters for the deletions below: if Maximum
                    ' or Minimum were deleted while MVF was still a formula, MVF would turn into
                    ' #REF!.
                    Globals.ThisAddIn.Application.Range("B2").Select
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    ' Clears copy mode so the copied range is no longer pending for a paste.
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.Range("A1").Select
                Try
                    ' Number formats only change what is displayed: the average shows as a whole
                    ' number and MVF shows two decimals, while the stored values stay unrounded.
                    Globals.ThisAddIn.Application.Columns("D:D").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    Globals.ThisAddIn.Application.Columns("G:G").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select
                Catch ex As Exception
                End Try


            ElseIf gReGroupBy <> "" Then

                Globals.ThisAddIn.Application.Range("C2").Select
                ' From C (column 3), RC[6] is column 9 (I), the first data column in this layout,
                ' and RC[16381] again ends at column 16384.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNT(RC[6]:RC[16381])"

                Globals.ThisAddIn.Application.Range("D2").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[5]:RC[16380])"

                Globals.ThisAddIn.Application.Range("E2").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[4]:RC[16379])"

                Globals.ThisAddIn.Application.Range("F2").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[3]:RC[16378])"

                Globals.ThisAddIn.Application.Range("G2").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[2]:RC[16377])"

                Globals.ThisAddIn.Application.Range("H2").Select
                ' Here MVF sits in H and reads Maximum from G and Minimum from F.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                Globals.ThisAddIn.Application.Range("C2:H2").Select
                ' The fill runs to the same lastRow taken before the branch, so each data row gets
                ' its own statistics.
                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("C2:H" & lastRow))
                Globals.ThisAddIn.Application.Range("C2:H" & lastRow).Select

                Try
                    'remove grouping in sum
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("C2").Select
                    ' Freezing to values here serves the same purpose as in the summary branch:
                    ' the MVF column survives deletion of the Maximum or Minimum columns.
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.Cells(1, 1).Select
                Try
                    Globals.ThisAddIn.Application.Columns("E:E").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    ' In this layout Average is E and MVF is H, one column to the right of their
                    ' summary positions.
                    Globals.ThisAddIn.Application.Columns("H:H").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select
                Catch ex As Exception
                End Try

            End If

        Catch ex As Exception
        End Try

        'delete column base on user input
        Try
            ' Deletes run from the rightmost statistic leftwards, so each letter still names its
            ' original column; with Count and MVF both unchecked, G goes first and then B, and
            ' what was C:F ends up in B:E.
            If gReGroupBy = "" Or rb_ResultsSummary.Checked Then
                ' Summary
                If Not Chk_MVF.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete
                End If
                If Not Chk_Maximum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete
                End If
                If Not Chk_Minimum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete
                End If
                If Not Chk_Average.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete
                End If
                If Not Chk_Sum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete
                End If
                If Not Chk_Count.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").Delete
                End If
            ElseIf gReGroupBy <> "" Then
                ' Detail
                If Not Chk_MVF.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("H:H").Delete
                End If
                If Not Chk_Maximum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete
                End If
                If Not Chk_Minimum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete
                End If
                If Not Chk_Average.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete
                End If
                If Not Chk_Sum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete
                End If
                If Not Chk_Count.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete
                End If
            End If

        Catch ex As Exception
        End Try

        Try
            ' B:H covers the statistics of both layouts; in the summary layout with nothing
            ' deleted, H is also the first data column, and after deletions data columns shift
            ' into this range, so xlPart replaces any cell text containing "#DIV/0!" there too.
            Globals.ThisAddIn.Application.Columns("B:H").Select
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.Cells(1, 1).Select
        ' Autofit runs last so widths match the final headers and frozen values after columns have
        ' been removed.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select
        ' Restores the alerts and screen updating that were turned off at the start.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

#End Region

End Class
