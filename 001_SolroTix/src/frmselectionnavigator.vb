' Drives the selection in the host Excel application through Globals.ThisAddIn.Application, using
' one button handler per move. The Selection buttons grow the current selection one cell, or as
' far as row 1, column A or the used range's last row or column, and the Reduce buttons rebuild it
' one row or column smaller. The Push buttons move to a single cell, and the Swap buttons exchange
' the active cell's value with another cell's and then select that cell. Load and every Selection,
' Reduce, Push and Swap handler end by calling CellDetails, which writes the selection's size and
' the active cell's position into the four text boxes. Apply reads those boxes back to select a
' range, so typing into them and clicking Apply sets the selection directly. Option Compare Text
' makes string comparisons in this file ignore case.
Option Compare Text

Public Class FrmSelectionNavigator
   '*****************************************************************************************************************
   'Form Selection Navigator :
   'All the Selection Coming by Selection Regarded by the Calling Form.
   '*****************************************************************************************************************
   Private Sub FrmSelectionNavigator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ' QuickTip gets the same text whichever way eCAAT_TS_SelectState is set.
      If eCAAT_TS_SelectState = True Then
        QuickTip = "By Selection "
      Else
        QuickTip = "By Selection "
      End If

      ' Fills the four boxes from the workbook's current selection when the form opens, so Apply
      ' starts from real values.
      Call CellDetails()
   End Sub

   Private Sub Btn_SelectionRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectionRight.Click
      Try
         ' Range(a, b) spans the smallest rectangle holding both ranges, and the offset block is
         ' the selection moved one column right, so the union is one column wider: B2:C3 becomes
         ' B2:D3. An offset past the sheet's last column raises an error that the empty Catch
         ' swallows, leaving the selection unchanged.
         Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(0, 1)).Select()
      Catch ex As Exception
      End Try
      ' Runs after the Try block, so the boxes are refreshed even when the move failed.
      Call CellDetails()
   End Sub

   Private Sub Btn_SelectionFullLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectionFullLeft.Click
      Try
        Dim r As Integer
        Dim c As Integer

        r = Globals.ThisAddIn.Application.ActiveCell.Row
        c = Globals.ThisAddIn.Application.ActiveCell.Column

        Dim total_cols

        total_cols = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

        ' Offsetting by -(c - 1), where c is the active cell's column, reaches column A: with the
        ' active cell in column D the offset is -3, so a selection in column D stretches to
        ' columns A through D.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(0, -(c - 1))).Select()
      Catch ex As Exception
      End Try
      Call CellDetails()
   End Sub

   Private Sub Btn_SelectionLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectionLeft.Click
      Try
         ' From column A the offset falls off the sheet, and the Catch swallows the error.
         Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(0, -1)).Select()
      Catch ex As Exception
      End Try
      Call CellDetails()
   End Sub

   Private Sub Btn_SelectionFullRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectionFullRight.Click
      Try
        Dim r As Integer
        Dim c As Integer

        r = Globals.ThisAddIn.Application.ActiveCell.Row
        c = Globals.ThisAddIn.Application.ActiveCell.Column


        Dim total_cols

        total_cols = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

        Dim c_toSelect
        ' total_cols is a count of used columns, not a column number, so the used range's first
        ' column is added to reach the last used column. With 6 used columns starting in column A
        ' and c = 2, the offset is 4. Right of the last used column the selection is kept.
        c_toSelect = Globals.ThisAddIn.Application.ActiveSheet.usedrange.column + total_cols - 1 - c
        ' A zero or negative offset means the active cell is already on or right of the last used
        ' column, so nothing is selected.
        If c_toSelect > 0 Then
          Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(0, c_toSelect)).Select()
        End If

      Catch ex As Exception
      End Try
      Call CellDetails()
   End Sub

   Private Sub Btn_SelectionFullUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectionFullUP.Click
      Try
        Dim r As Integer
        Dim c As Integer

        r = Globals.ThisAddIn.Application.ActiveCell.Row
        c = Globals.ThisAddIn.Application.ActiveCell.Column
        Dim total_rows

        total_rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count


        ' -(r - 1) reaches row 1: with the active cell in row 6 the offset is -5, so the selection
        ' stretches up to row 1.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(-(r - 1), 0)).Select()

      Catch ex As Exception
      End Try
      Call CellDetails()
   End Sub

   Private Sub Btn_SelectionUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectionUp.Click
      Try
         ' From row 1 the offset falls off the sheet, and the Catch swallows the error.
         Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(-1, 0)).Select()
      Catch ex As Exception
      End Try
      Call CellDetails()
   End Sub

   Private Sub Btn_SelectionDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectionDown.Click
      Try
         ' Grows the selection by one row downward, as B2:C3 becoming B2:C4.
         Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(1, 0)).Select()
      Catch ex As Exception
      End Try
      Call CellDetails()
   End Sub

   Private Sub Btn_SelectionFullDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectionFullDown.Click
      Try
        Dim r As Integer
        Dim c As Integer
        r = Globals.ThisAddIn.Application.ActiveCell.Row
        c = Globals.ThisAddIn.Application.ActiveCell.Column
        Dim total_rows
        total_rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        Dim r_toSelect
        ' With 20 used rows starting in row 1 and active row 5, r_toSelect is 15 and the selection
        ' reaches row 20. The used range's first row is added, so the last used row is reached.
        ' Below the last used row the selection is kept.
        r_toSelect = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + total_rows - 1 - r

        ' The selection is extended only while the active row is above the last used row.
        If r_toSelect > 0 Then
          Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(r_toSelect, 0)).Select()
        End If
      Catch ex As Exception
      End Try
      Call CellDetails()
   End Sub


   ''' <summary>
   ''' Selection.Row and Selection.Column give the selection's top-left cell, and the bottom-right
   ''' corner is rebuilt from the row and column counts. This handler has no Try block, so an error
   ''' from Excel is not caught here.
   ''' </summary>
   Private Sub Btn_ReduceLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ReduceLeft.Click
      Dim Ntotal_rows
      Dim Ntotal_cols
      Dim r As Integer
      Dim c As Integer
      Dim Nr As Integer
      Dim Nc As Integer

      Ntotal_rows = Globals.ThisAddIn.Application.Selection.rows.count
      Ntotal_cols = Globals.ThisAddIn.Application.Selection.columns.count
      r = Globals.ThisAddIn.Application.Selection.Row 'Get Row
      c = Globals.ThisAddIn.Application.Selection.Column 'Get Column
      Nr = r
      Nc = c + 1 'Get c + 1
      Dim total_rows_sel
      Dim total_col_sel

      ' The Reduce buttons rebuild the selection from its top-left corner plus the selection's
      ' size. ReduceLeft starts one column further right, so B2:D4 (r
      ' = 2, c = 2, 3 by 3) becomes C2:D4.
      total_rows_sel = (Ntotal_rows + r) - 1
      total_col_sel = (Ntotal_cols + c) - 1

      ' A one-column selection is left alone, since dropping a column would leave nothing to
      ' select.
      If Not (Ntotal_cols = 1) Then
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(Nr, Nc), Globals.ThisAddIn.Application.Cells(total_rows_sel, total_col_sel)).Select()
      End If

      Call CellDetails()
   End Sub

   Private Sub Btn_ReduceRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ReduceRight.Click
      Dim Ntotal_rows
      Dim Ntotal_cols
      Dim r As Integer
      Dim c As Integer
      Dim Nr As Integer
      Dim Nc As Integer

      Ntotal_rows = Globals.ThisAddIn.Application.Selection.rows.count
      Ntotal_cols = Globals.ThisAddIn.Application.Selection.columns.count
      r = Globals.ThisAddIn.Application.Selection.Row 'Get Row
      c = Globals.ThisAddIn.Application.Selection.Column 'Get Column
      Nr = r
      Nc = c
      Dim total_rows_sel
      Dim total_col_sel

      total_rows_sel = (Ntotal_rows + r) - 1
      ' Subtracting 2 instead of 1 drops the last column: B2:D4 (c = 2, 3 columns) gives
      ' total_col_sel = 3, so the new range is B2:C4.
      total_col_sel = (Ntotal_cols + c) - 2

      ' A one-column selection is left alone.
      If Not (Ntotal_cols = 1) Then
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(Nr, Nc), Globals.ThisAddIn.Application.Cells(total_rows_sel, total_col_sel)).Select()
      End If

      Call CellDetails()
   End Sub

   Private Sub Btn_ReduceUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ReduceUp.Click
      Dim Ntotal_rows
      Dim Ntotal_cols
      Dim r As Integer
      Dim c As Integer
      Dim Nr As Integer
      Dim Nc As Integer

      Ntotal_rows = Globals.ThisAddIn.Application.Selection.rows.count
      Ntotal_cols = Globals.ThisAddIn.Application.Selection.columns.count
      r = Globals.ThisAddIn.Application.Selection.Row 'Get Row
      c = Globals.ThisAddIn.Application.Selection.Column 'Get Column
      ' Starting one row lower drops the top row: B2:D4 becomes B3:D4.
      Nr = r + 1 'get r + 1
      Nc = c
      Dim total_rows_sel
      Dim total_col_sel

      total_rows_sel = (Ntotal_rows + r) - 1
      total_col_sel = (Ntotal_cols + c) - 1

      ' A one-row selection is left alone.
      If Not (Ntotal_rows = 1) Then
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(Nr, Nc), Globals.ThisAddIn.Application.Cells(total_rows_sel, total_col_sel)).Select()
      End If
      
      Call CellDetails()
   End Sub

   Private Sub Btn_ReduceDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ReduceDown.Click
      Dim Ntotal_rows
      Dim Ntotal_cols
      Dim r As Integer
      Dim c As Integer
      Dim Nr As Integer
      Dim Nc As Integer

      Ntotal_rows = Globals.ThisAddIn.Application.Selection.rows.count
      Ntotal_cols = Globals.ThisAddIn.Application.Selection.columns.count
      r = Globals.ThisAddIn.Application.Selection.Row 'Get Row
      c = Globals.ThisAddIn.Application.Selection.Column 'Get Column
      Nr = r
      Nc = c
      Dim total_rows_sel
      Dim total_col_sel

      ' Subtracting 2 drops the bottom row: B2:D4 (r = 2, 3 rows) gives total_rows_sel = 3, so the
      ' new range is B2:D3.
      total_rows_sel = ((Ntotal_rows + r) - 2)
      total_col_sel = ((Ntotal_cols + c) - 1)

      ' A one-row selection is left alone.
      If Not (Ntotal_rows = 1) Then
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(Nr, Nc), Globals.ThisAddIn.Application.Cells(total_rows_sel, total_col_sel)).Select()
      End If

      Call CellDetails()
   End Sub


   Private Sub Btn_PushFullLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PushFullLeft.Click
      Dim r As Integer

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      
      ' Selecting a single cell collapses any multi-cell selection, here to column A of the active
      ' row.
      Globals.ThisAddIn.Application.Cells(r, 1).select
      Call CellDetails()
   End Sub

   Private Sub Btn_PushLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PushLeft.Click
      Dim r As Integer
      Dim c As Integer

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' In column A there is no cell to the left, so the selection is kept.
      If Not (c = 1) Then
        Globals.ThisAddIn.Application.Cells(r, c - 1).select
      End If
      Call CellDetails()
   End Sub

   Private Sub Btn_PushRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PushRight.Click
      Dim r As Integer
      Dim c As Integer

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' Columns.Count of the sheet is the number of its last column, so the move stops at the
      ' sheet's right edge.
      If Not (c = Globals.ThisAddIn.Application.ActiveSheet.Columns.Count) Then
        Globals.ThisAddIn.Application.Cells(r, c + 1).select
      End If
      Call CellDetails()
   End Sub

   Private Sub Btn_PushFullRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PushFullRight.Click
      Dim r As Integer
      Dim total_cols

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      ' Last used column = first used column + used column count - 1: a used range starting in
      ' column C and 4 columns wide gives 6, column F.
      total_cols = Globals.ThisAddIn.Application.ActiveSheet.usedrange.column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count - 1
      Globals.ThisAddIn.Application.Cells(r, total_cols).select
      Call CellDetails()
   End Sub

   Private Sub Btn_PushFullUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PushFullUp.Click
      Dim r As Integer
      Dim c As Integer

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' Moves to row 1 of the active column.
      Globals.ThisAddIn.Application.Cells(1, c).select
      Call CellDetails()
   End Sub

   Private Sub Btn_PushUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PushUp.Click
      Dim r As Integer
      Dim c As Integer

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' In row 1 there is no cell above, so the selection is kept.
      If Not (r = 1) Then
        Globals.ThisAddIn.Application.Cells(r - 1, c).select
      End If

      Call CellDetails()
   End Sub

   Private Sub Btn_PushDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PushDown.Click
      Dim r As Integer
      Dim c As Integer

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' Moves to the cell directly below in the same column.
      Globals.ThisAddIn.Application.Cells(r + 1, c).select
      Call CellDetails()
   End Sub

   Private Sub Btn_PushFullDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PushFullDown.Click
      Dim r As Integer
      Dim c As Integer
      Dim total_rows

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' Last used row = first used row + used row count - 1: a used range starting in row 3 and 10
      ' rows tall gives 12.
      total_rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
      Globals.ThisAddIn.Application.Cells(total_rows, c).select
      Call CellDetails()
   End Sub

   Private Sub Btn_SwapFullLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SwapFullLeft.Click
      Dim r As Integer
      Dim Sw As String
      r = Globals.ThisAddIn.Application.ActiveCell.Row
      ' The target cell's value is saved in Sw before it is overwritten. Both values pass through
      ' Convert.ToString, so a cell read as Nothing becomes an empty string, and a formula cell
      ' keeps only its value, not its formula.
      Sw = Convert.ToString(Globals.ThisAddIn.Application.Cells(r, 1).value)
      Globals.ThisAddIn.Application.Cells(r, 1).value = Convert.ToString(Globals.ThisAddIn.Application.ActiveCell.Value)
      Globals.ThisAddIn.Application.ActiveCell.Value = Sw
      ' The selection follows the moved value, so repeated clicks keep carrying the same value
      ' onward.
      Globals.ThisAddIn.Application.Cells(r, 1).select
      Call CellDetails()
   End Sub

   Private Sub Btn_SwapLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SwapLeft.Click
      Dim r As Integer
      Dim c As Integer
      Dim Sw As String

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' In column A there is no cell to the left, so neither value nor selection changes.
      If Not (c = 1) Then
        Sw = Convert.ToString(Globals.ThisAddIn.Application.Cells(r, c - 1).value)
        Globals.ThisAddIn.Application.Cells(r, c - 1).value = Convert.ToString(Globals.ThisAddIn.Application.ActiveCell.Value)
        Globals.ThisAddIn.Application.ActiveCell.Value = Sw
        Globals.ThisAddIn.Application.Cells(r, c - 1).select
      End If
      Call CellDetails()
   End Sub

   Private Sub Btn_SwapRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SwapRight.Click
      Dim r As Integer
      Dim total_cols
      Dim c As Integer
      Dim Sw As String

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      total_cols = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' The swap stops at the sheet's last column, found from Columns.Count.
      If Not (c = Globals.ThisAddIn.Application.ActiveSheet.Columns.Count) Then
        Sw = Convert.ToString(Globals.ThisAddIn.Application.Cells(r, c + 1).value)
        Globals.ThisAddIn.Application.Cells(r, c + 1).value = Convert.ToString(Globals.ThisAddIn.Application.ActiveCell.Value)
        Globals.ThisAddIn.Application.ActiveCell.Value = Sw
        Globals.ThisAddIn.Application.Cells(r, c + 1).select
      End If
      Call CellDetails()
   End Sub

   Private Sub Btn_SwapFullRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SwapFullRight.Click
      Dim r As Integer
      Dim total_cols
      Dim c As Integer
      Dim Sw As String

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' If the active cell already sits in the last used column, the swap reads and writes the
      ' same cell and leaves it unchanged.
      total_cols = Globals.ThisAddIn.Application.ActiveSheet.usedrange.column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count - 1
      If Not (c = 0) Then
        ' The target is this row's cell in column total_cols, the last used column.
        Sw = Convert.ToString(Globals.ThisAddIn.Application.Cells(r, total_cols).value)
        Globals.ThisAddIn.Application.Cells(r, total_cols).value = Convert.ToString(Globals.ThisAddIn.Application.ActiveCell.Value)
        Globals.ThisAddIn.Application.ActiveCell.Value = Sw
        Globals.ThisAddIn.Application.Cells(r, total_cols).select
      End If

      Call CellDetails()
   End Sub

   Private Sub Btn_SwapFullUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SwapFullUp.Click
    Dim r As Integer
    Dim c As Integer
    Dim Sw As String

    r = Globals.ThisAddIn.Application.ActiveCell.Row
    c = Globals.ThisAddIn.Application.ActiveCell.Column
    ' Exchanges the active cell's value with row 1 of the same column, then selects row 1.
    Sw = Convert.ToString(Globals.ThisAddIn.Application.Cells(1, c).value)
    Globals.ThisAddIn.Application.Cells(1, c).value = Convert.ToString(Globals.ThisAddIn.Application.ActiveCell.Value)
    Globals.ThisAddIn.Application.ActiveCell.Value = Sw
    Globals.ThisAddIn.Application.Cells(1, c).select
    Call CellDetails()
   End Sub

   Private Sub Btn_SwapUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SwapUp.Click
      Dim r As Integer
      Dim c As Integer
      Dim Sw As String

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' In row 1 there is no cell above, so nothing changes.
      If Not (r = 1) Then
        Sw = Convert.ToString(Globals.ThisAddIn.Application.Cells(r - 1, c).value)
        Globals.ThisAddIn.Application.Cells(r - 1, c).value = Convert.ToString(Globals.ThisAddIn.Application.ActiveCell.Value)
        Globals.ThisAddIn.Application.ActiveCell.Value = Sw
        Globals.ThisAddIn.Application.Cells(r - 1, c).select
      End If

      Call CellDetails()
   End Sub

   Private Sub Btn_SwapDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SwapDown.Click
      Dim r As Integer
      Dim c As Integer
      Dim Sw As String

      r = Globals.ThisAddIn.Application.ActiveCell.Row
      c = Globals.ThisAddIn.Application.ActiveCell.Column
      ' Exchanges the active cell's value with the cell directly below it, then selects that cell.
      Sw = Convert.ToString(Globals.ThisAddIn.Application.Cells(r + 1, c).value)
      Globals.ThisAddIn.Application.Cells(r + 1, c).value = Convert.ToString(Globals.ThisAddIn.Application.ActiveCell.Value)
      Globals.ThisAddIn.Application.ActiveCell.Value = Sw
      Globals.ThisAddIn.Application.Cells(r + 1, c).select
      Call CellDetails()
   End Sub

   Private Sub Btn_SwapFullDOwn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SwapFullDOwn.Click
    Dim r As Integer
    Dim c As Integer
    Dim total_rows
    Dim Sw As String

    r = Globals.ThisAddIn.Application.ActiveCell.Row
    c = Globals.ThisAddIn.Application.ActiveCell.Column
    ' Same last-used-row formula as PushFullDown. If the active cell is on that row, the cell is
    ' swapped with itself and stays unchanged.
    total_rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
    Sw = Convert.ToString(Globals.ThisAddIn.Application.Cells(total_rows, c).value)
    Globals.ThisAddIn.Application.Cells(total_rows, c).value = Convert.ToString(Globals.ThisAddIn.Application.ActiveCell.Value)
    Globals.ThisAddIn.Application.ActiveCell.Value = Sw
    Globals.ThisAddIn.Application.Cells(total_rows, c).select
    Call CellDetails()
   End Sub

   Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextRow.KeyPress, TextRows.KeyPress, TextColumn.KeyPress, TextColumns.KeyPress
      ' Only digits and control keys such as Backspace reach the box; setting Handled drops any
      ' other character. Text pasted into a box is not filtered here, which is why Apply still
      ' parses every box.
      If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar)) Then
        e.Handled = True
      End If
   End Sub


   ''' <summary>
   ''' The counts come from Selection, while the row and column come from ActiveCell. Apply treats
   ''' the row and column as the range's top-left corner.
   ''' </summary>
   Private Sub CellDetails()
      Me.TextRows.Text = Globals.ThisAddIn.Application.Selection.rows.count
      Me.TextColumns.Text = Globals.ThisAddIn.Application.Selection.columns.count
      Me.TextRow.Text = Globals.ThisAddIn.Application.ActiveCell.Row
      Me.TextColumn.Text = Globals.ThisAddIn.Application.ActiveCell.Column
   End Sub

   Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
      Me.Close()
      ' Forces a full garbage collection immediately after the form is closed.
      GC.Collect()
   End Sub

   Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
      ' The flag only picks which help file opens; both show the same SelectionNavigator topic.
      If eCAAT_TS_SelectState = True Then
        Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SelectionNavigator.html")
      Else
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SelectionNavigator.html")
      End If
   End Sub

   Private Sub Btn_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Apply.Click
      Dim n As Integer
      ' n is only scratch space for TryParse. All four boxes must hold whole numbers that fit in
      ' an Integer, so an empty box fails here.
      If Not (Integer.TryParse(TextRow.Text, n) AndAlso Integer.TryParse(TextColumn.Text, n) AndAlso Integer.TryParse(TextRows.Text, n) AndAlso Integer.TryParse(TextColumns.Text, n)) Then
        MessageBox.Show("Check the Range Values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
      End If
      ' Excel numbers rows and columns from 1, so a zero in any box is rejected before any cell
      ' address is built.
      If CInt(TextRow.Text) = 0 Or CInt(TextColumn.Text) = 0 Or CInt(TextRows.Text) = 0 Or CInt(TextColumns.Text) = 0 Then
        MessageBox.Show("Check the Range Values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
      End If
      Dim fr As Integer
      Dim fc As Integer
      Dim lr As Integer
      Dim lc As Integer

      fr = CInt(TextRow.Text)
      fc = CInt(TextColumn.Text)
      ' The last row and column are the start plus the size minus 1: row 2, column 3, 4 rows and 2
      ' columns give rows 2 to 5 and columns 3 to 4, the range C2:D5.
      lr = CInt(TextRow.Text) + CInt(TextRows.Text) - 1
      lc = CInt(TextColumn.Text) + CInt(TextColumns.Text) - 1

      ' No Try block surrounds this call, so values beyond the sheet's size raise an error from
      ' Excel. CellDetails is not called afterward, so the boxes keep the values the user typed.
      Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(fr, fc), Globals.ThisAddIn.Application.Cells(lr, lc)).Select()
   End Sub

   Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
      Dim Tip As Frm_TipOftheDay
      Tip = New Frm_TipOftheDay
      ' ShowDialog is modal, so this form waits until the tip window is closed.
      Tip.ShowDialog()
   End Sub
End Class
