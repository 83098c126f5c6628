' Adds percentage-of-difference columns to the active Excel sheet and drives "select all"
' checkboxes for the form's checked lists. Each calculation routine reads the used range's column
' and row counts once, writes a header just past the last counted column, fills a row-2 formula
' down to the last counted row, and turns the results into values. #DIV/0! results are then
' replaced with 0, and the form closes. Option Compare Text makes the Perc_Status string tests
' below case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one column whose header and formula depend on Perc_Status. With 5 counted columns the
    ''' new column is F: "PercDiffPri" gives F = E*100/C and "PercDiffSec" gives F = E*100/D. The
    ''' form closes on success, and alerts and screen updating are turned back on in both the
    ''' success and the exception path.
    ''' </summary>
    Private Sub CalculatePercDiffPri()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            Dim actSheet As Object
            actSheet = Globals.ThisAddIn.Application.ActiveSheet.Name

            ' Both counts are taken before the header is written, so later offsets refer to the
            ' sheet as it was on entry.
            Dim LastColA, LastRowA As Object
            LastColA = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            LastRowA = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            ' Only "PercDiffSec" gives the Secondary header; any other Perc_Status value writes
            ' the Primary header.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColA + 1) = If(Perc_Status = "PercDiffSec", "PercOfDiff_Secondary", "PercOfDiff_Primary")

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColA + 1).Select()
            Dim LenCol As Object

            ' The selected header cell's address is passed through GlobalVariable1.REMOVEALPHA,
            ' and the result is used as the column part of range strings such as LenCol & "2".
            LenCol = Globals.ThisAddIn.Application.Selection.Address
            LenCol = GlobalVariable1.REMOVEALPHA(LenCol)

            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, LastColA + 1).Select()

            ' The formula is relative (R1C1), so the same text stays correct when it is filled
            ' down. A formula is set only for the two listed Perc_Status values.
            If Perc_Status = "PercDiffPri" Then
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=+RC[-1]*100/RC[-3]"
            ElseIf Perc_Status = "PercDiffSec" Then
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=+RC[-1]*100/RC[-2]"
            End If

            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, LastColA + 1).Select()

            ' The fill runs from row 2 to LastRowA, so each data row gets its own ratio.
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & LenCol & "2:" & LenCol & "" & LastRowA & ""))

            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & LenCol & "").EntireColumn.Select()

            Globals.ThisAddIn.Application.Selection.Style = "Comma"

            Globals.ThisAddIn.Application.Range("A2").Select()

            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

            Globals.ThisAddIn.Application.Range("" & LenCol & "2").Select()

            ' Selecting down with End(xlDown) picks up the contiguous filled block, which is then
            ' copied.
            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

            Globals.ThisAddIn.Application.Selection.Copy()

            Globals.ThisAddIn.Application.Range("" & LenCol & "2").Select()

            ' Pasting the values over the copied range replaces the formulas with fixed numbers.
            ' The results therefore stay unchanged if the source columns later change or are
            ' deleted.
            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

            Globals.ThisAddIn.Application.CutCopyMode = False

            ' A row whose divisor cell is zero or empty yields #DIV/0!, and this replaces that
            ' text with 0 in the current selection.
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=XlLookAt.xlPart,
                                                    SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

            Globals.ThisAddIn.Application.Range("A2").Select()

            Me.Close()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds both ratio columns in one pass, using the column and row counts read once at entry.
    ''' With 5 counted columns, F = E*100/C (Primary) and G = E*100/D (Secondary). These match what
    ''' the single-column routine gives for each Perc_Status value.
    ''' </summary>
    Private Sub CalculatePercDiffPriSec()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            Dim actSheet As Object
            actSheet = Globals.ThisAddIn.Application.ActiveSheet.Name

            Dim LastColA, LastRowA As Object
            LastColA = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            LastRowA = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColA + 1) = "PercOfDiff_Primary"

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColA + 1).Select()
            Dim LenCol As Object
            LenCol = Globals.ThisAddIn.Application.Selection.Address
            LenCol = GlobalVariable1.REMOVEALPHA(LenCol)

            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, LastColA + 1).Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=+RC[-1]*100/RC[-3]"

            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, LastColA + 1).Select()
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & LenCol & "2:" & LenCol & "" & LastRowA & ""))

            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & LenCol & "").EntireColumn.Select()
            Globals.ThisAddIn.Application.Selection.Style = "Comma"
            Globals.ThisAddIn.Application.Range("A2").Select()
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

            Globals.ThisAddIn.Application.Range("" & LenCol & "2").Select()
            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.Range("" & LenCol & "2").Select()
            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=XlLookAt.xlPart,
                                                    SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
            Globals.ThisAddIn.Application.Range("A2").Select()

            ' The second column sits at LastColA + 2, because the counts were not re-read after
            ' the first column was added.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColA + 2) = "PercOfDiff_Secondary"

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColA + 2).Select()
            Dim LenCol2 As Object
            LenCol2 = Globals.ThisAddIn.Application.Selection.Address
            LenCol2 = GlobalVariable1.REMOVEALPHA(LenCol2)

            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, LastColA + 2).Select()
            ' From the second new column, RC[-2] is the last original column and RC[-3] the one
            ' before it. This is why the offsets differ from the first column's formula.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=+RC[-2]*100/RC[-3]"

            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, LastColA + 2).Select()
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & LenCol2 & "2:" & LenCol2 & "" & LastRowA & ""))

            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & LenCol2 & "").EntireColumn.Select()
            Globals.ThisAddIn.Application.Selection.Style = "Comma"
            Globals.ThisAddIn.Application.Range("A2").Select()
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

            Globals.ThisAddIn.Application.Range("" & LenCol2 & "2").Select()
            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()

            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.Range("" & LenCol2 & "2").Select()
            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=XlLookAt.xlPart,
                                                    SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
            Globals.ThisAddIn.Application.Range("A2").Select()

            ' The form is closed before alerts and screen updating are turned back on.
            Me.Close()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checking the box passes CheckedListBox1 to GlobalVariable1.SelectAll, and unchecking it
    ''' passes the list to GlobalVariable1.UnSelectAll. The ElseIf branch covers every unchecked
    ''' state.
    ''' </summary>
    Private Sub Chk_SelectAllPrimary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAllPrimary.CheckedChanged
        If Chk_SelectAllPrimary.Checked Then
            GlobalVariable1.SelectAll(CheckedListBox1)
        ElseIf Chk_SelectAllPrimary.Checked = False Then
            GlobalVariable1.UnSelectAll(CheckedListBox1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the Primary box, applied to CheckedListBox2.
    ''' </summary>
    Private Sub Chk_SelectAllSecondary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAllSecondary.CheckedChanged
        If Chk_SelectAllSecondary.Checked Then
            GlobalVariable1.SelectAll(CheckedListBox2)
        ElseIf Chk_SelectAllSecondary.Checked = False Then
            GlobalVariable1.UnSelectAll(CheckedListBox2)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, applied to Mul_Chlb_PriFld.
    ''' </summary>
    Private Sub Chk_MulSelectAllPri_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_MulSelectAllPri.CheckedChanged
        If Chk_MulSelectAllPri.Checked Then
            GlobalVariable1.SelectAll(Mul_Chlb_PriFld)
        ElseIf Chk_MulSelectAllPri.Checked = False Then
            GlobalVariable1.UnSelectAll(Mul_Chlb_PriFld)
        End If
    End Sub

End Class
