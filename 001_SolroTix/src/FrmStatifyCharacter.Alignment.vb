' Turns the active sheet's used range into a stratification result sheet in the active Excel
' workbook and then formats that result. CreateNewSheet copies the active sheet's used range onto
' a new sheet placed after the sheet named by PSheetName, leaves only values there, removes the
' first row, marks the last row and saves, leaving the new sheet's name in ResultShtName.
' Alignment acts on whatever sheet is active: it labels and styles the top two rows and removes
' the total columns and total row unless the two check boxes ask to keep them. Both steps drive
' Excel through its selection, so each target is selected before it is changed.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel

Partial Public Class FrmStatifyCharacter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The used range is copied before Sheets.Add because adding a sheet makes the new sheet
    ''' active, and the clipboard then carries the source cells to the new sheet's selection.
    ''' </summary>
    Private Sub CreateNewSheet()
        Dim ActiveSheetRange As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(ActiveSheetRange).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs()
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PSheetName))
        ' Renaming throws when the workbook already has a sheet with that name, and the Catch then
        ' picks a suffixed name instead.
        Try
            ResultShtName = "3D_CharacterStratify"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ' The fallback suffix starts at the current second, 0 to 59, e.g. "3D_CharacterStratify_7",
            ' and counts up past names the workbook already holds.
            Dim Suffix As Integer = Now.Second
            Do While SheetExists("3D_CharacterStratify_" & Suffix)
                Suffix += 1
            Loop
            ResultShtName = "3D_CharacterStratify_" & Suffix
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try
        ' Two pastes run in turn: the first brings contents and formats with the source theme, and
        ' the second overwrites the same cells with values only, so the new sheet keeps no
        ' formulas from the copied range.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAllUsingSourceTheme, _
            Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, _
            Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()

        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        ' Deleting row 1 shifts every row up by one, so the old second row becomes the top row.
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)

        Globals.ThisAddIn.Application.Range("A1").Select()

        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Dim LastRow As String = Nothing
        ' The used-range row count serves as the last row number, which matches only when the used
        ' range starts in row 1; for example, a used range of A1:F20 gives 20.
        LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim CopyRange As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        CopyRange = Split(CopyRange, ":")(1)
        CopyRange = CopyRange.Replace("$", "")
        CopyRange = REMOVEALPHA(CopyRange)

        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The first cell of that last row, for example A20, is made bold and filled so the closing
        ' row stands out.
        Globals.ThisAddIn.Application.Cells(LastRow, 1).Select()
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

        With Globals.ThisAddIn.Application.ActiveSheet.Tab
            .ColorIndex = 33
        End With
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub

    Private Sub Alignment()
        Globals.ThisAddIn.Application.Range("A2").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Range"
        Dim CopyRange As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        CopyRange = Split(CopyRange, ":")(1)
        CopyRange = CopyRange.Replace("$", "")
        CopyRange = REMOVEALPHA(CopyRange)

        ' The REMOVEALPHA result is joined in as a column reference, so for a used range ending at
        ' column F the two header rows A1:F2 are styled together.
        Globals.ThisAddIn.Application.Range("A1:" & CopyRange & "2").Select()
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
        ' The month-year format makes date values in the header row display as month and year.
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"

        Globals.ThisAddIn.Application.Range("A1").Select()

        ' An unchecked column-total box removes both total columns for the chosen field. Find does
        ' a partial, case-insensitive search of formulas starting after the active cell A1, and
        ' the found address, passed through REMOVEALPHA, names the whole column to delete.
        If Chk_ColumnTotal.Checked = True Then
        Else
            Dim TForField As String = Nothing
            TForField = "Total Sum of Count_" & cboCharStratFieldToTotal.SelectedItem & ""
            Dim Firtstpartyad As String = Nothing
            Globals.ThisAddIn.Application.Cells.Find(What:=TForField, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
            Firtstpartyad = Globals.ThisAddIn.Application.Selection.Address
            Firtstpartyad = REMOVEALPHA(Firtstpartyad)
            Globals.ThisAddIn.Application.Columns(Firtstpartyad & ":" & Firtstpartyad & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
            Globals.ThisAddIn.Application.Range("A1").Select()

            TForField = "Total Sum of Sum_" & cboCharStratFieldToTotal.SelectedItem & ""
            Globals.ThisAddIn.Application.Cells.Find(What:=TForField, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
            Firtstpartyad = Globals.ThisAddIn.Application.Selection.Address
            Firtstpartyad = REMOVEALPHA(Firtstpartyad)
            Globals.ThisAddIn.Application.Columns(Firtstpartyad & ":" & Firtstpartyad & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
            Globals.ThisAddIn.Application.Range("A1").Select()

            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        End If

        ' This replace must come after the total-column searches, because those header texts
        ' contain "Sum of"; stripping it first would leave Find with nothing to match. Any error
        ' raised by the replace is ignored.
        Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Rows("1:2").Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:="Sum of", Replacement:="", LookAt:= _
                XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, _
                SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.Range("A1").Select()

        Dim LastRow As String = Nothing
        LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        ' An unchecked row-total box deletes the row at the used-range row count, which is the
        ' sheet's last row only when the used range begins in row 1.
        If Chk_RowTotal.Checked = True Then
        Else
            Globals.ThisAddIn.Application.Rows("" & LastRow & ":" & LastRow & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        End If

        Globals.ThisAddIn.Application.Range("A1").Select()

    End Sub
End Class
