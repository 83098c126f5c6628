' Copies the active sheet's used range into a new sheet placed after the sheet named by
' PSheetName, then turns that copy into a formatted, values-only result sheet. The new sheet's
' name is stored in ResultShtName, and the workbook is saved twice along the way. Option Compare
' Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports SolroTix.FunctionSampling
Imports ExpandableGridView
Imports Microsoft.Office.Tools.Ribbon
Imports System.Data.OleDb
Imports SolroTix.FunctionST
Imports Microsoft.Office.Interop
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports WINCER_GRD

Partial Public Class FrmStatifyNumeric
    Inherits System.Windows.Forms.Form

    Private Sub CreateNewSheet()
        Dim RngA1 As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(RngA1).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Excel.Constants.xlBoth)
        ' Sheets.Add makes the new sheet active, so the later ActiveSheet and Selection calls act
        ' on it, and the paste lands at its selected cell.
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PSheetName))
        Try
            ' Renaming throws when a sheet already has this name, which sends control to the
            ' suffix loop below.
            ResultShtName = "3D_NumericStratify"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ' Used when the fixed name is already taken. The suffix starts at the current second
            ' and counts up until the name is unused.
            Dim Suffix As Integer = Now.Second
            ' For example, at second 42 the loop tries 3D_NumericStratify_42, then _43, and so on
            ' until SheetExists returns false.
            Do While SheetExists("3D_NumericStratify_" & Suffix)
                Suffix += 1
            Loop
            ResultShtName = "3D_NumericStratify_" & Suffix
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, _
                                                 SkipBlanks:=False, Transpose:=False)
        ' The second paste writes values over the first, so formulas become their results while
        ' the formatting from the first paste stays.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, _
                                                 SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        ' Clearing CutCopyMode first drops the copy marquee; the delete then removes row 1 and
        ' shifts the rows below it up.
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Dim LRow As String = Nothing
        Dim laR As String = Nothing
        LRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        laR = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        ' For an address such as $A$1:$F$20, this keeps F20, and the Replace call removes any
        ' dollar signs.
        laR = Split(laR, ":")(1)
        laR = laR.Replace("$", "")
        laR = GlobalVariable1.REMOVEALPHA(laR)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Cells.Item(LRow, 1).Select()
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlSolid
            .PatternColorIndex = Excel.Constants.xlAutomatic
            ' The value 65535 is 255 + 255*256, which is red 255, green 255 and blue 0.
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub

End Class
