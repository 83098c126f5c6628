' Turns the active sheet into a pattern-analysis summary. It inserts a header row and six
' statistic columns in front of the data, then gives each row its Count, Sum, Average, Minimum,
' Maximum and MVF over every cell to its right. The shared GlobalVariable1.gReGroupBy picks the
' layout: when it is empty, A holds the analysed field and B:G the statistics; otherwise A holds
' the group field, B the analysed field and C:H the statistics. The formulas are written in row 2,
' filled down and turned into plain values before the columns of cleared checkboxes are deleted.
' Option Compare Text makes this file's string comparisons case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop.Excel


Partial Public Class Frm_Analysis_Pattern
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Header text comes from Cbo_AnalysisFld and GlobalVariable1.gReGroupBy, and each statistic
    ''' column is kept only if its Chk_ box is ticked. Alerts and screen updating are off for the
    ''' whole run and are switched back on in the Finally block, whichever way the method leaves.
    ''' </summary>
    Private Sub AdditionalOptions()

        'Preparing to view the output generated
        'Create a sheet for the EXCEL Pattern Analysis results along with the header columns 
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

        ' Inserting a whole row at the top moves every data row down by one, so row 1 becomes free
        ' for headers and data starts at row 2.
        Globals.ThisAddIn.Application.Rows("1:1").Select

        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlDown, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

        Dim gAnalysisTitle As String = Nothing

        gAnalysisTitle = Cbo_AnalysisFld.SelectedItem

        Try

            ' This test and the later ones all check the same shared value, so the header layout,
            ' the formula columns and the deletions always use the same offsets. The value must
            ' not change between them; only the brackets are stripped below, which does not affect
            ' emptiness.
            If GlobalVariable1.gReGroupBy = "" Then

                ' Six inserts at B push the first data column from B to H, leaving B:G for the six
                ' statistics while A keeps the analysed field.
                Globals.ThisAddIn.Application.Columns("B:B").Select
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gAnalysisTitle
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

                Globals.ThisAddIn.Application.Range("A1:G1").Select

            ElseIf GlobalVariable1.gReGroupBy <> "" Then

                ' With a group field in A and the analysed field in B, the six inserts go at C, so
                ' the first data column moves from C to I.
                Globals.ThisAddIn.Application.Columns("C:C").Select
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1").Select

                ' Square brackets are stripped so the header cell shows the bare field name.
                ' Because this writes back to the shared variable, any later reader also sees the
                ' name without brackets.
                GlobalVariable1.gReGroupBy = GlobalVariable1.gReGroupBy.Replace("[", "")
                GlobalVariable1.gReGroupBy = GlobalVariable1.gReGroupBy.Replace("]", "")

                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = GlobalVariable1.gReGroupBy
                Globals.ThisAddIn.Application.Range("B1").Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gAnalysisTitle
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

                Globals.ThisAddIn.Application.Range("A1:H1").Select

            End If

        Catch ex As Exception

        End Try

        ' This runs outside the inner Try blocks. An exception here still restores DisplayAlerts
        ' and ScreenUpdating in the Finally below.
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


        ' The header cells get a solid fill of one fixed color value, on top of the bold, centred
        ' text set above.
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Constants.xlBoth
            .PatternColorIndex = Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Try

            Dim intNumOfRows As Integer = 0

            ' This is read before any formula is written. Row 1 now holds headers, so the used
            ' range starts at row 1 and its row count equals the last data row number, e.g. 51 for
            ' 50 data rows.
            intNumOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            If GlobalVariable1.gReGroupBy = "" Then

                Globals.ThisAddIn.Application.Range("B2").Select
                ' The relative references cover the row from the first data column to the sheet's
                ' last column. From B (column 2), RC[6] is column 8 (H) and RC[16382] is column
                ' 16384. Each formula below shrinks its offsets by one so that it covers the same
                ' span.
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
                ' MVF is (Maximum - Minimum) / Minimum from F and E on the same row. For example,
                ' min 4 and max 10 give (10-4)/4 = 1.5. A minimum of 0 gives #DIV/0!, which the
                ' Replace step near the end handles.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                Globals.ThisAddIn.Application.Range("B2:G2").Select

                ' With only one data row the formulas in row 2 already cover everything, so
                ' AutoFill is skipped. Otherwise it copies them down, and the R-relative
                ' references keep each copy pointing at its own row.
                If intNumOfRows > 2 Then
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & intNumOfRows & ""))
                End If
                Globals.ThisAddIn.Application.Range("B2:G" & intNumOfRows & "").Select

                Try

                    ' Pasting the block back over itself as values freezes the results. After
                    ' that, deleting Min or Max columns cannot turn MVF into a reference error,
                    ' and the statistics no longer depend on column positions.
                    Globals.ThisAddIn.Application.Selection.Copy
                    Globals.ThisAddIn.Application.Range("B2").Select
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)

                    Globals.ThisAddIn.Application.Application.CutCopyMode = False

                Catch ex As Exception
                    ' A copy or paste failure is rethrown to the outer handler, which shows the
                    ' message and stops before any column is deleted.
                    Throw
                End Try

                Globals.ThisAddIn.Application.Range("A1").Select
                Try

                    ' In this layout D is Average, shown as a whole number, and G is MVF, shown
                    ' with two decimals. Format errors are ignored, since the values are already
                    ' in place.
                    Globals.ThisAddIn.Application.Columns("D:D").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    Globals.ThisAddIn.Application.Columns("G:G").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"

                    Globals.ThisAddIn.Application.Range("A1").Select

                Catch ex As Exception

                End Try

            ElseIf GlobalVariable1.gReGroupBy <> "" Then

                Globals.ThisAddIn.Application.Range("C2").Select
                ' In the grouped layout the formulas start one column further right. From C
                ' (column 3), RC[6] is I, the first data column, and RC[16381] is column 16384,
                ' again the last column.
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
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                Globals.ThisAddIn.Application.Range("C2:H2").Select

                If intNumOfRows > 2 Then
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("C2:H" & intNumOfRows & ""))
                End If
                Globals.ThisAddIn.Application.Range("C2:H" & intNumOfRows & "").Select

                Try

                    Globals.ThisAddIn.Application.Selection.Copy
                    Globals.ThisAddIn.Application.Range("C2").Select
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)

                    Globals.ThisAddIn.Application.Application.CutCopyMode = False

                Catch ex As Exception
                    Throw
                End Try

                Globals.ThisAddIn.Application.Cells(1, 1).Select

                Try

                    ' Here Average is E and MVF is H, one column to the right of the ungrouped
                    ' layout.
                    Globals.ThisAddIn.Application.Columns("E:E").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    Globals.ThisAddIn.Application.Columns("H:H").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"

                    Globals.ThisAddIn.Application.Range("A1").Select

                Catch ex As Exception

                End Try


            End If

        Catch ex As Exception
            ' Exit Sub inside Try still runs the Finally block, so alerts and screen updating come
            ' back on even after this early exit.
            MsgBox(ex.Message)
            Exit Sub
        End Try


        Try

            If GlobalVariable1.gReGroupBy = "" Then

                ' Columns are deleted from right to left: MVF, Maximum, Minimum, Average, Sum,
                ' then Count. Each deletion only shifts columns to its right, so the letters still
                ' to be checked stay valid. Deleting B first would make the old C become B.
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

            ElseIf GlobalVariable1.gReGroupBy <> "" Then

                ' This is the same right-to-left order for the grouped layout, shifted one column:
                ' H is MVF, down to C for Count.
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

            ' B:H covers every statistic column in either layout, even after deletions moved them
            ' left. Error text left from a zero minimum or an empty average is replaced with 0.
            Globals.ThisAddIn.Application.Columns("B:H").Select
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                ReplaceFormat:=False)

        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.Cells(1, 1).Select

        ' Autofit runs after all inserts, deletions and value changes, so column widths match the
        ' final headers and numbers.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit

        'Change to A1
        Globals.ThisAddIn.Application.Range("A1").Select
        Finally
        ' This runs after normal completion, after the early Exit Sub, and after any exception
        ' thrown outside the inner handlers, so Excel is never left with alerts or screen updating
        ' turned off.
        Globals.ThisAddIn.Application.DisplayAlerts = True

        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try

    End Sub


End Class
