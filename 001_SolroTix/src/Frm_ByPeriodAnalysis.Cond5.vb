' Regroups the data on the active Excel sheet from five blocks of four columns into four blocks of
' five, then rewrites the row 1 headers. Twelve cut-and-insert moves run through the host
' application's selection, and each later column letter refers to the layout left by the moves
' before it, so their order cannot change. Labels are then written to A1:T1, three of the four
' groups taking the form's HeaderName, and every column is autofit.
Imports Microsoft.Office.Interop
Imports WINCER_TabFunct
Imports WINCER_TabInterface
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD.Module_GridFunctions
Imports itextsharp.text.pdf
Imports ExpandableGridView.ExpandableGridView
Imports ExpandableGridView
Imports Newtonsoft.Json


Partial Public Class Frm_ByPeriodAnalysis
    Inherits Form

    ''' <summary>
    ''' Expects twenty data columns in A:T of whichever sheet is active, since every Columns and
    ''' Range call goes through the Application rather than a named worksheet; columns from U onward
    ''' are never touched.
    ''' </summary>
    Private Sub Cond5()
        ' Keeps the twelve moves from redrawing the sheet and stops Excel from raising prompts
        ' while columns are cut and inserted.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' First pass gathers the first column of each block into A:E. Cutting E and inserting at B
        ' moves old E to B and pushes old B:D to C:E, while F onward stays put.
        Globals.ThisAddIn.Application.Columns("E:E").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("B:B").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        ' Because nothing right of the source column shifts, I, M and Q still hold the original I,
        ' M and Q when their turns come.
        Globals.ThisAddIn.Application.Columns("I:I").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("C:C").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Columns("M:M").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("D:D").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Columns("Q:Q").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("E:E").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        ' Second pass fills F:J with each block's second column. F already holds the original B
        ' and the original F now sits at I; after each insert, L, O and R hold the original J, N
        ' and R in turn.
        Globals.ThisAddIn.Application.Columns("I:I").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("G:G").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Columns("L:L").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("H:H").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Columns("O:O").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("I:I").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Columns("R:R").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("J:J").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        ' Third pass fills K:O. K already holds the original C, and M, O, Q and S hold the
        ' original G, K, O and S as each move lands. P:T are left with each block's fourth column,
        ' so no fourth pass is needed.
        Globals.ThisAddIn.Application.Columns("M:M").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("L:L").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
        Globals.ThisAddIn.Application.Columns("O:O").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("M:M").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
        Globals.ThisAddIn.Application.Columns("Q:Q").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("N:N").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
        Globals.ThisAddIn.Application.Columns("S:S").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("O:O").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Range("A2").Select()


        ' Overwrites whatever headers travelled with the moved columns. The text has no leading
        ' equals sign, so FormulaR1C1 stores it as plain text.
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Period_Analysis"
        Globals.ThisAddIn.Application.Range("B1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Period_Analysis"
        Globals.ThisAddIn.Application.Range("C1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_Period_Analysis"
        Globals.ThisAddIn.Application.Range("D1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "F_Period_Analysis"
        Globals.ThisAddIn.Application.Range("E1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "FI_Period_Analysis"


        ' With a HeaderName of Qty, F1 becomes P_Cnt_Qty.
        Globals.ThisAddIn.Application.Range("F1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Cnt_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("G1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Cnt_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("H1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_Cnt_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("I1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "F_Cnt_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("J1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "FI_Cnt_" & HeaderName & ""

        Globals.ThisAddIn.Application.Range("K1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Sum_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("L1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Sum_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("M1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_Sum_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("N1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "F_Sum_" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("O1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "FI_Sum_" & HeaderName & ""

        ' PercOf has no underscore before HeaderName, so the same value gives P1 as P_PercOfQty.
        Globals.ThisAddIn.Application.Range("P1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_PercOf" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("Q1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_PercOf" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("R1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_PercOf" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("S1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "F_PercOf" & HeaderName & ""
        Globals.ThisAddIn.Application.Range("T1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "FI_PercOf" & HeaderName & ""
        ' Autofits every column of the active sheet to the new headers and data.
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Range("A2").Select()
    End Sub

End Class
