' CreateNewSheet copies the active sheet's used range into a new sheet placed after the sheet
' named by PSheetName. It stores the new sheet's name in ResultShtName, pastes the data as values
' with the source formatting, drops the first row, highlights one cell in the last row, colours
' the tab and saves. Alignment then formats whichever sheet is active, which is the new sheet once
' CreateNewSheet has run. It writes A1, applies the Comma style, styles the header row and,
' depending on two GlobalVariable1 flags, deletes the "Grand Total" column and the last row.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_NumberAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub CreateNewSheet()
        Dim UsedRangeAddress1 As String
        Dim NumOfRows As String
        Dim UsedRange As String

        UsedRangeAddress1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(UsedRangeAddress1).Select()
        Globals.ThisAddIn.Application.Selection.Copy()

        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Constants.xlFirst)
        ' The added sheet becomes the active sheet, so the rename below acts on it and not on the
        ' source sheet.
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PSheetName))

        Try
            ResultShtName = "3D_NumericAnalysis"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ' Renaming fails when a sheet with this name already exists. The fallback adds a
            ' suffix that starts at the current second and counts up until the name is unused.
            Dim Suffix As Integer = Now.Second
            ResultShtName = "3D_NumericAnalysis_" & Suffix
            Do While SheetExists(ResultShtName)
                Suffix += 1
                ResultShtName = "3D_NumericAnalysis_" & Suffix
            Loop
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try

        ' Pasting everything first brings over formats, column widths and themes. The second paste
        ' of values then overwrites formulas with their results, so the new sheet holds constants
        ' only.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)

        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        '----Delete Row
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' Clearing the copy mode before deleting row 1 ends the pending copy, so the paste source
        ' is no longer marked.
        Globals.ThisAddIn.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        NumOfRows = Nothing
        ' Rows.Count is used as a row number, so this cell is the last used row only when the used
        ' range starts at row 1.
        NumOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        UsedRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

        ' An address such as "$A$1:$D$20" splits to "$D$20" and becomes "D20". A single-cell used
        ' range has no colon, so index 1 raises an exception.
        UsedRange = Microsoft.VisualBasic.Split(UsedRange, ":")(1)
        UsedRange = UsedRange.Replace("$", "")
        UsedRange = GlobalVariable1.REMOVEALPHA(UsedRange)

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Cells(NumOfRows, 1).Select()

        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Constants.xlSolid
            .PatternColorIndex = Constants.xlAutomatic
            ' 65535 is RGB(255, 255, 0), which is yellow.
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub

    Private Sub Alignment()

        '----For Perticular Columns

        Globals.ThisAddIn.Application.Range("A1").Select()
        ' This overwrites whatever the copy left in A1 with the configured label.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = GlobalVariable1.MonthlyReportCharFld

        Dim UsedRange As String
        UsedRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        UsedRange = Microsoft.VisualBasic.Split(UsedRange, ":")(1)
        UsedRange = UsedRange.Replace("$", "")
        UsedRange = GlobalVariable1.REMOVEALPHA(UsedRange)
        ' The REMOVEALPHA result is used as the last column of the span that receives the Comma
        ' style.
        Globals.ThisAddIn.Application.Columns("A:" & UsedRange & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"

        '----Format of First Row
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Range("A1:" & UsedRange & "1").Select()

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

        '------Interior
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Constants.xlSolid
            .PatternColorIndex = Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        '---- Sets the format of date
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' Date serials in the header row display as month and year, for example 45292 shows as
        ' Jan-24. Text headers are unaffected.
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"

        Globals.ThisAddIn.Application.Range("A1").Select()

        ' Option Compare Text makes this comparison case-insensitive, so "true" also skips the
        ' column deletion.
        If GlobalVariable1.MonthlyReportColumnTotal = "True" Then
            GoTo SkipColumnTotal
        End If


        Dim ColValue As String = Nothing
        ' The search matches part of a cell's contents and ignores case. If no cell contains
        ' "Grand Total", Find returns Nothing and the Select call fails.
        Globals.ThisAddIn.Application.Cells.Find("Grand Total", Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, _
        XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, , False).Select()

        ColValue = Globals.ThisAddIn.Application.Selection.Address

        ColValue = GlobalVariable1.REMOVEALPHA(ColValue)

        Globals.ThisAddIn.Application.Columns("" & ColValue & ":" & ColValue & "").Select()
        ' The whole column containing the found cell is removed, and the columns to its right
        ' shift left.
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
        Globals.ThisAddIn.Application.Range("A1").Select()

SkipColumnTotal:
        '''''''''''''''''''For Row
        Dim NumOfRows As String = Nothing
        ' The row count is taken after any column deletion. It is used as the last row number,
        ' which again assumes the used range begins at row 1.
        NumOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        If GlobalVariable1.MonthlyReportRowTotal = "True" Then
            GoTo SkipRowTotal
        End If

        ' This deletes the last used row, so the row total is expected to be the bottom row.
        Globals.ThisAddIn.Application.Rows("" & NumOfRows & ":" & NumOfRows & "").Select()
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)
SkipRowTotal:
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub

End Class
