' Reorders the columns of the active Excel worksheet for a period analysis, writes its header row,
' and switches the form's interval grid between generated and hand-entered rows. Cond3 and Cond2
' expect the sheet to arrive as blocks of four adjacent columns, one block per series. Each
' interleaves those blocks with cut-and-insert moves so that like columns sit side by side: Cond3
' handles three blocks (A to L) and Cond2 handles two (A to H). Both then overwrite row 1 with
' names built from HeaderName and autofit the columns. The remaining handlers toggle controls,
' open dialogs and copy the filter result from a shared global into the condition box.
Imports Microsoft.Office.Interop

Partial Public Class Frm_ByPeriodAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Interleaves three four-column blocks (A:D, E:H, I:L). Each move is a Cut of one column
    ''' followed by an Insert with xlToRight, which places it before the target and shifts the
    ''' target and everything right of it one place. The column letters in each step refer to the
    ''' layout left by the previous move, so changing or reordering one step shifts every later one.
    ''' In original letters the final order is A,E,I,B,F,J,C,G,K,D,H,L.
    ''' </summary>
    Private Sub Cond3()

        ' Screen redraw and alert prompts are switched off on the add-in's Excel application, so
        ' the moves run without repainting or confirmation dialogs.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        'Select and delete S_ChartOfAccount -----------------------------------------------
        Globals.ThisAddIn.Application.Columns("E:E").Select()
        ' Cut only marks the column; the Insert at column B performs the move, leaving A,E,B,C,D,F
        ' and so on.
        Globals.ThisAddIn.Application.Selection.Cut()

        'Select A Then insert before >>
        Globals.ThisAddIn.Application.Columns("B:B").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        'Select and delete S_Amount -----------------------------------------------
        Globals.ThisAddIn.Application.Columns("I:I").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        'Select C Then insert before >>
        Globals.ThisAddIn.Application.Columns("C:C").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        'Select and delete S_TransactionDate -----------------------------------------------
        Globals.ThisAddIn.Application.Columns("G:G").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        'Select E Then insert before >>
        Globals.ThisAddIn.Application.Columns("E:E").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        'Select and delete T_ChartOfAccount -----------------------------------------------
        Globals.ThisAddIn.Application.Columns("J:J").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        'Select F Then insert before >>
        Globals.ThisAddIn.Application.Columns("F:F").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        'Select and delete T_Amount -----------------------------------------------
        Globals.ThisAddIn.Application.Columns("I:I").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        'Select H Then insert before >>
        Globals.ThisAddIn.Application.Columns("H:H").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        'Select and delete T_TransactionDate -----------------------------------------------
        Globals.ThisAddIn.Application.Columns("K:K").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        'Select I Then insert before >>
        Globals.ThisAddIn.Application.Columns("I:I").Select()
        ' The last move takes original K and inserts it before original D, now at I, which
        ' produces the final interleaved order.
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Range("A2").Select()

        'Select A1 and write ActionHeader
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Row 1 is overwritten with names that follow the interleaved order: periods in columns 1
        ' to 3, then counts, sums and percentages, each in P, S, T order. Text with no leading
        ' equals sign assigned to FormulaR1C1 is stored as a constant.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Period_Analysis"

        Globals.ThisAddIn.Application.Range("B1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Period_Analysis"

        Globals.ThisAddIn.Application.Range("C1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_Period_Analysis"

        Globals.ThisAddIn.Application.Range("D1").Select()
        ' HeaderName is appended to each measure name. For HeaderName "Qty" this cell becomes
        ' P_Cnt_Qty, while the percentage headers have no underscore before it, as in P_PercOfQty.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Cnt_" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("E1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Cnt_" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("F1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_Cnt_" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("G1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Sum_" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("H1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Sum_" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("I1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_Sum_" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("J1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_PercOf" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("K1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_PercOf" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("L1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "T_PercOf" + HeaderName + ""

        Globals.ThisAddIn.Application.Cells.Select()
        ' Autofit runs on the whole sheet after the headers are written, so the widths account for
        ' them; A2 is then selected, just below the headers.
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Range("A2").Select()
    End Sub


    ''' <summary>
    ''' Two-block form of Cond3 that interleaves A:D with E:H. In original letters, E moves before B
    ''' (A,E,B,C,D,F,G,H), then F before the current D (A,E,B,F,C,D,G,H), then G before the current
    ''' F (A,E,B,F,C,G,D,H). Periods, counts, sums and percentages each end up as adjacent P and S
    ''' pairs.
    ''' </summary>
    Private Sub Cond2()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        'Select and delete S_ChartOfAccount -----------------------------------------------
        Globals.ThisAddIn.Application.Columns("E:E").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        'Select A Then insert before >>
        Globals.ThisAddIn.Application.Columns("B:B").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        'Select and delete S_TransactionDate -----------------------------------------------
        Globals.ThisAddIn.Application.Columns("F:F").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        'Select D Then insert before >>
        Globals.ThisAddIn.Application.Columns("D:D").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        'Select and delete T_Amount -----------------------------------------------
        Globals.ThisAddIn.Application.Columns("G:G").Select()
        Globals.ThisAddIn.Application.Selection.Cut()

        'Select F Then insert before >>
        Globals.ThisAddIn.Application.Columns("F:F").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Range("A2").Select()

        'Select A1 and write ActionHeader
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Period_Analysis"

        Globals.ThisAddIn.Application.Range("B1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Period_Analysis"

        Globals.ThisAddIn.Application.Range("C1").Select()
        ' These cell addresses match the pairs produced above; adding a column to the input blocks
        ' means changing both the moves and these addresses.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Cnt_" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("D1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Cnt_" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("E1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_Sum_" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("F1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_Sum_" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("G1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "P_PercOf" + HeaderName + ""

        Globals.ThisAddIn.Application.Range("H1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "S_PercOf" + HeaderName + ""


        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Range("A2").Select()
    End Sub

    ''' <summary>
    ''' The Checked test makes the handler act only when this option is selected. In automatic mode
    ''' the minimum, maximum and increment boxes and buttonFill are enabled. The grid is emptied and
    ''' made read-only, and rows can no longer be added or reordered.
    ''' </summary>
    Private Sub radioAutoFill_Click(sender As Object, e As EventArgs) Handles radioAutoFill.Click
        If radioAutoFill.Checked Then
            buttonFill.Enabled = True
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.AllowUserToOrderColumns = False
            txtResultIncrementValue.Enabled = True
            txtResultMaxValue.Enabled = True
            txtResultMinValue.Enabled = True
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True

            Label11.Text = "STEP 4:"
            Label12.Text = "STEP 5:"
        End If
    End Sub

    ''' <summary>
    ''' Free-interval mode reverses the automatic setup. The grid is emptied, becomes editable on
    ''' keystroke, and allows adding and reordering rows, while the generator inputs and buttonFill
    ''' are disabled. Both modes clear the grid, so rows from one mode never carry over to the
    ''' other.
    ''' </summary>
    Private Sub radioFreeInterval_Click(sender As Object, e As EventArgs) Handles radioFreeInterval.Click
        If radioFreeInterval.Checked Then
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToOrderColumns = True
            txtResultIncrementValue.Enabled = False
            txtResultMaxValue.Enabled = False
            txtResultMinValue.Enabled = False
            dgIntervals.ReadOnly = False
            Label11.Text = "(CUSTOMIZE)"
            Label12.Text = "STEP 4:"
        End If
    End Sub

    ''' <summary>
    ''' The Using block disposes the tip dialog once ShowDialog returns.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using objTipoftheDay As New Frm_TipOftheDay
            objTipoftheDay.ShowDialog()
        End Using

    End Sub

    ''' <summary>
    ''' The filter dialog is shown modally, so the lines below run only after it closes.
    ''' </summary>
    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim frmFilterData As New FrmAnaliticalFilter
        frmFilterData.ShowDialog()

        ' The result is read from the shared GlobalVariable1.gSoAPAnalyticalFilter rather than
        ' from the dialog object, and the dialog is disposed only after that read.
        txtCondition.Text = GlobalVariable1.gSoAPAnalyticalFilter
        frmFilterData.Dispose()


    End Sub

End Class
