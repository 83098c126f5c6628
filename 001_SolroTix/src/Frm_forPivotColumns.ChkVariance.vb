Imports Microsoft.Office.Interop
Imports System.Threading.Thread

Partial Public Class Frm_forPivotColumns
    Inherits System.Windows.Forms.Form

    Private Sub ChkVariance() ''Chk variances
        Dim strOriginalExcelSheetName As String = Nothing
        Dim strUsedrangeRows As String = Nothing
        Dim strUsedrangeColumns As String = Nothing
        Dim strRange As String
        Dim strOriginalExcelDupSheetName As String

        strOriginalExcelSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        ' The row count is held as a string and joined straight into addresses. It equals the last
        ' row only when the used range starts in row 1.
        strUsedrangeRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        strUsedrangeColumns = Globals.ThisAddIn.Application.ActiveSheet.Usedrange.Columns.Count
        Globals.ThisAddIn.Application.Columns("I:I").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        Globals.ThisAddIn.Application.Range("I1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Dup_MVF"
        Globals.ThisAddIn.Application.Range("I2").Select()
        ' RC[-1] refers to the cell to the left, in column H, on the same row.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=RC[-1]*100"
        Globals.ThisAddIn.Application.Range("I2").Select()
        ' With 50 used rows, this fills I2:I50.
        Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("I2:I" & strUsedrangeRows & ""))
        Globals.ThisAddIn.Application.Range("I2:I" & strUsedrangeRows & "").Select()
        Globals.ThisAddIn.Application.Columns("I:I").Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.Range("I1").Select()
        ' Pasting the column over itself as values replaces the formulas with fixed numbers. The
        ' pasted copy then carries numbers rather than references to other columns.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.CutCopyMode = False
        strRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        ' An address such as "$A$1:$K$50" splits to "$K$50", which becomes "K50" once the dollar
        ' signs are removed.
        strRange = Split(strRange, ":", , CompareMethod.Text)(1)
        strRange = strRange.Replace("$", "")

        strRange = GlobalVariable1.REMOVEALPHA(strRange)

        Globals.ThisAddIn.Application.Range("I1").Select()

        Globals.ThisAddIn.Application.Selection.AutoFilter()

        Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$" & strRange & "$" & strUsedrangeRows & "").AutoFilter(Field:=9, Criteria1:=">" & Trim(txt_Resultcondition.Text), Operator:=Excel.XlAutoFilterOperator.xlAnd)
        Globals.ThisAddIn.Application.Columns("I:I").EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Range("A1:" & strRange & "" & strUsedrangeRows & "").Select()
        Globals.ThisAddIn.Application.Range("I1").Activate()
        Globals.ThisAddIn.Application.Selection.Copy()
        ' Excel copies only the visible rows of a filtered range. The added sheet becomes active,
        ' so the paste and the rename below act on it.
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(strOriginalExcelSheetName))
        Globals.ThisAddIn.Application.ActiveSheet.Paste()
        strOriginalExcelDupSheetName = Nothing

        Try
            strOriginalExcelDupSheetName = "eCDup_Sheet"
            ' Renaming throws if a sheet already has this name, and the catch then picks a
            ' numbered name instead.
            Globals.ThisAddIn.Application.ActiveSheet.Name = strOriginalExcelDupSheetName
        Catch ex As Exception
            ' The suffix starts at the current second and counts up until the name is unused.
            Dim Suffix As Integer = Now.Second
            ' If the current second is 42, this tries eCDup_Sheet_42 first, then eCDup_Sheet_43,
            ' and so on.
            Do While SheetExists("eCDup_Sheet_" & Suffix)
                Suffix += 1
            Loop
            strOriginalExcelDupSheetName = "eCDup_Sheet_" & Suffix
            Globals.ThisAddIn.Application.ActiveSheet.Name = strOriginalExcelDupSheetName
        End Try
        Globals.ThisAddIn.Application.Cells.Select()

        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Columns("I:I").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        ' Removes the helper column from the copy, so its columns match the source's layout again.
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Sheets(strOriginalExcelSheetName).Select()
        ' The source sheet is deleted before the rename because the copy cannot take its name
        ' while it exists. The caller, btn_ok, has turned alerts off, so Excel does not ask to
        ' confirm the delete.
        Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
        Globals.ThisAddIn.Application.Sheets(strOriginalExcelDupSheetName).Select()
        ' After the source sheet is gone, the copy takes over its name and position.
        Globals.ThisAddIn.Application.Sheets(strOriginalExcelDupSheetName).Name = strOriginalExcelSheetName

    End Sub

    ''' <summary>
    ''' Sets all six statistic boxes to match the select-all box.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
        If Chk_SelectAll.Checked = True Then
            Chk_Count.Checked = True
            Chk_Sum.Checked = True
            Chk_Average.Checked = True
            Chk_Maximum.Checked = True
            Chk_Minimum.Checked = True
            Chk_MVF.Checked = True

        ElseIf Chk_SelectAll.Checked = False Then
            Chk_Count.Checked = False
            Chk_Sum.Checked = False
            Chk_Average.Checked = False
            Chk_Maximum.Checked = False
            Chk_Minimum.Checked = False
            Chk_MVF.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Also handles CheckedChanged, so it runs when cb_TransposeColumn checks this button in code.
    ''' It acts only on checking. The chart handler restores the chart-related groups.
    ''' </summary>
    Private Sub rb_SparkLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SparkLine.Click, rb_SparkLine.CheckedChanged

        If rb_SparkLine.Checked Then
            Grp_Sparklines.Visible = True
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
            Grp_TrendCondition.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Chart mode clears the count-occurrence and variance boxes and disables the trend condition.
    ''' Any error is swallowed.
    ''' </summary>
    Private Sub rb_Chart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Chart.Click
        Try
            If rb_Chart.Checked Then
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                Grp_Sparklines.Visible = False
                Chk_Count_Occurrence.Checked = False
                Chk_Variances.Checked = False
                Grp_TrendCondition.Enabled = False
            Else
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
                Grp_TrendCondition.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_Variances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Variances.Click
        ' Variances depend on MVF, so MVF is forced on and chart mode is disabled. Unchecking
        ' variances does not re-enable the chart here.
        If Chk_Variances.Checked Then
            Chk_MVF.Checked = True
            rb_Chart.Enabled = False
        End If
    End Sub
    Private Sub cb_TransposeColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_TransposeColumn.Click, cb_TransposeColumn.SelectedIndexChanged, cb_TransposeColumn.MouseClick
        ' With zero or one checked column, chart mode is allowed. With more than one, the form is
        ' forced into sparkline mode.
        If cb_TransposeColumn.CheckedItems.Count = 1 Or cb_TransposeColumn.CheckedItems.Count = 0 Then
            Grp_TrendCondition.Enabled = True
            rb_Chart.Enabled = True
        Else
            Grp_TrendCondition.Enabled = False
            Try
                rb_Chart.Checked = False
                rb_SparkLine.Checked = True
            Catch ex As Exception
            End Try
            rb_Chart.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checks or unchecks every item in cb_TransposeColumn through the shared helper.
    ''' </summary>
    Private Sub Chk_PC_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_PC_SelectAll.Click
        If Chk_PC_SelectAll.Checked Then
            GlobalVariable1.SelectAll(Me.cb_TransposeColumn)
        ElseIf Chk_PC_SelectAll.Checked = False Then
            GlobalVariable1.UnSelectAll(Me.cb_TransposeColumn)
        End If
    End Sub
End Class
