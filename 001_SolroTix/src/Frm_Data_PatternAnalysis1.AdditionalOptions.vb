' Handles option toggles for a pattern-analysis dialog and builds a per-row summary block in the
' active Excel worksheet. The radio-button and checkbox handlers show, hide, enable or disable the
' option groups. The item-check handler keeps the analysis field list to one checked item while
' GlobalVariable1.TrendLineStatus is True. AdditionalOptions inserts a header row and six columns,
' writes labels and R1C1 formulas into row 2, fills them down, turns them into values, then
' deletes the statistic columns whose checkboxes are cleared. Excel alerts and screen updating are
' switched off for that work and restored in a Finally block.
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms

Partial Public Class Frm_Data_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking this shows the chart option, worksheet and position groups and hides the sparkline
    ''' group. Unchecking hides those three groups but leaves Grp_Sparklines as it is, so
    ''' rb_SparkLine's handler decides that group. Any exception is swallowed.
    ''' </summary>
    Private Sub rb_Chart_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked = True Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                Grp_Sparklines.Visible = False

            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Releases a COM reference and then forces a garbage collection. obj is ByVal, so setting it
    ''' to Nothing clears only this parameter, not the caller's variable.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck. The worksheet and position groups are disabled while this
    ''' option is checked and re-enabled when it is cleared.
    ''' </summary>
    Private Sub Rb_DisplayForm_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the state changes, so e.NewValue is the state about to be applied.
    ''' Clearing the other items here leaves only the newly checked one. The nested ItemCheck events
    ''' carry Unchecked, so they skip this branch and do not recurse.
    ''' </summary>
    Private Sub Cbo_AnalysisFld_SelectedIndexChanged(sender As Object, e As ItemCheckEventArgs) Handles Cbo_AnalysisFld.ItemCheck
        If GlobalVariable1.TrendLineStatus = True Then
            If e.NewValue = CheckState.Checked Then
                For i As Integer = 0 To Cbo_AnalysisFld.Items.Count - 1
                    If Not i = e.Index Then
                        Cbo_AnalysisFld.SetItemChecked(i, False)
                    End If
                Next
            End If

        End If
    End Sub
    ''' <summary>
    ''' Works on the active sheet and current selection, so it assumes the data to analyse is on the
    ''' active sheet with its key field in column A.
    ''' </summary>
    Private Sub AdditionalOptions()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
        ' A blank row 1 is inserted and existing data shifts down, leaving room for the headings.
        Globals.ThisAddIn.Application.Rows("1:1").Select
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlDown,
        CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        Dim sFname As String = Nothing
        ' After the loop sFname holds the last checked item's text. With nothing checked it stays
        ' Nothing.
        For j As Integer = 0 To Cbo_AnalysisFld.CheckedItems.Count - 1
            sFname = Cbo_AnalysisFld.CheckedItems(j).ToString
        Next
        Try
            ' Selection stays on column B after each insert, so six inserts create blank columns
            ' B:G. For example, data that began in column B ends up starting in column H.
            Globals.ThisAddIn.Application.Columns("B:B").Select
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight,
            CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight,
            CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight,
            CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight,
            CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight,
            CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight,
            CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Range("A1").Select
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = sFname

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

            ' The font, alignment and fill blocks below apply to whatever is selected here. If the
            ' Try above fails partway, they apply to that earlier selection instead.
            Globals.ThisAddIn.Application.Range("A1:G1").Select
        Catch ex As Exception
        End Try

        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With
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
            .Pattern = Constants.xlBoth
            .PatternColorIndex = Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Try
            Dim RowCntr As Integer = 0
            ' UsedRange is read after the header row was inserted, so it counts that row. For a
            ' header plus 10 data rows, RowCntr is 11 and the fill reaches row 11.
            RowCntr = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Globals.ThisAddIn.Application.Range("B2").Select
            ' Offsets are relative to column B (column 2). RC[6] is column 8 (H) and RC[16382] is
            ' column 16384, the last sheet column. Each later formula lowers both offsets by one,
            ' so every statistic covers H through the last column of its own row.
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
            ' MVF is (Maximum − Minimum) / Minimum. A row whose minimum is 0 yields #DIV/0!, which
            ' the Replace step below turns into 0.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

            Globals.ThisAddIn.Application.Range("B2:G2").Select
            ' With RowCntr of 2 there is a single data row, and the row 2 formulas already cover
            ' it, so no fill is needed.
            If RowCntr > 2 Then
                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & RowCntr & ""))
            End If
            Globals.ThisAddIn.Application.Range("B2:G" & RowCntr & "").Select
            Try
                ' Pasting values replaces the formulas with their results. Later column deletions
                ' then cannot break MVF's references to the Maximum and Minimum columns.
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.Application.CutCopyMode = False
            Catch ex As Exception
                ' The rethrow reaches the outer Catch, which shows the message and exits. The
                ' Finally block still restores the settings.
                Throw
            End Try
            Globals.ThisAddIn.Application.Range("A1").Select
            Try
                Globals.ThisAddIn.Application.Columns("D:D").Select()
                ' Average is shown as a whole number and MVF with two decimals.
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Columns("G:G").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                Globals.ThisAddIn.Application.Range("A1").Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        Try
            ' Columns are deleted from G back to B. Each letter therefore still points at its
            ' original statistic; deleting B first would shift the others left.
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
        Catch ex As Exception
        End Try

        Try

            ' Covers B:H because up to seven columns may now hold statistics. When no column was
            ' deleted, H is the first data column and is searched too.
            Globals.ThisAddIn.Application.Columns("B:H").Select
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0",
            LookAt:=XlLookAt.xlPart,
            SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False,
            SearchFormat:=False,
            ReplaceFormat:=False)
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Cells(1, 1).select
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit
        Globals.ThisAddIn.Application.Range("A1").Select
        Finally
        ' Runs on normal completion, on the early Exit Sub and on any error.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

    ''' <summary>
    ''' Only the checked state is handled. Clearing this option leaves the groups unchanged until
    ''' another option's handler runs.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Checking Variances forces Count Occurrence on. Unchecking Variances leaves it as it is.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The handler fires on both check and uncheck. The location dialog is shown modally only on
    ''' check and is disposed once it closes.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim Frm As New Frm_ExcelSheet_Location
            Frm.ShowDialog()
            Frm.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form after its modal dialog closes.
        Using Frm As New Frm_TipOftheDay
            Frm.ShowDialog()
        End Using
    End Sub

End Class
