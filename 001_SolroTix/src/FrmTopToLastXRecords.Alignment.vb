Option Compare Text
#Region "Import Namespace"
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
#End Region

Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    Private Sub CreateNewSheet()
        Dim OrgData As String
        Dim RowCtr As String
        Dim ColumnCtr As String
        OrgData = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(OrgData).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Excel.Constants.xlBoth)
        ' The new sheet becomes the active sheet, so every later ActiveSheet and Selection call
        ' works on it; PSheetName must name an existing sheet.
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PSheetName))
        Try
            ResultShtName = "3D_TopLastX"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ' Excel rejects a duplicate sheet name, so a second run falls back to a name with a
            ' suffix that starts at the current second and counts up until the name is unused,
            ' e.g. "3D_TopLastX_42".
            Dim Suffix As Integer = Now.Second
            Do While SheetExists("3D_TopLastX_" & Suffix)
                Suffix += 1
            Loop
            ResultShtName = "3D_TopLastX_" & Suffix

            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        ' This second paste replaces formulas with their values, so the result keeps the source
        ' formats but no longer depends on the source sheet; it must come after the formats paste.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()


        RowCtr = Nothing
        ' The used-range row count serves as the last row index, which holds only while the used
        ' range starts in row 1.
        RowCtr = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        ColumnCtr = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        ColumnCtr = Split(ColumnCtr, ":")(1)
        ColumnCtr = ColumnCtr.Replace("$", "")
        ColumnCtr = REMOVEALPHA(ColumnCtr)

        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The last row is selected from column A to the last used column, so the bold and fill
        ' below apply to the whole total row.
        Globals.ThisAddIn.Application.Range("A" & RowCtr & ":" & ColumnCtr & RowCtr).Select()


        '3. Bold the row of column total
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With
        '5. Set Bgcolor of the row column total
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlSolid
            .PatternColorIndex = Excel.Constants.xlAutomatic
            ' 65535 is red 255, green 255, blue 0, which is yellow.
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Globals.ThisAddIn.Application.Range("A1").Select()

        'Set Bgcolor of sheet tabs
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub
    Private Sub Alignment()
        Globals.ThisAddIn.Application.Range("A1").Select()

        ' This overwrites whatever header the copy left in A1.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = MonthlyReportCharFld
        Dim DataInSheet As String

        DataInSheet = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        'Split RowCount from Range Address
        DataInSheet = Split(DataInSheet, ":")(1)
        DataInSheet = DataInSheet.Replace("$", "")
        DataInSheet = REMOVEALPHA(DataInSheet)

        '2. Alignment -Format Cells
        Globals.ThisAddIn.Application.Columns("A:" & DataInSheet & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Range("A1:" & DataInSheet & "1").Select()


        '3. Bold the row of column A1:Q1
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With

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
        '5. Set Bgcolor of the row column total
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlSolid
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        '4. set date into mmm-yy format
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' Header values stored as date serials display as month and year.
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"
        Globals.ThisAddIn.Application.Range("A1").Select()

        '3. Remove G-Total column if MonthlyReportColumnTotal option False 
        If MonthlyReportColumnTotal = "True" Then
        Else
            Dim ColAddress As String
            ColAddress = Nothing
            ' xlPart also matches longer text. Find gives Nothing when nothing matches, and then
            ' no column is deleted.
            Dim GrandTotalCell As Excel.Range = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart,
            LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows,
            SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
            If GrandTotalCell IsNot Nothing Then
                GrandTotalCell.Select()
                ColAddress = Globals.ThisAddIn.Application.Selection.Address
                ColAddress = REMOVEALPHA(ColAddress)
                Globals.ThisAddIn.Application.Columns(ColAddress & ":" & ColAddress & "").Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
            End If
            Globals.ThisAddIn.Application.Range("A1").Select()
        End If


        'remove Row total if G-total column found and value is false
        Dim LastRowValue As String
        LastRowValue = Nothing
        ' The row count is taken after the column delete so it reflects the sheet as it now
        ' stands.
        LastRowValue = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        ' Option Compare Text makes this string check ignore case.
        If MonthlyReportRowTotal = "True" Then
        Else
            Globals.ThisAddIn.Application.Rows(LastRowValue & ":" & LastRowValue & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
End Class
