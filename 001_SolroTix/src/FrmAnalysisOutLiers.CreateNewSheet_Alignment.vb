' Builds and formats a result worksheet in the running Excel add-in, and keeps the form's output
' choice in step with two outlier checkboxes. CreateNewSheet copies the active sheet's used range
' into a new sheet added after the sheet named by PSheetName. It pastes formats and then values,
' drops the first row, highlights one cell in the last row and saves the workbook twice. Alignment
' then works on whatever sheet is active: it restyles the header row and can remove a Grand Total
' column and the last row. Both methods act through Selection and ActiveSheet, so each step
' depends on what the step before it selected. Option Compare Text makes the "True" string tests
' case-insensitive.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmAnalysisOutLiers
    Inherits System.Windows.Forms.Form

#Region " Chart Sheet "
    Private Sub CreateNewSheet()
        Dim rangeStr As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

        Globals.ThisAddIn.Application.ActiveSheet.Range(rangeStr).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(, Excel.Constants.xlBoth)

        ' The new sheet goes after PSheetName and becomes active, so the later paste lands at its
        ' active cell.
        Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(PSheetName))
        Try
            ResultShtName = "3D_ByNumber"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ' The name is retried with the current second appended, so at 14:05:37 it becomes
            ' "3D_ByNumber_37". If that name is also taken, the exception is not caught here.
            ResultShtName = "3D_ByNumber" & "_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try

        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        ' The second paste puts values over the first, which keeps the source formatting but turns
        ' formulas into their results.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()

        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' The copy mode is cleared before the delete so the clipboard selection does not hang over
        ' the changed sheet.
        Globals.ThisAddIn.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Dim StartCell_Row As String = Nothing
        ' This is the row count of the used range. It matches the last row only when the used
        ' range starts in row 1, so A1:F20 gives 20 and the step below marks A20.
        StartCell_Row = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim usedRangeCol As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        ' An address such as "$A$1:$F$20" yields "$F$20", which becomes "F20" after the dollar
        ' signs are removed. A single-cell used range has no colon, and indexing (1) then throws.
        usedRangeCol = Split(usedRangeCol, ":")(1)
        usedRangeCol = usedRangeCol.Replace("$", "")
        usedRangeCol = REMOVEALPHA(usedRangeCol)

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Cells(StartCell_Row, 1).Select()

        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With

        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub
    Private Sub Alignment()
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' A1 is overwritten with MonthlyReportCharFld before the header row is styled.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "" & MonthlyReportCharFld & ""

        Dim usedRangeCol As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        usedRangeCol = Split(usedRangeCol, ":")(1)
        usedRangeCol = usedRangeCol.Replace("$", "")
        usedRangeCol = REMOVEALPHA(usedRangeCol)

        ' Whatever REMOVEALPHA returns is used as the end column, so the styling covers column A
        ' through that column.
        Globals.ThisAddIn.Application.Columns("A:" & usedRangeCol & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Range("A1:" & usedRangeCol & "1").Select()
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

        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' The header row gets a month-year format, so date headers display in the "mmm-yy" form.
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The Then branch is empty, so the column is removed only when the setting is not "True"
        ' in any letter case.
        If MonthlyReportColumnTotal = "True" Then
        Else
            Dim ColNo As String = Nothing
            ' LookAt xlPart also matches cells that only contain "Grand Total". If no cell
            ' matches, Find returns Nothing and no column is deleted.
            Dim GrandTotalCell As Excel.Range = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Excel.XlLookAt.xlPart, LookIn:=Excel.XlFindLookIn.xlFormulas, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
            If GrandTotalCell IsNot Nothing Then
                GrandTotalCell.Select()
                ColNo = Globals.ThisAddIn.Application.Selection.Address
                ' The found cell's address goes through REMOVEALPHA, and the result names the
                ' single column that is deleted, shifting later columns left.
                ColNo = REMOVEALPHA(ColNo)
                Globals.ThisAddIn.Application.Columns("" & ColNo & ":" & ColNo & "").Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
            End If
            Globals.ThisAddIn.Application.Range("A1").Select()
        End If

        Dim StartCell_Row As String = Nothing
        ' The count is taken again here because a column may have just been deleted.
        StartCell_Row = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        If MonthlyReportRowTotal = "True" Then
        Else
            ' The last used row is removed, for example row 15 when the used range is A1:H15.
            Globals.ThisAddIn.Application.Rows("" & StartCell_Row & ":" & StartCell_Row & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub

    Private Sub Chk_Outliers_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Outliers.CheckedChanged
        ' Both checkboxes checked selects sheet output, and any other combination selects the
        ' result form. The twin handler below keeps the same rule whichever box changes.
        If Chk_Outliers.Checked = True And Chk_NonOutliers.Checked = True Then
            Rb_ResultForm.Checked = False
            Rb_ExcelSheet.Checked = True
        Else
            Rb_ResultForm.Checked = True
            Rb_ExcelSheet.Checked = False
        End If
    End Sub
    Private Sub Chk_NonOutliers_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_NonOutliers.CheckedChanged
        If Chk_NonOutliers.Checked = True And Chk_Outliers.Checked = True Then
            Rb_ResultForm.Checked = False
            Rb_ExcelSheet.Checked = True
        Else
            Rb_ResultForm.Checked = True
            Rb_ExcelSheet.Checked = False
        End If
    End Sub

#End Region

End Class
