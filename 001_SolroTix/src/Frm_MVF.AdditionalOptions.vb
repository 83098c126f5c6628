' Event handlers show, hide, enable or disable the chart-related option groups, and
' AdditionalOptions rewrites the active Excel sheet into a per-row statistics table. It inserts a
' header row and six columns B to G, writes the headers, and fills row formulas that summarize
' each row's numbers from column H rightward. It then freezes those results as values and deletes,
' right to left, the columns whose check boxes are cleared. Division errors in the remaining
' columns become 0 and all columns are autofitted. Alerts and screen updating are off for the
' whole run and are restored in the Finally block whatever happens.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms
Imports JalneRa_Module

Partial Public Class Frm_MVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When the chart option is cleared, the sparkline group is left as it was. Any exception here
    ''' is swallowed.
    ''' </summary>
    Private Sub rb_Chart_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_Chart.CheckedChanged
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
    ''' With the form display chosen, the sheet and position groups are disabled rather than hidden,
    ''' so their settings stay visible and are kept.
    ''' </summary>
    Private Sub Rb_DisplayForm_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Works on whatever sheet is active, with each row's key in column A and its numbers in the
    ''' columns after it. Errors in the header formatting and in the final autofit are not caught
    ''' here and reach the caller, though Finally still restores the application settings.
    ''' </summary>
    Private Sub AdditionalOptions()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' The new row 1 becomes the header row and pushes the data down, so row 2 is the first
        ' data row.
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown,
                                    CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        Try
            ' Each insert at the selected column B shifts the existing B rightward. Six inserts
            ' therefore open B through G and move the original column B to H.
            Globals.ThisAddIn.Application.Columns("B:B").Select()
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                    CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                    CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                    CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                    CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                    CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                    CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

            Globals.ThisAddIn.Application.Range("A1").Select()
            ' If no field is selected, SelectedItem is Nothing. The exception then ends this block
            ' at the empty Catch and leaves the remaining headers unwritten.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cbo_MVFField.SelectedItem.ToString() & ""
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
            Globals.ThisAddIn.Application.Columns("B:G").Select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
            Globals.ThisAddIn.Application.Range("A1:G1").Select()
        Catch ex As Exception
        End Try
        ' Formats the current selection, normally A1:G1. If the block above failed early, the
        ' selection may be a different range.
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
            .Pattern = Excel.Constants.xlSolid
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Try
            Dim LastRow As Integer = 0
            ' The used-range row count equals the last row index here because A1 has just been
            ' filled, so the used range starts at row 1. For example, 50 data rows now in rows 2
            ' to 51 give 51.
            LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Globals.ThisAddIn.Application.Range("B2").Select()
            ' Each formula spans from column H to the sheet's last column. In B, the offsets 6 and
            ' 16382 reach columns 8 and 16384, and each later column's offsets drop by one to
            ' cover the same span.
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
            ' Spread of maximum over minimum: with minimum 4 and maximum 10, (10 - 4) / 4 = 1.5. A
            ' minimum of 0 gives #DIV/0!, which is later replaced by 0.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

            Globals.ThisAddIn.Application.Range("B2:G2").Select()

            ' Relative R1C1 references make each filled row read only its own data. With one data
            ' row there is nothing to fill, and Excel refuses a fill onto the source range itself.
            If LastRow > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & LastRow & ""))

            Globals.ThisAddIn.Application.Range("B2:G" & LastRow & "").Select()
            Try
                ' Pasting the results over themselves as values freezes them, so deleting a column
                ' such as Maximum cannot turn the MVF formula into a reference error. A failure
                ' here is rethrown to the outer Catch, which reports it and exits.
                Globals.ThisAddIn.Application.Selection.Copy()

                Globals.ThisAddIn.Application.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues,
                    Operation:=Excel.Constants.xlNone,
                    SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.Application.CutCopyMode = False
            Catch ex As Exception
                Throw
            End Try
            Globals.ThisAddIn.Application.Range("A1").Select()
            Try
                ' Average and MVF get their own display formats, a whole number and two decimals.
                ' Failures in this block are ignored.
                Globals.ThisAddIn.Application.Columns("D:D").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Columns("G:G").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' After the message, the Finally block still restores the alert and screen-update
            ' settings.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            ' Columns are deleted from G back to B so each fixed letter still names its original
            ' statistic when it is checked. For example, with Sum and Maximum cleared, F and then
            ' C are removed, leaving Count, Average, Minimum and MVF in B to E.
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
            'Replace "#DIV/0!" by "0"
            ' Only the statistic columns that remain, from B on, are searched.
            Dim nStats As Integer = If(Chk_Count.Checked = False, 0, 1) + If(Chk_Sum.Checked = False, 0, 1) + If(Chk_Average.Checked = False, 0, 1) + If(Chk_Minimum.Checked = False, 0, 1) + If(Chk_Maximum.Checked = False, 0, 1) + If(Chk_MVF.Checked = False, 0, 1)
            Globals.ThisAddIn.Application.ActiveSheet.Columns(2).Resize(ColumnSize:=nStats).Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", _
                            LookAt:=Excel.XlLookAt.xlPart, SearchOrder:= _
                                                        Excel.XlSearchOrder.xlByRows, MatchCase:=False, _
                                                        SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception
        End Try
        ' Autofit runs on every column of the sheet, including the data columns.
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Finally
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

End Class
