' Copies the active sheet's used range into a new result sheet and formats it as a monthly report.
' CreateNewSheet inserts the sheet after the one named by PSheetName, turns the copy into values,
' drops its first row, highlights its last row, stores the sheet's name in ResultShtName and
' saves. Alignment then writes MonthlyReportCharFld into A1, formats the header row, and removes
' the Grand Total column and the final row unless their flags are "True". Both methods act on
' Excel's active sheet and selection rather than holding range objects, so each acts on whatever
' sheet is active when it runs.
Option Compare Text

Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel

Partial Public Class Frm_CharacterAnalysis
    Inherits System.Windows.Forms.Form


#Region "Sub"

    Private Sub CreateNewSheet()

        Dim Tmp_AddressOriginalSheet As String
        Tmp_AddressOriginalSheet = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(Tmp_AddressOriginalSheet).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Sheets:=Missing.Value, Position:=Excel.Constants.xlBoth)
        ' The new sheet goes after the sheet named PSheetName and becomes active, so the later
        ' Selection calls and the paste at its A1 act on it and not on the source sheet.
        Globals.ThisAddIn.Application.Sheets.Add(Missing.Value, Globals.ThisAddIn.Application.Sheets(PSheetName), Missing.Value, Missing.Value)

        Try
            ' If the name is already taken, the rename throws and the fallback appends a suffix
            ' that starts at the current second and counts up until the name is unused.
            ResultShtName = "3D_CharacterAnalysis"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            Dim Suffix As Integer = Now.Second
            Do While SheetExists("3D_CharacterAnalysis_" & Suffix)
                Suffix += 1
            Loop
            ResultShtName = "3D_CharacterAnalysis_" & Suffix
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try

        ' The first paste brings formats and theme. The second overwrites the same cells with
        ' values, so formulas in the copy become constants.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, _
            SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, _
            SkipBlanks:=False, Transpose:=False)
        ' Selecting every cell makes AutoFit size all columns of the new sheet.
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        ' Copy mode is ended before the delete. Removing row 1 shifts every pasted row up by one.
        Globals.ThisAddIn.Application.Rows(1 & ":" & 1).Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Dim RowCount, ColCount As String
        RowCount = Nothing
        ' The used-range row count is used as a row index below. It equals the last row only when
        ' the used range starts at row 1; for example, A1:F20 gives 20.
        RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        ' With a used range of $A$1:$F$20, the split takes "$F$20" and the replace leaves "F20"
        ' before REMOVEALPHA is applied.
        ColCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        ColCount = Split(ColCount, ":")(1)
        ColCount = ColCount.Replace("$", "")
        ColCount = REMOVEALPHA(ColCount)

        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Only the first cell of the last counted row is selected, so only that cell is bolded and
        ' filled.
        Globals.ThisAddIn.Application.Cells(RowCount, 1).Select()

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

        ' The workbook is saved a second time so that the highlight and tab color are kept.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

    End Sub
    Private Sub Alignment()
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' FormulaR1C1 is used here, so text beginning with "=" would be read as an R1C1 formula.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = MonthlyReportCharFld

        Dim ColCount As String
        Dim RowCount As String
        ColCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        ColCount = Split(ColCount, ":")(1)
        ColCount = ColCount.Replace("$", "")
        ColCount = REMOVEALPHA(ColCount)


        ' The derived ColCount is used as the end column, so the Comma style covers whole columns
        ' from A to there.
        Globals.ThisAddIn.Application.Columns("A:" & ColCount & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Range("A1:" & ColCount & "1").Select()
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

        Globals.ThisAddIn.Application.Rows(1 & ":" & 1).Select()
        ' The whole of row 1 gets this format, so header cells that hold dates show the month and
        ' a two-digit year.
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"

        Globals.ThisAddIn.Application.Range("A1").Select()

        ' Option Compare Text makes this match "true" in any letter case, and the jump keeps the
        ' Grand Total column.
        If MonthlyReportColumnTotal = "True" Then
            GoTo SkipTime
        End If

        Dim GrandTotalColumnHead As String = Nothing
        ' The search starts after A1 and matches partial text. Find returns Nothing when no cell
        ' matches, and then no column is deleted.
        Dim GrandTotalCell As Excel.Range = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, _
             LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, _
             SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
            SearchFormat:=False)
        If GrandTotalCell IsNot Nothing Then
            GrandTotalCell.Select()
            GrandTotalColumnHead = Globals.ThisAddIn.Application.Selection.Address
            GrandTotalColumnHead = REMOVEALPHA(GrandTotalColumnHead)

            ' Deleting the column shifts the columns to its right one place left.
            Globals.ThisAddIn.Application.Columns("" & GrandTotalColumnHead & ":" & GrandTotalColumnHead & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()
SkipTime:

        RowCount = Nothing
        ' The count is taken after any column delete and, as above, equals the last row only when
        ' the used range starts at row 1.
        RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        ' When this flag is not "True", the last counted row is deleted.
        If MonthlyReportRowTotal = "True" Then
            GoTo SkipTime1
        End If

        Globals.ThisAddIn.Application.Rows(RowCount & ":" & RowCount & "").Select()
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
SkipTime1:

        Globals.ThisAddIn.Application.Range("A1").Select()

    End Sub


#End Region



End Class
