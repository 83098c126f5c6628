' Stacks the source sheets into one new worksheet, under a first column that names the sheet each
' row came from. The new sheet goes after AVSheet, and AVSheet then each entry of
' Mul_AppendSecTblList are copied into column B, one below the other. The first sheet brings its
' header row and each later sheet brings only its data rows. The first cell of each block in
' column A gets the source sheet name, and its address goes into Ary_SelectedCells. Later steps
' fill that name down into the blank cells below it, copy formats, and highlight the recorded
' cells. Under Option Compare Text, string comparisons here ignore case.
Option Compare Text

Imports System.Text.RegularExpressions
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    Private Sub AppendFilesMultiple_UsingMacro()
        ' Ary_SelectedCells is rebuilt on each run so that only this run's block-start cells get
        ' highlighted at the end.
        Ary_SelectedCells.Clear()
        Try
            With Globals.ThisAddIn.Application.ActiveWorkbook
                ' Worksheets.Add leaves the new sheet active, and the rename on the next lines
                ' depends on that.
                .Worksheets.Add(After:=.Sheets(AVSheet))
            End With

            Dim SheetName As String
            SheetName = "AppendFiles"
            Dim NewSheetName As String
            NewSheetName = ListOfSheetNames(SheetName)

            Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
            Globals.ThisAddIn.Application.Range("A" & 1).Select()
            ' Putting the header in A1 makes the used range of the new sheet start at row 1, so
            ' UsedRange.Rows.Count later equals its last used row.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "CorrLedgerName"

            Dim SheetLst As New ArrayList
            ' Any "$" in a name is removed before the sheet is selected, so entries with or
            ' without the suffix resolve to the same sheet.
            SheetLst.Add(AVSheet & "$")
            For a As Integer = 0 To Mul_AppendSecTblList.Count - 1
                SheetLst.Add(Mul_AppendSecTblList(a).ToString)
            Next

            Dim firstrow As Integer
            firstrow = 0
            For c = 0 To SheetLst.Count - 1
                Dim SheetName1 As String
                SheetName1 = SheetLst(c).ToString
                SheetName1 = SheetName1.Replace("$", "")


                Globals.ThisAddIn.Application.Sheets(SheetName1).Select()
                Dim strAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Dim strArr() As String
                ' A multi-cell used range gives an address like "$A$1:$F$20", so element 1 is its
                ' bottom-right corner. A single-cell range has no ":", so that one cell is used as
                ' the corner.
                strArr = strAddress.Split(":")
                If strArr.Length = 1 Then strArr = New String() {strArr(0), strArr(0)}

                strArr(1) = strArr(1).Replace("$", "")
                ' Only the first sheet is copied from A1, so the combined sheet keeps exactly one
                ' header row.
                If c = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1" & ":" & strArr(1) & "").Select()
                Else
                    ' A later sheet with no row below its header adds no rows.
                    If Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1 < 2 Then Continue For
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2" & ":" & strArr(1) & "").Select()
                End If
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Sheets(NewSheetName).Select()
                ' The data goes into column B so that column A is left for the source name.
                Globals.ThisAddIn.Application.ActiveSheet.Range("B" & (firstrow + 1) & "").Select()
                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                Globals.ThisAddIn.Application.CutCopyMode = False
                ' The first block starts with its header on row 1, so its name goes on row 2, the
                ' first data row. Later blocks have no header, so the name goes on their first
                ' pasted row.
                If c = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A" & (firstrow + 2) & "").Select()
                    Ary_SelectedCells.Add("A" & (firstrow + 2) & "")
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A" & (firstrow + 1) & "").Select()
                    Ary_SelectedCells.Add("A" & (firstrow + 1) & "")
                End If
                'adding ledger name text
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = SheetName1
                ' For example, a 10-row first sheet fills B1:B10 and sets firstrow to 10. A later
                ' 5-row sheet then pastes 4 rows at B11, puts its name in A11, and sets firstrow
                ' to 14.
                firstrow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                Try
                    ' The source sheet is reselected at A1, and any failure while doing so is
                    ' ignored.
                    Globals.ThisAddIn.Application.Sheets(SheetName1).Select()
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception
                End Try
            Next

            'setting the formatting line
            Try
                Dim Sheet_Name As String = Nothing
                Dim ColName As String = Nothing
                Dim ColumnNo As Integer = 1
                Dim RowCount1 As Integer = firstrow
                Dim ColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Sheet_Name = "CorrLedgerName"
                ColName = Regex.Replace(Sheet_Name, "[^A-Za-z0-9_]", "")
                With Globals.ThisAddIn.Application.Worksheets(NewSheetName) : .Select() : End With
                ' The range starts at row 3 because A1 holds the header and A2 always holds the
                ' first name.
                Dim rng As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(3, ColumnNo), Globals.ThisAddIn.Application.Cells(RowCount1, ColumnNo))
                With rng : .Select() : End With

                Dim numfmt As String = Nothing
                ' After rng is selected the active cell is A3, so its number format is reused for
                ' the filled cells.
                numfmt = Globals.ThisAddIn.Application.ActiveCell.NumberFormat

                Dim dtype As String = Nothing
                Dim cell As Excel.Range
                Try
                    For Each cell In rng

                        dtype = cell.Value
                        ' An empty cell's Value is Nothing, which VB treats as equal to "", so
                        ' blank cells are cleared of formats too.
                        If dtype = "" Then
                            cell.Clear()
                        End If
                    Next
                Catch ex As Exception

                End Try


                Dim counter As Integer = 1
                rng.Select()
                Try
                    For Each cell In rng
                        dtype = cell.Value
                        If dtype = "" Then
                            ' An address such as "$A$5" splits into "", "A" and "5", so element 2
                            ' is the row number. If no blank cell is found, counter stays 1.
                            counter = Split(cell.Address(), "$")(2)
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                With Globals.ThisAddIn.Application.Worksheets(NewSheetName) : .Select()
                    Dim rng1 As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(counter, ColumnNo), Globals.ThisAddIn.Application.Cells(RowCount1, ColumnNo))
                    With rng1 : .Select()
                        Try
                            ' Blanks in rng1 get =R[-1]C, which copies the cell above down the
                            ' column. With A2 = "Sheet1", A3:A10 blank and A11 = "Sheet2", rows
                            ' 3–10 become "Sheet1". SpecialCells throws when there are no blanks,
                            ' and the catch then skips the fill.
                            Globals.ThisAddIn.Application.Intersect(rng1, Globals.ThisAddIn.Application.Selection.SpecialCells(Excel.XlCellType.xlCellTypeBlanks)).Select()
                            Globals.ThisAddIn.Application.Selection.ClearContents()
                            Globals.ThisAddIn.Application.Selection.FormulaR1C1 = "=R[-1]C"
                            ' Assigning Value to itself turns the fill-down formulas into fixed
                            ' text, so later edits to the names above do not change them.
                            rng1.Value = rng1.Value
                            Globals.ThisAddIn.Application.Selection.NumberFormat = numfmt
                            Globals.ThisAddIn.Application.Cells(1, 1).select()
                        Catch ex As Exception

                        End Try
                    End With
                End With


            Catch ex As Exception

            End Try

            Try
                ' Column A takes its formats from B2 and B1, so the name column matches the pasted
                ' data and header.
                Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.ActiveSheet.Range("A2:A" & firstrow & "").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteFormats, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.CutCopyMode = False

            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Select()
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteFormats, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

            Try
                ' Only the recorded block-start cells get the tinted fill, which marks where each
                ' source sheet begins.
                For aa As Integer = 0 To Ary_SelectedCells.Count - 1
                    Dim SearchText As String = Ary_SelectedCells(aa).ToString
                    Globals.ThisAddIn.Application.ActiveSheet.Range(SearchText).Select()
                    With Globals.ThisAddIn.Application.Selection.Interior
                        .Pattern = Excel.Constants.xlSolid
                        .PatternColorIndex = Excel.Constants.xlAutomatic
                        .ThemeColor = Excel.XlThemeColor.xlThemeColorAccent1
                        .TintAndShade = 0.599993896298105
                        .PatternTintAndShade = 0
                    End With
                Next
            Catch ex As Exception

            End Try

            Try
                ' A2 down to the last used row is aligned left and top. Sorting or filtering on A1
                ' then works over the whole combined table.
                Dim lastrow1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Globals.ThisAddIn.Application.ActiveSheet.Range("A2:A" & lastrow1 & "").Select()
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Excel.Constants.xlLeft
                    .VerticalAlignment = Excel.Constants.xlTop
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Excel.Constants.xlContext
                    .MergeCells = False
                End With

                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter()

            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.CutCopyMode = False

            Globals.ThisAddIn.Application.Cells.Select()
            ' Columns are autofitted after all pasting and filling, so widths match the final
            ' contents.
            Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
        Catch ex As Exception

        End Try
    End Sub

End Class
