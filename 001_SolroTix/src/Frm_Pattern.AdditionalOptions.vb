' Shows and hides option groups on the pattern form as radio buttons and checkboxes change, and
' builds a per-row statistics block on the active Excel sheet. AdditionalOptions inserts a header
' row and six columns before the data, labels them, and writes row formulas that look from column
' H to the sheet's last column. It fills those formulas down to the used row count and replaces
' them with values. It then deletes the statistic columns whose checkboxes are cleared. Alerts and
' screen updating stay off for the whole run and are restored in the Finally block.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel.XlChartType
Imports Microsoft.Office.Interop.Excel.XlPageBreak
Imports Microsoft.Office.Interop.Excel.Constants



Partial Public Class Frm_Pattern
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking shows the chart, worksheet and position groups and hides sparklines. Unchecking
    ''' hides those three groups but leaves Grp_Sparklines to the sparkline handler.
    ''' </summary>
    Private Sub rb_Chart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Chart.CheckedChanged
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
    ''' Because obj is passed ByVal, assigning Nothing only clears this parameter. GC.Collect runs
    ''' whether or not the release throws.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try
    End Sub


    ''' <summary>
    ''' Only the Enabled state changes here, so visibility set by the chart and sparkline handlers
    ''' is left as it is.
    ''' </summary>
    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False

        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub

    Private Sub AdditionalOptions()
        ' Both settings are turned back on in the Finally block, even when an exception leaves
        ' this method.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
        ' Inserting at row 1 moves the existing data down one row, so its old first row becomes
        ' row 2 and row 1 is free for headers.
        Globals.ThisAddIn.Application.Rows("1:1").Select()

        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlDown, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

        Dim FldName As String = Nothing
        ' An item must be selected in Lst_AnalysisFld.
        FldName = Lst_AnalysisFld.SelectedItem.ToString()
        Try
            ' The six inserts at column B push the old column B to column H. This leaves B:G empty
            ' for the six statistics while column A stays in place.
            Globals.ThisAddIn.Application.Columns("B:B").Select()

            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Range("A1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = IIf(FldName Is Nothing, "", FldName)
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
            ' The font, alignment and fill formatting below applies to whatever is selected at
            ' this point, which is normally A1:G1.
            Globals.ThisAddIn.Application.Range("A1:G1").Select()
        Catch ex As Exception
        End Try

        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True

        End With

        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = xlCenter
            .VerticalAlignment = xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = xlContext
            .MergeCells = False
        End With

        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = xlSolid
            .PatternColorIndex = xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Try
            Dim usedRange As Integer = 0
            ' The row count is used as the last row number, which holds when the used range starts
            ' in row 1. For example, data in rows 1–10 sits in rows 1–11 after the header insert,
            ' so the count is 11 and rows 2–11 are filled.
            usedRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Globals.ThisAddIn.Application.Range("B2").Select()

            ' The offsets are relative. From column B (2), RC[6] is column 8 (H) and RC[16382] is
            ' column 16384, the sheet's last column. Each of the next formulas shrinks both
            ' offsets by one, so every statistic covers H to the row's end.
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
            ' RC[-1] is Maximum (F) and RC[-2] is Minimum (E), so Min 4 and Max 10 give (10-4)/4 =
            ' 1.5. A Minimum of 0 gives #DIV/0!, which is handled after the column deletions.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
            Globals.ThisAddIn.Application.Range("B2:G2").Select()
            ' With exactly two used rows, row 2 already holds the only data row's formulas, so no
            ' fill is needed.
            If usedRange > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & usedRange & ""))
            Globals.ThisAddIn.Application.Range("B2:G" & usedRange & "").Select()
            Try
                ' Pasting values over the same range replaces the formulas with their results.
                ' After that, the later column deletions and replacements act on plain values. The
                ' Throw sends any failure to the outer Catch, which reports it and exits.
                Globals.ThisAddIn.Application.Selection.Copy()

                Globals.ThisAddIn.Application.Range("B2").Select()

                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=xlNone, SkipBlanks _
                    :=False, Transpose:=False)
                Globals.ThisAddIn.Application.Application.CutCopyMode = False
            Catch ex As Exception
                Throw
            End Try
            Globals.ThisAddIn.Application.Range("A1").Select()

            Try

                Globals.ThisAddIn.Application.Columns("D:D").Select()
                ' Average is shown with no decimals and MVF with two decimals.
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Columns("G:G").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ' Exit Sub skips the column deletions and cleanup below, but the Finally still
            ' restores alerts and screen updating.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            ' Columns are deleted from G back to B so that each deletion does not move the columns
            ' still to be checked. Deleting B first would shift MVF from G to F.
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
        Catch ex As Exception
        End Try

        Try
            Globals.ThisAddIn.Application.Columns("B:H").Select()
            ' Cells in B:H showing #DIV/0!, such as MVF rows whose Minimum is 0, become 0. Any
            ' failure here is ignored.
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:= _
                XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Autofit runs after all deletions, so the widths match the columns that remain.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Finally
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

    ''' <summary>
    ''' Only the checked state is handled, so unchecking this button does not hide Grp_Sparklines.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub

    Private Sub Chk_Variances_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Variances.CheckedChanged
        ' Checking Variances forces Count Occurrence on. Unchecking Variances leaves Count
        ' Occurrence as it is.
        If Chk_Variances.Checked Then Chk_Count_Occurrence.Checked = True
    End Sub

    ''' <summary>
    ''' Switching between Summary and Details raises this handler for both buttons, so the dropdown
    ''' reloads twice. Load errors are ignored.
    ''' </summary>
    Private Sub Rb_Details_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Summary.CheckedChanged, Rb_Details.CheckedChanged
        Try
            Load_DropDownValue_For_TrendLine()
        Catch ex As Exception

        End Try
    End Sub


End Class
