' Handlers on this form show, hide or enable option groups as radio buttons and checkboxes change,
' and open helper dialogs modally. AdditionalOptions builds a per-row statistics block on the
' active Excel sheet. It inserts a header row and six columns after column A, then writes the
' selected field name and the statistic headers. Its formulas read from column H to the last grid
' column, are turned into plain values, and the columns whose checkboxes are cleared are deleted.
' Excel alerts and screen updating stay off during that work and are turned back on in its
' Finally.
Imports System.Runtime.CompilerServices

Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Microsoft.Win32.TaskScheduler


Partial Public Class Frm_Cluster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unchecking hides the three chart-related groups but leaves Grp_Sparklines as it is. The
    ''' sparkline handler hides these same groups in turn. Any exception is swallowed.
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
    ''' Releases the COM reference and then forces a garbage collection, even when the release
    ''' throws. Assigning Nothing changes only this ByVal parameter.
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
    ''' The worksheet and position groups are disabled rather than hidden, so they stay on screen
    ''' with their current choices while the result goes to the form.
    ''' </summary>
    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If

    End Sub

    Private Sub AdditionalOptions()
        ' Both settings stay off until the end of the method. The Finally there turns them back
        ' on even after an exception.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
        'Insert a new row at the top of the spreadsheet
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' Existing data shifts down one row, so data starts in row 2 and row 1 is free for
        ' headers.
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, _
        CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        Dim strs As String = Nothing
        ' An item must be selected. With none, this throws after the new row is inserted. The
        ' Finally below still turns alerts and screen updating back on.
        strs = Lst_AnalysisFld.SelectedItem.ToString
        Try
            'Insert field headers
            Globals.ThisAddIn.Application.Columns("B:B").Select()

            ' Each of the six inserts at column B pushes the columns to its right one step
            ' further. The sheet's original column B ends up in column H, and column A keeps the
            ' analysis field values.
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, _
            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, _
            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, _
            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, _
            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, _
            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, _
            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = strs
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
            ' The formatting after this Try acts on whatever is selected, which is A1:G1 when
            ' every header write succeeds.
            Globals.ThisAddIn.Application.Range("A1:G1").Select()


        Catch ex As Exception

        End Try


        Globals.ThisAddIn.Application.Selection.Font.Bold = True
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
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Try
            Dim lvid As Integer = 0
            ' The used-range row count includes the new header row and is used as the last data
            ' row. For example, 10 data rows give 11, and the fill runs over B2:G11. This holds
            ' only when the used range starts in row 1.
            lvid = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Globals.ThisAddIn.Application.Range("B2").Select()
            ' The R1C1 offsets are relative to each formula's own column, and each shrinks by one
            ' per column so all five ranges cover the same cells. From B (column 2), RC[6] is H
            ' and RC[16382] is column 16384, the last column of the grid. From C (column 3), 3+5
            ' gives H and 3+16381 gives 16384.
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
            ' MVF is (Maximum − Minimum) / Minimum, taken from F and E. A minimum of zero gives
            ' #DIV/0!, which the Replace step further down turns into 0.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

            Globals.ThisAddIn.Application.Range("B2:G2").Select()
            ' With lvid at 2 or less, row 2 is the only row, so no fill is needed.
            If lvid > 2 Then
                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & lvid & ""))
            End If

            Globals.ThisAddIn.Application.Range("B2:G" & lvid & "").Select()

            Try
                ' Copying the block and pasting it back as values replaces the formulas with their
                ' results. The later column deletions then cannot change the figures.
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial _
                    (Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, _
                    Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                ' Clears the copy marquee left on the sheet by the Copy.
                Globals.ThisAddIn.Application.Application.CutCopyMode = False
            Catch ex As Exception
                ' Rethrows to the outer Catch, which reports the error and leaves the method.
                Throw
            End Try

            Globals.ThisAddIn.Application.Range("A1").Select()

            Try
                Globals.ThisAddIn.Application.Columns("D:D").Select()
                ' Average is shown as a whole number and MVF with two decimals.
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                Globals.ThisAddIn.Application.Columns("G:G").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' On any failure from the formulas onward, the columns for cleared statistics are not
            ' removed. The Finally still restores alerts and screen updating.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        Try
            ' Deletion runs from G back to B so that each letter still names its own statistic.
            ' Deleting left to right would shift later statistics into the letters still to be
            ' checked.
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
            ' After the deletions the kept statistics start at B, and B:H can also take in
            ' original data columns. Any #DIV/0! found there is also replaced with 0.
            Globals.ThisAddIn.Application.Columns("B:H").Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:= _
           Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, _
           SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Sizes every column to its new headers and values.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()

        Finally
        ' Runs whether the method ends normally, leaves through the Exit Sub or throws, for
        ' example when no analysis field is selected.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

    ''' <summary>
    ''' There is no Else, so unchecking leaves the groups as they are. rb_Chart's handler shows the
    ''' chart groups again when it becomes checked.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False

        End If

    End Sub

    Private Sub Chk_Variances_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked = True Then
            ' Checking Variances forces Count_Occurrence on. Unchecking Variances leaves
            ' Count_Occurrence checked.
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            ' The location dialog opens modally each time this option becomes checked, and it is
            ' disposed once it closes.
            Dim objfrm As New Frm_ExcelSheet_Location()
            objfrm.ShowDialog()
            objfrm.Dispose()

        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using objtip As New Frm_TipOftheDay()
            objtip.ShowDialog()
        End Using
    End Sub
    Private Sub Rb_Summary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_Summary.CheckedChanged

    End Sub
End Class
