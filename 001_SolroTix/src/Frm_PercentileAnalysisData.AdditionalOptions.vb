' Handlers for the percentile analysis form that show, hide, enable or link option groups as the
' user picks an output mode, plus a routine that writes a statistics block onto the active Excel
' sheet. AdditionalOptions shifts the existing data right and down, fills in per-row Count, Sum,
' Average, Minimum, Maximum and MVF formulas, and then freezes them as values. It then removes the
' statistic columns whose check boxes are clear and cleans up division errors. The header text
' comes from the item selected in lstGrpSelFlds, which the ItemCheck handler limits to one checked
' item while TrendLineStatus is set.
Imports SolroTix.GlobalVariable1
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports EXCEL = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing

Imports System.Data.OleDb
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Partial Public Class Frm_PercentileAnalysisData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chart mode brings up the chart, worksheet and position groups and hides the sparkline group;
    ''' unchecking hides only the three chart-related groups and leaves the sparkline group alone.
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
    ''' While TrendLineStatus is True, checking an item unchecks every other item, so at most one
    ''' field stays checked. The SetItemChecked calls raise ItemCheck again with NewValue Unchecked,
    ''' so those nested calls skip the loop.
    ''' </summary>
    Private Sub lstGrpSelFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstGrpSelFlds.ItemCheck
        If TrendLineStatus = True Then
            Dim i As Integer
            If e.NewValue = CheckState.Checked Then
                For i = 0 To lstGrpSelFlds.Items.Count - 1
                    If i <> e.Index Then

                        lstGrpSelFlds.SetItemChecked(i, False)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works on whatever sheet is active and relies on Select/Selection throughout, so every step
    ''' depends on the selection set just before it.
    ''' </summary>
    Private Sub AdditionalOptions()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' A new row 1 pushes the data down one row so the headers can go above it; the data then
        ' starts in row 2.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlDown, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        Dim str As String = Nothing
        ' Uses the selected item in lstGrpSelFlds as the header. With no selection, the header
        ' is left empty.
        str = Convert.ToString(lstGrpSelFlds.SelectedItem)

        Try
            ' Each Insert on the selected column B pushes it right again, so six inserts move the
            ' original columns B onward to H onward and leave B:G empty for the statistics.
            Globals.ThisAddIn.Application.Columns("B:B").Select()
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = str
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

            Globals.ThisAddIn.Application.Range("A1:G1").Select()

        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = XlHAlign.xlCenter
            .VerticalAlignment = XlVAlign.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = XlReadingOrder.xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = XlPattern.xlSolid
            .PatternColorIndex = XlColorIndex.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With


        Try
            Dim jj As Integer = 0


            ' The used-range row count, including the new header row, serves as the last row
            ' number. This matches the actual last row only when the used range begins at row 1.
            jj = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count


            Globals.ThisAddIn.Application.Range("B2").Select()
            ' Each formula covers the same row from column H (column 2 + 6 = 8) to column 16384 (2
            ' + 16382). The later formulas shrink their offsets by one per column so they all
            ' start at H.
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
            ' MVF is (Maximum − Minimum) / Minimum, using F and E on the same row. For example, a
            ' minimum of 4 and a maximum of 10 give 1.5. A minimum of 0 gives #DIV/0!, which is
            ' cleaned up further down.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

            Globals.ThisAddIn.Application.Range("B2:G2").Select()
            ' Row 2 already holds the formulas, so AutoFill is only needed when there is more than
            ' one data row.
            If jj > 2 Then
                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & jj & ""))
            End If
            Globals.ThisAddIn.Application.Range("B2:G" & jj & "").Select()

            Try
                ' Pasting values over the formulas turns them into fixed numbers. Because of this,
                ' the column deletions below cannot leave MVF with #REF! after its Minimum or
                ' Maximum column is removed.
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=XlPasteSpecialOperation.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.Application.CutCopyMode = CType(False, Microsoft.Office.Interop.Excel.XlCutCopyMode)
            Catch ex As Exception
                Throw
            End Try
            Globals.ThisAddIn.Application.Range("A1").Select()
            Try
                Globals.ThisAddIn.Application.Columns("D:D").Select()
                ' This only changes how Average is displayed, with no decimals; the stored value
                ' keeps its precision.
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0" 'Numbers

                Globals.ThisAddIn.Application.Columns("G:G").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00" '#RATE

                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch ex As Exception

            End Try


        Catch ex As Exception
            ' Any failure while building or freezing the formulas is reported, and the routine
            ' ends before the column removal and clean-up steps.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try

            ' Columns are deleted from right to left (G to B) so that removing one does not shift
            ' the letters of columns still to be checked. If Count were deleted first, Sum would
            ' move into B and "C:C" would then hit Average.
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


            ' After the deletions, the kept statistics sit side by side from column B. For
            ' example, keeping Count, Average and MVF gives kept = 3, so the range is columns 2 to
            ' 4 (B:D).
            Dim kept As Integer = 0
            For Each isKept As Boolean In New Boolean() {Chk_Count.Checked, Chk_Sum.Checked, Chk_Average.Checked, Chk_Minimum.Checked, Chk_Maximum.Checked, Chk_MVF.Checked}
                If isKept Then kept += 1
            Next
            If kept > 0 Then
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Columns(2), Globals.ThisAddIn.Application.Columns(1 + kept)).Select()
                ' Turns any #DIV/0! left in the statistic columns into 0, for example an MVF whose
                ' minimum was 0 or an Average over a row with no numbers. This is skipped when no
                ' statistic is kept, which avoids touching data in column B.
                Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=XlLookAt.xlPart, SearchOrder:= _
       XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
       ReplaceFormat:=False)
            End If
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Sizes all columns to fit the new headers and values before returning the cursor to A1.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()

    End Sub

    ''' <summary>
    ''' Releases the COM reference and clears the local copy of it; the Finally block runs a garbage
    ''' collection whether the release succeeded or failed.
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
    ''' When results are shown on a form, choosing a target worksheet or position has no meaning, so
    ''' both groups are disabled until another output option is chosen.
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

    ''' <summary>
    ''' Sparkline mode shows its own group and hides the chart, worksheet and position groups.
    ''' Nothing happens on uncheck, because selecting chart mode hides the sparkline group itself.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SparkLine.CheckedChanged
        'To change Option
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Variances depend on occurrence counts, so checking Variances also checks Count Occurrence;
    ''' unchecking Variances leaves Count Occurrence as it is.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Every time Excel-sheet output is selected, the location dialog opens modally and is disposed
    ''' once it closes.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim frm As New Frm_ExcelSheet_Location
            frm.ShowDialog()
            frm.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then

        End If

    End Sub

    ''' <summary>
    ''' Summary mode replaces the trend line value choices with the single entry "All".
    ''' </summary>
    Private Sub Rb_Summary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Summary.CheckedChanged
        If Rb_Summary.Checked = True Then
            cbo_TrendLineValue.Items.Clear()
            cbo_TrendLineValue.Items.Add("All")
        End If
    End Sub

    ''' <summary>
    ''' The tip window opens modally, and the Using block disposes it once it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using Frm As New Frm_TipOftheDay
            Frm.ShowDialog()
        End Using
    End Sub
End Class
