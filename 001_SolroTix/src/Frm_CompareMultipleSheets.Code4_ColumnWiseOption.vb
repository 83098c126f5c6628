' Turns the active sheet into a column-wise summary. It pivots the used range with the CboGroupBy
' choice as row field, a "Comment" field as column field and two summed fields built from the
' first checked column, then pastes the pivot as plain values onto a new sheet. The pivot sheet
' and the source sheet are deleted afterwards, and the last row and "Total Sum" columns are
' stripped. Header rows are bolded and filled, and the values sheet takes the source's name plus
' "_ColWise". Every step works through ActiveSheet and Selection, so the order of Select, Add and
' Delete calls decides which sheet each line touches; the workbook is saved three times along the
' way.
Imports System.IO
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core
Imports System.Security.Cryptography
Imports System.Text

Partial Public Class Frm_CompareMultipleSheets
    Inherits Form

    Private Sub Code4_ColumnWiseOption()
        ' Alerts are switched off so the two sheet deletions further down run without a
        ' confirmation prompt.
        Globals.ThisAddIn.Application.DisplayAlerts = False

        Dim strPri, strSec As String
        strPri = Nothing  'PrimaryField
        strSec = Nothing 'SecondaryField
        ' The group-by choice names the pivot row field and later becomes the header in A2; strSec
        ' is a fixed field name, so the source data must have a column headed "Comment".
        strPri = CboGroupBy.SelectedItem
        strSec = "Comment"
        Dim lstColumns As New ArrayList

        ' Only checked items are collected, in list order, and just the first one is used below.
        For i = 0 To CheckedListBox1.Items.Count - 1
            If CheckedListBox1.GetItemChecked(i) = True Then
                lstColumns.Add(CheckedListBox1.Items(i).ToString)
            End If

        Next

        Dim arrTot As New ArrayList
        ' lstColumns(0) requires at least one checked item, otherwise indexing the empty list
        ' throws. With "Hours" checked first, the data fields become "Pri_Total_Hours" and
        ' "Sec_Total_Hours", which must exist as headers on the source sheet.
        arrTot.Add("Pri_Total_" & lstColumns(0).ToString & "")
        arrTot.Add("Sec_Total_" & lstColumns(0).ToString & "")
        Dim shtSource, shtName, shtDrsDispName, copyrange As String
        shtSource = Nothing
        shtName = Nothing
        Dim shtPivotName, shtPivotNameLimitedChar As String
        shtPivotName = Nothing
        shtPivotNameLimitedChar = Nothing
        Dim shtExtractData As String
        shtExtractData = Nothing

        shtSource = Globals.ThisAddIn.Application.ActiveSheet.Name
        ' The pivot source is the used range captured now, while the source sheet is still active,
        ' since the following Sheets.Add changes ActiveSheet.
        Dim xlRange As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

        Try
            ' Names over 28 characters are cut to 25, so a 30-character name gives "PT_" plus 25 =
            ' 28 characters for the sheet and 25 plus "_PT" = 28 for the pivot table.
            If shtSource.Length > 28 Then
                shtName = shtSource.Substring(0, 25)
                shtPivotNameLimitedChar = "PT_" & shtName
                shtPivotName = shtName & "_PT" 'Limiting ASCII Value to 31
            Else
                shtPivotNameLimitedChar = "PT_" & shtSource
                shtPivotName = shtSource & "_PT" 'Limiting ASCII Value to 31
            End If
        Catch ex As Exception
        End Try

        'Format As Table
        Globals.ThisAddIn.Application.Selection.AutoFilter

        'Add New Sheet for Pivot
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(shtSource))

        Try
            shtPivotNameLimitedChar = shtPivotNameLimitedChar
            ' Renaming fails if a sheet with that name exists; the fallback appends the current
            ' second (0 to 59), and a second clash would throw out of the Catch.
            Globals.ThisAddIn.Application.ActiveSheet.Name = shtPivotNameLimitedChar

        Catch ex As Exception
            shtPivotNameLimitedChar = shtPivotNameLimitedChar & "_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = shtPivotNameLimitedChar
        End Try

        'Pivot Table
        Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches().Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=xlRange, Version:=Excel.XlPivotTableVersionList.xlPivotTableVersion14).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=shtPivotName, DefaultVersion:=Excel.XlPivotTableVersionList.xlPivotTableVersion14)
        'Before Setting the next two lines activate TableIntrest Sheet 
        With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(shtPivotName).PivotFields(strPri)
            .Orientation = Excel.XlPivotFieldOrientation.xlRowField
            .Position = 1
        End With
        ' Each summed field is placed in list order, so Pri_Total comes before Sec_Total in the
        ' data area.
        For i = 0 To arrTot.Count - 1
            copyrange = arrTot(i).ToString
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(shtPivotName).PivotFields(copyrange)
                .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                .Function = Excel.XlConsolidationFunction.xlSum
                .Position = i + 1

            End With
        Next

        'Pivot Colom Label
        With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(shtPivotName).PivotFields(strSec)
            .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
            .Position = 1
        End With

        Dim pvtAddress As String
        ' The pivot's whole used range is copied; the sheet added next goes after the pivot sheet
        ' and becomes active, so the rename and paste that follow act on it.
        pvtAddress = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

        'Exclude and Copy the addresses given Pivot area 
        Globals.ThisAddIn.Application.ActiveSheet.Range(pvtAddress).Select()
        Globals.ThisAddIn.Application.Selection.Copy()

        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Excel.Constants.xlBoth)
        'Add New Sheet for Extracted Original Data
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(shtPivotNameLimitedChar))

        Try

            shtExtractData = "OrgSht2Display"
            Globals.ThisAddIn.Application.ActiveSheet.Name = shtExtractData


        Catch ex As Exception
            shtExtractData = "OrgSht2Display_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = shtExtractData
        End Try

        ' Only values are pasted into the new sheet's selection, so the sheet no longer depends on
        ' the pivot table, which is deleted further down.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit
        Globals.ThisAddIn.Application.Rows("1:1").Select
        Globals.ThisAddIn.Application.CutCopyMode = False
        ' Row 1 of the pasted pivot is removed; CutCopyMode is cleared first so the clipboard copy
        ' is released.
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)

        Globals.ThisAddIn.Application.Range("A1").Select
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Dim intTotRow As String
        intTotRow = Nothing
        ' The used-range row count is taken as the last row number, which holds while the pasted
        ' block starts at A1; that bottom row, where the pivot's grand totals sit by default, is
        ' deleted.
        intTotRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Rows(intTotRow & ":" & intTotRow & "").Select
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)

        'Pivotting the column header of source data to first row 
        Globals.ThisAddIn.Application.Range("A2").Select
        ' A2 holds the pivot's row-label header, and writing the group-by name there restores the
        ' source column name.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = CboGroupBy.SelectedItem

        'Apply Top-Bold header
        Globals.ThisAddIn.Application.Range("A2").Select
        ' The range runs from A2 to the last filled cell to its right, so a blank header cell
        ' stops the formatting early.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select 'Selecting The Entire first row
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection  'Setting the Alignment Center and Wrap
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
        With Globals.ThisAddIn.Application.Selection.Interior  'Setting Highlight Color
            .Pattern = Excel.Constants.xlSolid
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        'Delete Pivot Table Data 
        Globals.ThisAddIn.Application.Range("A1").Select
        ' The pivot sheet is deleted only now, after its values are on the extract sheet.
        Globals.ThisAddIn.Application.Sheets(shtPivotNameLimitedChar).Select()
        Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete


        'END - Setting Header  
        Globals.ThisAddIn.Application.Sheets(shtExtractData).Select()
        'Removing Totals
        For ix = 0 To arrTot.Count - 1
            ' Runs once per summed field, so twice. Each pass finds a row 1 cell containing "Total
            ' Sum" (partial, case-insensitive) and deletes that column, shifting the rest left; if
            ' nothing matches, Find returns Nothing and the Select call throws.
            Globals.ThisAddIn.Application.Rows("1:1").Select
            Globals.ThisAddIn.Application.Selection.Find(What:="Total Sum", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
            Dim tp = Globals.ThisAddIn.Application.Selection.Address
            tp = GlobalVariable1.REMOVEALPHA(tp)
            Globals.ThisAddIn.Application.Columns("" & tp & ":" & tp & "").Select

            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
            Globals.ThisAddIn.Application.Range("A1").Select
        Next
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        ' Delete the Active Worksheet
        Globals.ThisAddIn.Application.Sheets(shtSource).Select()
        ' The source sheet is deleted, leaving its data only as the pivoted values on the extract
        ' sheet.
        Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete

        'Rename the origina column sheets
        Globals.ThisAddIn.Application.Sheets(shtExtractData).Select()
        ' The "_ColWise" suffix adds 8 characters, so a source name longer than 23 is cut to 23
        ' to stay within Excel's 31-character limit.
        Try
            Globals.ThisAddIn.Application.Sheets(shtExtractData).Name = If(shtSource.Length > 23, shtSource.Substring(0, 23), shtSource) & "_ColWise"
        Catch ex As Exception
            ' The fallback keeps at most 20 characters so "_ColWise_" plus a two-digit second
            ' stays within 31 (20 + 9 + 2).
            Globals.ThisAddIn.Application.Sheets(shtExtractData).Name = If(shtSource.Length > 20, shtSource.Substring(0, 20), shtSource) & "_ColWise_" & Now.Second
        End Try


        'Last Cell Address to set heading bold
        Dim FnlAdd As String
        FnlAdd = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        ' For a used range "$A$1:$F$20" the part after the colon is "$F$20", and dropping "$"
        ' gives "F20"; REMOVEALPHA's result is then placed between "A1:" and "1" to span row 1. A
        ' single-cell used range has no colon, so index 1 would not exist.
        FnlAdd = Split(FnlAdd, ":", , CompareMethod.Text)(1)
        FnlAdd = FnlAdd.Replace("$", "")
        FnlAdd = GlobalVariable1.REMOVEALPHA(FnlAdd)
        Globals.ThisAddIn.Application.Range("A1" & ":" & FnlAdd & "1").Select()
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
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlSolid
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()

        ' Colors the finished sheet's tab with palette index 33 before the final save, leaving the
        ' renamed sheet active.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

    End Sub
End Class
