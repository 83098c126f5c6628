' Rearranges the first sixteen columns of the active Excel sheet and writes a new header row. Nine
' cut-and-insert moves, run in a fixed order, regroup the columns so that original A, E, I, M end
' in A–D; B, F, J, N in E–H; C, G, K, O in I–L; and D, H, L, P in M–P. Row 1 is then overwritten
' with labels built from P/S/T/F prefixes and the HeaderName member, and every column is
' autofitted. All work goes through the application's selection, so it acts on whichever sheet is
' active.
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_ByPeriodAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each column letter names the current position after the earlier moves, not the original one,
    ''' so reordering or dropping any step changes where every later column lands.
    ''' </summary>
    Private Sub Cond4()
        ' Screen updates and alert dialogs are switched off before the column moves begin.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' Cutting a column and inserting it at a target with xlToRight moves it there and shifts
        ' the target and the columns up to its old place one step right; here original E goes to B
        ' and B–D become C–E.
        Globals.ThisAddIn.Application.Columns("E:E").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        Globals.ThisAddIn.Application.Columns("B:B").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)

        'Part1 B-H
        Globals.ThisAddIn.Application.Columns("I:I").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        Globals.ThisAddIn.Application.Columns("C:C").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Columns("M:M").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        Globals.ThisAddIn.Application.Columns("D:D").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)

        ' After the three moves above, current H holds original F, so this places it at F right
        ' after original B.
        Globals.ThisAddIn.Application.Columns("H:H").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        Globals.ThisAddIn.Application.Columns("F:F").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)

        'Part2  I-OJ

        Globals.ThisAddIn.Application.Columns("K:K").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        Globals.ThisAddIn.Application.Columns("G:G").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Columns("N:N").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        Globals.ThisAddIn.Application.Columns("H:H").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Columns("K:K").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        Globals.ThisAddIn.Application.Columns("J:J").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)

        'Part3
        Globals.ThisAddIn.Application.Columns("M:M").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        Globals.ThisAddIn.Application.Columns("K:K").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)

        ' This last move puts original O at L, leaving original D, H, L in M–O and P, which never
        ' moves, in P.
        Globals.ThisAddIn.Application.Columns("O:O").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        Globals.ThisAddIn.Application.Columns("L:L").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)

        'Add Header
        Globals.ThisAddIn.Application.Range("A2").Select()

        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Labels overwrite whatever row 1 held; A–D take fixed Period_Analysis labels, while the
        ' later groups append HeaderName.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Period_Analysis"
        Globals.ThisAddIn.Application.Range("B1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Period_Analysis"
        Globals.ThisAddIn.Application.Range("C1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_Period_Analysis"
        Globals.ThisAddIn.Application.Range("D1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "F_Period_Analysis"

        Globals.ThisAddIn.Application.Range("E1").Select()
        ' HeaderName is joined as it stands, so a value of Amount gives P_Cnt_Amount.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Cnt_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("F1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Cnt_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("G1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_Cnt_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("H1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "F_Cnt_" & HeaderName & ""

        Globals.ThisAddIn.Application.Range("I1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Sum_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("J1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Sum_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("K1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_Sum_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("L1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "F_Sum_" & HeaderName & ""

        Globals.ThisAddIn.Application.Range("M1").Select()
        ' Unlike the Cnt_ and Sum_ labels, these have no underscore before HeaderName, so Amount
        ' gives P_PercOfAmount.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_PercOf" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("N1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_PercOf" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("O1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_PercOf" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("P1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "F_PercOf" & HeaderName & ""

        Globals.ThisAddIn.Application.Cells.Select()
        ' Autofit runs after the headers are written so column widths also fit the new labels.
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        ' Ends with A2 selected, just below the header row.
        Globals.ThisAddIn.Application.Range("A2").Select()
    End Sub

End Class
