' Builds a column-wise difference report from the sheet named by Original_ShtName. Its used range
' feeds a temporary pivot table that groups rows by the combo-box field, sums Difference_Value,
' and spreads Comment values across columns. The pivot output is pasted as values onto a new
' sheet, its grand total row and column are removed, the headers are bolded and filled, and the
' temporary pivot sheet is deleted. Every step acts on Excel's active sheet and selection, so the
' order of the Select, Add and Paste calls decides which sheet each line touches.
Option Compare Text

Imports System.Management
Imports System.IO
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.Constants
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports System
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data
Imports System.Data.OleDb

Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Precondition: Original_ShtName names an existing sheet, and the source range has headers
    ''' matching the CboGroupBy choice, "Difference_Value" and "Comment". PivotFields throws on an
    ''' unknown name, and no handler here catches it.
    ''' </summary>
    Private Sub Code4_ColumnWiseOption_Difference()
        ' Alerts are turned off so that the sheet deletion further down and the paste and save
        ' steps run without confirmation dialogs.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.Sheets(Original_ShtName).Select()
        Dim GroupBy As String = Nothing
        Dim Value_Field As String = Nothing
        Dim PivotSheet As String = Nothing
        GroupBy = CboGroupBy.SelectedItem
        Value_Field = "Comment"
        Dim colKeyColumn As New ArrayList()
        For i = 0 To CheckedListBox1.Items.Count - 1
            If (CheckedListBox1.GetItemChecked(i)) Then
                colKeyColumn.Add(CheckedListBox1.Items(i).ToString())
            End If
        Next
        Dim ValueColumns As New ArrayList()
        ValueColumns.Add("Difference_Value")

        Dim OrgSht As String = Nothing
        Dim StrSht As String = Nothing
        Dim PivotTableSheetName As String = Nothing
        Dim PivotTableName As String = Nothing
        Dim OrgSht2Display As String = Nothing
        OrgSht = Original_ShtName
        ' This is read while the source sheet is still active. After Sheets.Add the new, empty
        ' sheet becomes active, so reading UsedRange later would point at the wrong sheet.
        Dim ActUsedRange As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
        Try
            ' Keeps the derived names within Excel's 31-character sheet-name limit. A 30-character
            ' name is cut to 25 characters, giving "PT_" plus 25 = 28 characters. Names of up to
            ' 28 characters give at most 31.
            If (OrgSht.Length > 28) Then
                StrSht = OrgSht.Substring(0, 25)
                PivotTableSheetName = "PT_" & StrSht
                PivotTableName = StrSht & "_PT"
            Else
                PivotTableSheetName = "PT_" & OrgSht
                PivotTableName = OrgSht & "_PT"
            End If
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.Selection.AutoFilter()
        REM Add PivotSheet to workbook
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(OrgSht))
        ' Sheets.Add activates the new sheet, so ActiveSheet here is the pivot sheet. If the name
        ' is already taken, the rename throws and the current second (0 to 59) is appended
        ' instead.
        Try
            PivotTableSheetName = PivotTableSheetName
            Globals.ThisAddIn.Application.ActiveSheet.Name = PivotTableSheetName
        Catch ex As Exception
            PivotTableSheetName = PivotTableSheetName & "_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = PivotTableSheetName
        End Try
        ' The pivot is built from the range captured before the new sheet existed, and it is
        ' placed at A1 of the new, active sheet.
        Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=ActUsedRange, Version:=XlPivotTableVersionList.xlPivotTableVersion14).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=PivotTableName, DefaultVersion:=XlPivotTableVersionList.xlPivotTableVersion14)
        Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields(GroupBy).Orientation = XlPivotFieldOrientation.xlRowField
        Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields(GroupBy).Position = 1
        ' Each value column becomes a summed data field. With the single "Difference_Value" entry,
        ' this adds one Sum field at position 1.
        For i = 0 To ValueColumns.Count - 1
            PivotSheet = ValueColumns(i).ToString()
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields(PivotSheet).Orientation = Excel.XlPivotFieldOrientation.xlDataField
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields(PivotSheet).Function = XlConsolidationFunction.xlSum
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields(PivotSheet).Position = i + 1
        Next
        ' Comment values become column headings, so each distinct comment gets its own column of
        ' summed differences per group.
        Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields(Value_Field).Orientation = XlPivotFieldOrientation.xlColumnField
        Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotTableName).PivotFields(Value_Field).Position = 1
        ' Copies the whole pivot output, header rows included, to the clipboard for the value-only
        ' paste below.
        Dim PTRange As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(PTRange).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(, xlBoth)

        ' The new sheet becomes active with A1 selected, which is where the paste lands.
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PivotTableSheetName))
        Try
            OrgSht2Display = "OrgSht2Display"
            Globals.ThisAddIn.Application.ActiveSheet.Name = OrgSht2Display
        Catch ex As Exception
            OrgSht2Display = "OrgSht2Display" & "_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = OrgSht2Display
        End Try
        ' Pasting values only leaves plain cells with no link to the pivot, so the pivot sheet can
        ' be deleted afterwards.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Dim LastRow As String = Nothing
        REM Find rows count
        LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Rows(LastRow & ":" & LastRow).Select
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)

        Globals.ThisAddIn.Application.Range("A2").Select()
        ' Replaces the pivot's row-label caption in A2 with the group-by field name, so the header
        ' row shows the real field.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = CboGroupBy.SelectedItem
        Globals.ThisAddIn.Application.Range("A2").Select()

        REM Find last column
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
        ' The selection runs from A2 to the last contiguous filled cell on its right, so a blank
        ' heading cell would stop the formatting early.
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = xlCenter
            .VerticalAlignment = xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = xlSolid
            .PatternColorIndex = xlAutomatic
            ' 65535 is 255 red plus 255×256 green, which gives a yellow fill.
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()

        REM delete pivot table sheet
        Globals.ThisAddIn.Application.Sheets(PivotTableSheetName).Select()
        ' The pivot sheet was selected just before, so SelectedSheets holds only that sheet.
        Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
        REM Adjust D/w Rows
        Globals.ThisAddIn.Application.Sheets(OrgSht2Display).Select()
        Globals.ThisAddIn.Application.Rows("2:2").Select()
        ' Searches row 2 for the pivot's "Grand Total" column header by a partial,
        ' case-insensitive match. If it is absent, Find returns Nothing and the Select call
        ' throws.
        Globals.ThisAddIn.Application.Selection.Find(What:="Grand Total", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
              XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlPart, SearchOrder:= _
              XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase _
              :=False, SearchFormat:=False).Select()
        Dim TmpAdr = Globals.ThisAddIn.Application.Selection.Address
        ' The match's address goes through REMOVEALPHA, and the result is used as a column
        ' reference. That whole column is deleted and the later columns shift left.
        TmpAdr = REMOVEALPHA(TmpAdr)
        Globals.ThisAddIn.Application.Columns("" & TmpAdr & ":" & TmpAdr & "").Select()
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
        Globals.ThisAddIn.Application.Range("B1").Select()
        ' B1 held the pivot's column-label caption, which is not part of the report, so it is
        ' emptied.
        Globals.ThisAddIn.Application.Selection.ClearContents()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Globals.ThisAddIn.Application.Sheets(OrgSht2Display).Select()
        ' Like the earlier renames, this one falls back when the "_Diff" name is taken or longer
        ' than 31 characters: a shortened name with the current second appended.
        Try
            Globals.ThisAddIn.Application.Sheets(OrgSht2Display).Name = OrgSht & "_Diff"
        Catch ex As Exception
            Globals.ThisAddIn.Application.Sheets(OrgSht2Display).Name = OrgSht.Substring(0, Math.Min(OrgSht.Length, 20)) & "_Diff_" & Now.Second
        End Try
        Dim Frm_Add As String = Nothing
        Frm_Add = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        ' Takes the end of the used-range address. For example, "$A$1:$F$20" gives "$F$20", which
        ' becomes "F20" once the dollar signs are removed. The REMOVEALPHA result is then joined
        ' with "1" to form the right end of the row-1 range formatted next.
        Frm_Add = Split(Frm_Add, ":")(1)
        Frm_Add = Frm_Add.Replace("$", "")
        Frm_Add = REMOVEALPHA(Frm_Add)
        Globals.ThisAddIn.Application.Range("A1" & ":" & Frm_Add & "1").Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = xlCenter
            .VerticalAlignment = xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = xlSolid
            .PatternColorIndex = xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' ColorIndex 33 picks an entry from the workbook palette to mark the finished report's
        ' tab.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        ' The final save stores the renamed, formatted report sheet.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub

End Class
