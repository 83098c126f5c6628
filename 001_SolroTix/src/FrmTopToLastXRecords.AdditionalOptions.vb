' Turns the form's option controls into panel visibility and enabled states, and writes a summary
' block onto the active Excel sheet. AdditionalOptions runs only when a group-by name is held in
' gReGroupBy. It adds a header row, then fills six statistic columns between column A and the data
' for each row. It then freezes those results as values and deletes the statistics whose check
' boxes are clear. The remaining handlers keep related controls consistent with one another.
' Option Compare Text makes the string comparisons in this file text comparisons rather than
' binary ones.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms

Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selecting the chart option shows the chart, worksheet and position groups and hides the
    ''' sparkline group. Clearing it hides only the first three groups. Any error is swallowed.
    ''' </summary>
    Private Sub rb_Chart_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_Chart.CheckedChanged

        Try
            If rb_Chart.Checked Then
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
    ''' The worksheet and position choices stay visible but cannot be used while the result goes to
    ''' a form instead of a sheet.
    ''' </summary>
    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the statistics block in place on the active sheet through Selection and ActiveCell,
    ''' so each Select fixes where the next write lands.
    ''' </summary>
    Private Sub AdditionalOptions()

        ' Alerts and screen updating stay off for the whole build, and the Finally block turns
        ' both back on, even after the Exit Sub in the error handler.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        'turn off screen updating
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
        ' A blank row 1 is opened for headers, so the data now starts at row 2.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, _
            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        Try
            If gReGroupBy <> "" Then

                ' Each insert at the selected column B pushes the columns to its right along by
                ' one. After six inserts the original column B sits at H, and B:G are empty for
                ' the statistics, while column A keeps the group values.
                Globals.ThisAddIn.Application.Columns("B:B").Select()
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

                ' Selecting a range makes its top-left cell active, so A1 receives the group-by
                ' name and B1 to G1 the six statistic labels.
                Globals.ThisAddIn.Application.Range("A1:F1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gReGroupBy
                Globals.ThisAddIn.Application.Range("B1:K1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"
                Globals.ThisAddIn.Application.Range("C1:K1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum"
                Globals.ThisAddIn.Application.Range("D1:K1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Average"
                Globals.ThisAddIn.Application.Range("E1:K1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Minimum"
                Globals.ThisAddIn.Application.Range("F1:K1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Maximum"
                Globals.ThisAddIn.Application.Range("G1:K1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "MVF"
                ' A1:G1 is left selected so that the formatting below applies to the header cells.
                Globals.ThisAddIn.Application.Range("A1:G1").Select()

            End If
        Catch ex As Exception

        End Try
        ' Without a group-by, the selection is still the whole inserted row 1, so the formatting
        ' applies to that entire row.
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
            Dim lastrow As Integer = 0

            ' The number of used rows serves as the bottom row for the fill and the copy.
            lastrow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()

            If gReGroupBy <> "" Then

                Globals.ThisAddIn.Application.Range("B2").Select()
                ' From column B, RC[6] is column H and RC[16382] reaches column 16384. Each
                ' formula in B:F uses offsets that span the same H-to-last-column range, so every
                ' statistic covers the row's original data columns.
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
                ' MVF is (Maximum - Minimum) / Minimum. For example, a Minimum of 4 and a Maximum
                ' of 10 gives (10-4)/4 = 1.5. A Minimum of 0 gives #DIV/0!, which a later step
                ' replaces.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                Globals.ThisAddIn.Application.Range("B2:G2").Select()
                ' With one data row there is nothing to fill, and Excel refuses a fill onto the
                ' source range itself.
                If lastrow > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(("B2:G" & lastrow) & ""))
                Globals.ThisAddIn.Application.Range(("B2:G" & lastrow) & "").Select()
                Try
                    ' Pasting values over the formulas fixes the results. Deleting a Minimum or
                    ' Maximum column later therefore cannot turn the MVF cells into reference
                    ' errors.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("B2").Select()

                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception
                    ' Rethrown so that the outer handler reports the failure and stops the build.
                    Throw
                End Try
                Globals.ThisAddIn.Application.Range("A1").Select()
                Try
                    Globals.ThisAddIn.Application.Columns("D:D").Select()
                    ' Averages are shown as whole numbers and MVF with two decimals.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Columns("G:G").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            ' The method leaves here without deleting columns or replacing errors.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        'Delete specific Options from Additional options
        Try
            ' Columns are deleted from G back to B because a deletion shifts only the columns to
            ' its right, so each letter still names its original statistic. If B were deleted
            ' first, Sum would move into B and the C deletion would remove Average.
            If gReGroupBy <> "" Then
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

            End If
        Catch ex As Exception

        End Try

        '' '' ''Apply function to replace #DIV/0
        Try
            ' Only the statistic columns that remain, from B on, are searched. Without a group-by
            ' there are none.
            If gReGroupBy <> "" Then
                ' nStats is the number of checked boxes, which equals the number of statistic
                ' columns left after the deletions. For example, with Count, Average and MVF
                ' checked, nStats is 3 and columns B:D are searched. With none checked, Resize is
                ' given 0, the resulting error is caught, and nothing is replaced.
                Dim nStats As Integer = If(Chk_Count.Checked = False, 0, 1) + If(Chk_Sum.Checked = False, 0, 1) + If(Chk_Average.Checked = False, 0, 1) + If(Chk_Minimum.Checked = False, 0, 1) + If(Chk_Maximum.Checked = False, 0, 1) + If(Chk_MVF.Checked = False, 0, 1)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(2).Resize(ColumnSize:=nStats).Select()
                Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, _
                    SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, _
                    SearchFormat:=False, ReplaceFormat:=False)
            End If
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Widths are fitted after all inserts and deletions, so they match the final layout.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        'AutoFit columns
        Globals.ThisAddIn.Application.Range("A1").Select()
        Finally
        Globals.ThisAddIn.Application.DisplayAlerts = True

        'turn on screen updating
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

    ''' <summary>
    ''' There is no branch for clearing this option, because the chart handler hides the sparkline
    ''' group when the chart option is chosen.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked Then

            Grp_Sparklines.Visible = True

            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False

        End If
    End Sub


    ''' <summary>
    ''' The link works one way: checking variances forces counting occurrences on, while clearing it
    ''' leaves that box unchanged.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked Then
            Chk_Count_Occurrence.Checked = True
        End If

    End Sub


    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip dialog is modal and is disposed when it closes.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using

    End Sub

    ''' <summary>
    ''' When the choice moves between these two buttons, both handlers fire. Each one tests both
    ''' buttons, so the final state is the same whichever runs first.
    ''' </summary>
    Private Sub RadioSummary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioSummary.CheckedChanged
        If RadioSummary.Checked = True Then
            ' Clearing the 3D box raises its handler, which does nothing when the box is
            ' unchecked.
            Chk_3DReports.Checked = False
            Chk_3DReports.Enabled = False
            Rb_Distinct.Enabled = False

        ElseIf RadioDetails.Checked = True Then
            Chk_3DReports.Enabled = True
            Rb_Distinct.Enabled = True
        End If
    End Sub

    Private Sub RadioDetails_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioDetails.CheckedChanged
        If RadioDetails.Checked = True Then

            Chk_3DReports.Enabled = True
            Rb_Distinct.Enabled = True
        ElseIf RadioSummary.Checked = True Then
            Chk_3DReports.Checked = False
            Chk_3DReports.Enabled = False
            Rb_Distinct.Enabled = False
        End If
    End Sub

    Private Sub Chk_3DReports_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_3DReports.CheckedChanged
        If Chk_3DReports.Checked = True Then
            ' The 3D monthly reports need at least one date field in gCFDate. Otherwise the box is
            ' cleared, and the re-entered handler sees it unchecked and returns.
            If GlobalVariable1.gCFDate.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("No Date Field Available", "eCAAT", _
                              MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_3DReports.Checked = False
                Exit Sub
            End If
            Dim FrmMonth As New Frm_3DMonthlyReports
            ' The monthly report form is shown modally, so this handler waits until it closes.
            FrmMonth.ShowDialog()
        End If
    End Sub

End Class
