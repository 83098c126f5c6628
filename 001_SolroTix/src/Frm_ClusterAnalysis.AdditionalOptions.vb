' Summarises each data row of the active Excel sheet into Count, Sum, Average, Minimum, Maximum
' and MVF columns placed before the row's values, then keeps only the statistics whose check boxes
' are ticked. It inserts a header row and six statistic columns, writes the headers and row-2
' formulas, fills the formulas down to the last used row and freezes them as values before any
' column is deleted. The shared GlobalVariable1.gReGroupBy decides the layout: when set, a
' group-by column sits in A and every statistic moves one column right. Alerts and screen updating
' stay off for the whole run and are restored in the Finally block, even on early exit.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_ClusterAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The headers written below imply the expected input: the analysis field in column A followed
    ''' by numeric values, or, with a group-by field, the group-by in A and the analysis field in B
    ''' before the values.
    ''' </summary>
    Private Sub AdditionalOptions()
        ' With alerts off, the column deletions and pastes raise no prompts, and with screen
        ' updating off the many Select calls are not redrawn; both are switched back on in the
        ' Finally block.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
        ' Inserting row 1 pushes the existing data down, so row 1 becomes the header row and the
        ' first data row is row 2, where the formulas are written.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        Dim gAnaFld As String = Nothing
        ' SelectedItem is an Object converted implicitly to String; it becomes the header of the
        ' analysis column in either layout.
        gAnaFld = Cbo_AnalysisFld.SelectedItem
        Try
            ' In VB a Nothing string compares equal to "", so an unset group-by value also takes
            ' this branch.
            If GlobalVariable1.gReGroupBy = "" Then
                ' Six inserts at B keep column A in place and push the original columns B onward
                ' to start at H, leaving B:G free for the six statistics.
                Globals.ThisAddIn.Application.Columns("B:B").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gAnaFld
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
                ' This selection is the header row that the bold, alignment and fill formatting
                ' below acts on.
                Globals.ThisAddIn.Application.Range("A1:G1").Select()
            ElseIf GlobalVariable1.gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.Columns("C:C").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Brackets are stripped so "[Region]" becomes the header "Region"; the stripped
                ' text is written back into the shared variable, so any later reader sees the
                ' unbracketed name.
                GlobalVariable1.gReGroupBy = GlobalVariable1.gReGroupBy.Replace("[", "")
                GlobalVariable1.gReGroupBy = GlobalVariable1.gReGroupBy.Replace("]", "")
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = GlobalVariable1.gReGroupBy
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = gAnaFld
                Globals.ThisAddIn.Application.Range("C1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"
                Globals.ThisAddIn.Application.Range("D1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum"
                Globals.ThisAddIn.Application.Range("E1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Average"
                Globals.ThisAddIn.Application.Range("F1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Minimum"
                Globals.ThisAddIn.Application.Range("G1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Maximum"
                Globals.ThisAddIn.Application.Range("H1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "MVF"
                Globals.ThisAddIn.Application.Range("A1:H1").Select()
            End If
        Catch ex As Exception
        End Try
        ' Formatting acts on the current selection, which is A1:G1 or A1:H1 as set by the branch
        ' above.
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
            .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Try
            Dim x As Integer = 0
            ' The used-range row count, taken after the header row was inserted, serves as the
            ' last row to fill; a header plus 50 data rows gives x = 51, so the formulas fill
            ' B2:G51.
            x = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            If GlobalVariable1.gReGroupBy = "" Then

                Globals.ThisAddIn.Application.Range("B2").Select()
                ' From B (column 2), RC[6] is column 8 (H) and RC[16382] is column 16384, the last
                ' sheet column, so COUNT covers every cell right of the statistics. Each following
                ' formula sits one column further right and lowers both offsets by one, keeping
                ' the same H-to-end span.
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
                ' MVF is (Maximum − Minimum) / Minimum, read from F and E; a minimum of 4 and a
                ' maximum of 10 give (10 − 4) / 4 = 1.5. A zero minimum yields #DIV/0!, which is
                ' replaced with 0 further down.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                Globals.ThisAddIn.Application.Range("B2:G2").Select()
                ' With only one data row (x = 2), row 2 already holds the formulas, so AutoFill is
                ' skipped.
                If x > 2 Then
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & x & ""))
                End If
                Globals.ThisAddIn.Application.Range("B2:G" & x & "").Select()
                Try
                    ' Pasting the range onto itself as values freezes the results. This must
                    ' happen before unticked columns are deleted, otherwise deleting Minimum or
                    ' Maximum would turn the MVF formulas that reference them into #REF!.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("B2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    ' Setting CutCopyMode to 0 ends copy mode and clears the copy marquee left by
                    ' the Copy call.
                    Globals.ThisAddIn.Application.Application.CutCopyMode = CType(0, Excel.XlCutCopyMode)
                Catch ex As Exception
                    ' Rethrowing hands the error to the outer handler, which shows the message and
                    ' leaves the method; the Finally block still restores the application
                    ' settings.
                    Throw
                End Try
                Globals.ThisAddIn.Application.Range("A1").Select()
                Try
                    Globals.ThisAddIn.Application.Columns("D:D").Select()
                    ' Average is shown with no decimals and MVF with two.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Columns("G:G").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception
                End Try
            ElseIf GlobalVariable1.gReGroupBy <> "" Then
                ' The same formulas sit one column right: from C (column 3), RC[6] is column 9
                ' (I), the first value column in this layout, and RC[16381] is again column 16384.
                Globals.ThisAddIn.Application.Range("C2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNT(RC[6]:RC[16381])"
                Globals.ThisAddIn.Application.Range("D2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[5]:RC[16380])"
                Globals.ThisAddIn.Application.Range("E2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[4]:RC[16379])"
                Globals.ThisAddIn.Application.Range("F2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[3]:RC[16378])"
                Globals.ThisAddIn.Application.Range("G2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[2]:RC[16377])"
                Globals.ThisAddIn.Application.Range("H2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                Globals.ThisAddIn.Application.Range("C2:H2").Select()
                If x > 2 Then
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("C2:H" & x & ""))
                End If
                Globals.ThisAddIn.Application.Range("C2:H" & x & "").Select()
                Try
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = CType(0, Excel.XlCutCopyMode)
                Catch ex As Exception
                    Throw
                End Try
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Try
                    Globals.ThisAddIn.Application.Columns("E:E").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Columns("H:H").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            ' A failure while building or freezing the statistics ends the method here, before any
            ' column deletion; the inserted header row and statistic columns remain in the sheet.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        Try
            If GlobalVariable1.gReGroupBy = "" Then
                ' Deletion runs from the rightmost statistic leftward so that each delete shifts
                ' only columns already checked. Deleting B first would move G's contents into F,
                ' and the later checks would remove the wrong statistic. Unticking Sum and MVF
                ' deletes G and then C, leaving Count, Average, Minimum and Maximum in B:E.
                If Not Chk_MVF.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete()
                End If
                If Not Chk_Maximum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete()
                End If
                If Not Chk_Minimum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete()
                End If
                If Not Chk_Average.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete()
                End If
                If Not Chk_Sum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete()
                End If
                If Not Chk_Count.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").Delete()
                End If
            ElseIf GlobalVariable1.gReGroupBy <> "" Then
                ' The same right-to-left order runs over C:H for the group-by layout, leaving A
                ' and B untouched.
                If Not Chk_MVF.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("H:H").Delete()
                End If
                If Not Chk_Maximum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete()
                End If
                If Not Chk_Minimum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete()
                End If
                If Not Chk_Average.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete()
                End If
                If Not Chk_Sum.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete()
                End If
                If Not Chk_Count.Checked Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete()
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            Globals.ThisAddIn.Application.Columns("B:H").Select()
            ' AVERAGE over a row with no numbers and MVF with a zero minimum both give #DIV/0!,
            ' and these cells become 0. B:H spans the statistic columns of either layout, and
            ' xlPart matches any cell whose text contains the error.
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Autofit runs after the deletions and replacements, so the widths fit the final contents.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Finally
        ' This runs on normal completion, on the early Exit Sub and on any exception not caught
        ' above.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub
End Class
