' Builds a statistics block on the active worksheet of the host Excel application. It inserts a
' header row and six columns ahead of the data, then fills each data row with count, sum, average,
' minimum, maximum and a (max − min) / min ratio, taken over that row's cells to the right of the
' block. Those formulas are then frozen as plain values. GlobalVariable1.gReGroupBy sets the
' layout: when empty, the block fills B:G with the analysis field name in A1; otherwise it fills
' C:H, with the regroup field name in A1 and the analysis field in B1. Afterwards, columns whose
' checkbox on the form is cleared are deleted, "#DIV/0!" text is replaced by 0, and columns are
' auto-fitted, all with alerts and screen updating off.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data
Imports System.Runtime.InteropServices

Partial Public Class Frm_PercAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only through the current selection and the active sheet, so each Select call decides
    ''' which cells the following Selection or ActiveCell statement changes.
    ''' </summary>
    Private Sub AdditionalOptions()
        'insert a row
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' The Try opens after both switches are turned off, so the Finally below can turn them
        ' back on on every exit path, including the Exit Sub in the calculation handler.
        Try

        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' Inserting at row 1 pushes existing content down one row, freeing row 1 for the headers;
        ' the data then starts in row 2, where the formulas are written.
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown,
                                                       CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

        Dim gAnalysis_comm As String
        gAnalysis_comm = Nothing
        ' SelectedItem is Nothing when nothing is chosen; the "& """ concatenation below turns
        ' that into an empty header instead of failing.
        gAnalysis_comm = Cbo_AnalysisFld.SelectedItem
        ' Failures while inserting columns or writing headers are swallowed, so the formatting
        ' below then applies to whatever is selected at that point.
        Try
            If GlobalVariable1.gReGroupBy = "" Then
                'insert a field
                Globals.ThisAddIn.Application.Columns("B:B").Select()
                ' After Insert the selection stays on the new blank column B, so each of the six
                ' calls adds another column there; the original column B ends up in H, the first
                ' column the formulas read.
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                'name the fields in order
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gAnalysis_comm & ""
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


                ' This selection is what the bold, alignment and fill settings below act on.
                Globals.ThisAddIn.Application.Range("A1:G1").Select()
            ElseIf GlobalVariable1.gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.Columns("C:C").Select()
                ' Same six insertions at column C, keeping A and B for the two label columns; the
                ' original column C ends up in I.
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                               CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select()

                ' Strips square brackets from the shared value itself, so the global stays
                ' stripped after this call; e.g. "[Region]" is written to A1 as "Region".
                GlobalVariable1.gReGroupBy = GlobalVariable1.gReGroupBy.Replace("[", "")
                GlobalVariable1.gReGroupBy = GlobalVariable1.gReGroupBy.Replace("]", "")

                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = GlobalVariable1.gReGroupBy & ""
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gAnalysis_comm & ""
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

        'set the alignment of field 
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        ' Formats the header cells selected at the end of the branch above.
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

        'set the background color of field 
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        'calculate the sum for the 4 fields  
        'recieve the last row no in excel   
        Try
            Dim last_row_index As Integer = 0
            ' The used range's row count serves as the last row number, which equals it only when
            ' the used range begins in row 1.
            last_row_index = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()
            If GlobalVariable1.gReGroupBy = "" Then
                Globals.ThisAddIn.Application.Range("B2").Select()
                ' R1C1 offsets are relative to the cell holding the formula: from B (column 2),
                ' RC[6] is H and RC[16382] is column 16384, the sheet's last column. Each of C, D,
                ' E and F uses offsets that land on the same H-to-last-column span.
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
                ' MVF is (Maximum − Minimum) / Minimum from the two cells to its left; e.g. Min 4
                ' and Max 10 give 1.5, shown as 1.50 by the format set on G below, while Min 0
                ' yields #DIV/0!.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                Globals.ThisAddIn.Application.Range("B2:G2").Select()
                ' AutoFill runs only when rows exist below row 2; with a single data row the row-2
                ' formulas already cover it.
                If last_row_index > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & last_row_index & ""))

                Globals.ThisAddIn.Application.Range("B2:G" & last_row_index & "").Select()

                Try
                    ' Pasting values over the same range replaces the formulas with their results.
                    ' Without this, deleting the Minimum or Maximum column below would leave MVF
                    ' referring to removed cells.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("B2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues,
                                                                         Operation:=Excel.Constants.xlNone,
                                                                         SkipBlanks:=False,
                                                                         Transpose:=False)
                    ' Ends copy mode so the marching border around the copied range is cleared.
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception
                    ' Rethrows to the outer handler, which shows the message and leaves before
                    ' column deletion, error replacement and autofit.
                    Throw
                End Try


                Globals.ThisAddIn.Application.Range("A1").Select()

                Try
                    Globals.ThisAddIn.Application.Columns("D:D").Select()
                    ' Average is shown as a whole number and MVF with two decimals; failures in
                    ' this formatting are ignored.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Columns("G:G").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception
                End Try

            ElseIf GlobalVariable1.gReGroupBy <> "" Then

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
                ' Same ratio as the single-label case, using Maximum in G and Minimum in F.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                Globals.ThisAddIn.Application.Range("C2:H2").Select()
                ' Same fill, value-freeze and format steps as the first branch, shifted one column
                ' right.
                If last_row_index > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("C2:H" & last_row_index & ""))

                Globals.ThisAddIn.Application.Range("C2:H" & last_row_index & "").Select()


                Try
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues,
                                                                         Operation:=Excel.Constants.xlNone,
                                                                         SkipBlanks:=False,
                                                                         Transpose:=False)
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
        Catch ex As Exception
            ' Exit Sub still runs the Finally block, so alerts and screen updating are restored.
            MsgBox(ex.Message)
            Exit Sub
        End Try

        Try
            If GlobalVariable1.gReGroupBy = "" Then
                ' Columns are deleted right to left, because a deletion shifts only the columns to
                ' its right, which have already been handled. E.g. with Maximum and Count cleared,
                ' F is removed and then B; deleting B first would move Maximum into E and leave F
                ' holding a different statistic.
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
            ElseIf GlobalVariable1.gReGroupBy <> "" Then
                ' Same right-to-left order, one column further right, leaving columns A and B
                ' untouched.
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


        'remove the #div/0 value 
        Try
            ' The range B:H is fixed regardless of how many columns were deleted, so it can reach
            ' into data columns too. With xlPart, the text "#DIV/0!" is replaced wherever it
            ' appears within a cell, e.g. an average over a row with no numbers or an MVF whose
            ' minimum is 0.
            Globals.ThisAddIn.Application.Columns("B:H").Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!",
                                                            Replacement:="0",
                                                            LookAt:=Excel.XlLookAt.xlPart,
                                                            SearchOrder:=Excel.XlSearchOrder.xlByRows,
                                                            MatchCase:=False,
                                                            SearchFormat:=False,
                                                            ReplaceFormat:=False)
        Catch ex As Exception
        End Try

        ' Resets the selection to the top-left cell before the sheet-wide autofit, leaving A1
        ' active when the method finishes.
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        'auto fit the columns
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Alerts and screen updating are turned back on here even when a step above fails.
        Finally
        Globals.ThisAddIn.Application.DisplayAlerts = True

        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

End Class
