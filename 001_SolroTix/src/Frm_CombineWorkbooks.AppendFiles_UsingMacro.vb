' Merges the used data of the sheet named by AVSheet and of each sheet in AppendSecTblList into
' one new sheet placed after AVSheet. Rows are stacked in column B, and only the first sheet's
' header is kept. Column A gets each source sheet's name on the first row of its block, and blank
' cells below each name are later filled so every data row carries its sheet name. All steps go
' through Excel's selection and clipboard, so each one depends on which sheet the previous step
' left active. Failures are swallowed by empty Catch blocks, which keeps whatever was already
' done.
Option Compare Text

Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_CombineWorkbooks
    Inherits System.Windows.Forms.Form

    Private Sub AppendFiles_UsingMacro()
        ' Ary_SelectedCells gathers the name cells that are shaded at the end, and clearing it
        ' stops addresses from an earlier run being shaded.
        Ary_SelectedCells.Clear()
        Try
            'Adding worksheets
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AVSheet))
            Dim SheetName, SheetNamewithoutSpace As String
            SheetName = "AppendFiles"
            ' This returned name is used for every later reselection of the combined sheet.
            SheetNamewithoutSpace = ListOfSheetNames(SheetName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetNamewithoutSpace

            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "WorkSheetName"

            Dim tempSh As String, MainAryGrammar As ArrayList, value As String
            MainAryGrammar = New ArrayList
            ' The main sheet comes first, so it is the only block whose header row is copied; the
            ' "$" suffix matches the listed entries and is stripped in the loop.
            MainAryGrammar.Add(AVSheet & "$")

            For i As Integer = 0 To AppendSecTblList.Count - 1
                MainAryGrammar.Add(AppendSecTblList(i).ToString)
            Next

            Dim wsAColumn As Integer = 0
            For j As Integer = 0 To MainAryGrammar.Count - 1
                tempSh = MainAryGrammar(j).ToString
                tempSh = tempSh.Replace("$", "")

                Globals.ThisAddIn.Application.Sheets(tempSh).Select()

                value = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                ' A one-cell used range gives an address with no colon, such as "$A$1", so it is
                ' doubled to make sure the split yields an end cell.
                If Not value.Contains(":") Then value = value & ":" & value
                Dim lastcol() As String = value.Split(":")
                ' An end cell such as "$D$10" becomes "D10"; the copy always starts in column A.
                lastcol(1) = lastcol(1).Replace("$", "")
                ' A later sheet with no row below its header adds no rows.
                If j > 0 AndAlso Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1 < 2 Then Continue For

                If j = 0 Then
                    ' Later sheets start at row 2 so their headers are not repeated.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1:" & lastcol(1) & "").Select()
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & lastcol(1) & "").Select()
                End If

                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Sheets(SheetNamewithoutSpace).Select()
                ' wsAColumn counts the rows already filled, so each block is pasted just below
                ' them in column B.
                Globals.ThisAddIn.Application.ActiveSheet.Range("B" & wsAColumn + 1 & "").Select()

                Globals.ThisAddIn.Application.ActiveSheet.Paste

                Globals.ThisAddIn.Application.CutCopyMode = 0
                ' The first block's row wsAColumn+1 holds the header, so its name goes one row
                ' lower, on the first data row.
                If j = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A" & wsAColumn + 2 & "").Select()
                    Ary_SelectedCells.Add("A" & wsAColumn + 2 & "")
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A" & wsAColumn + 1 & "").Select()
                    Ary_SelectedCells.Add("A" & wsAColumn + 1 & "")
                End If
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = tempSh

                ' A1 is filled, so the used range starts at row 1 and this count is the last row.
                ' For example, a first sheet using A1:D10 is pasted to B1:E10 with its name in A2,
                ' giving 10; a second sheet using A1:C5 copies A2:C5 to B11:D14 with its name in
                ' A11, giving 14.
                wsAColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                Try
                    ' After the loop the last source sheet is active, not the combined sheet.
                    Globals.ThisAddIn.Application.Sheets(tempSh).Select()
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception

                End Try

            Next

            Try

                Dim strTable As String = Nothing
                Dim start_col As String = Nothing

                Dim rngStr, vrstr12 As String
                Dim start_row As Integer = 1
                Dim end_row As Integer = wsAColumn
                Dim end_col As Integer
                end_col = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                strTable = "WorkSheetName"
                start_col = Regex.Replace(strTable, "[^A-Za-z0-9_]", "")

                ' The unqualified Cells and Range calls below act on the active sheet, so the
                ' combined sheet is reactivated first.
                Dim sel As Object = Globals.ThisAddIn.Application.Worksheets(SheetNamewithoutSpace).Select
                ' start_row serves as column 1, so this covers column A from row 3 to the last
                ' row; A2 already holds the first name.
                Dim FistTbl As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(3, start_row), Globals.ThisAddIn.Application.Cells(end_row, start_row))
                sel = Nothing
                FistTbl.Select()

                Dim NumberFormatInTbl12 As String = Nothing
                ' The active cell here is A3, and its format is reapplied later to the filled
                ' cells.
                NumberFormatInTbl12 = Globals.ThisAddIn.Application.ActiveCell.NumberFormat

                Dim vr12 As String
                vr12 = Nothing

                Try
                    ' Cells reading as an empty string are cleared so that SpecialCells counts
                    ' them as blanks.
                    For Each cell As Microsoft.Office.Interop.Excel.Range In FistTbl
                        vr12 = CType(cell.Value(Missing.Value), String)
                        If vr12 = "" Then
                            cell.Clear()
                        End If
                    Next

                Catch ex As Exception

                End Try

                Dim LastRow As Integer = 1

                FistTbl.Select()
                Try
                    For Each cell As Microsoft.Office.Interop.Excel.Range In FistTbl
                        vr12 = CType(cell.Value(Missing.Value), String)
                        If vr12 = "" Then
                            ' "$A$5" splits into "", "A" and "5", giving row 5. If no cell is
                            ' blank, LastRow stays 1.
                            LastRow = Split(cell.Address(), "$")(2)
                            Exit For
                        End If
                    Next

                Catch ex As Exception

                End Try

                ' MAKE BLANK ROWS LOGIC

                Dim fill As Object = Globals.ThisAddIn.Application.Worksheets(SheetNamewithoutSpace).Select
                Dim sp1112 As Microsoft.Office.Interop.Excel.Range
                ' Below the first blank row every nonblank cell is a sheet name, so each gap takes
                ' the nearest name above it.
                sp1112 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(LastRow, start_row), Globals.ThisAddIn.Application.Cells(end_row, start_row))
                fill = Nothing

                sp1112.Select()
                Try

                    ' SpecialCells raises an error when there are no blanks; the Catch then skips
                    ' the fill.
                    Globals.ThisAddIn.Application.Selection.SpecialCells(XlCellType.xlCellTypeBlanks).Select()

                    Globals.ThisAddIn.Application.Selection.ClearContents()
                    ' Each blank refers to the cell above, which is either a name or another
                    ' formula chaining back to one.
                    Globals.ThisAddIn.Application.Selection.FormulaR1C1 = "=R[-1]C"
                    Dim vf As Microsoft.Office.Interop.Excel.Range
                    vf = sp1112

                    ' Writing the values back over the range turns the formulas into fixed text.
                    sp1112.Value = sp1112.Value
                    vf = Nothing

                    ' Selection is still the blanks, so only the filled cells get A3's format.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = NumberFormatInTbl12

                    Globals.ThisAddIn.Application.Cells(1, 1).select
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

            Try
                ' B2's formatting is applied down the name column so the names match the data.
                Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.ActiveSheet.Range("A2:A" & wsAColumn).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteFormats, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.CutCopyMode = 0

            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Select()
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteFormats, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

            Try
                ' Each recorded name cell gets a solid accent fill that marks where a block
                ' starts.
                For i As Integer = 0 To Ary_SelectedCells.Count - 1
                    Dim index As String = Ary_SelectedCells.Item(i).ToString
                    Globals.ThisAddIn.Application.ActiveSheet.Range(index & "").Select()
                    With Globals.ThisAddIn.Application.Selection.Interior
                        .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
                        .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        .ThemeColor = XlThemeColor.xlThemeColorAccent1
                        .TintAndShade = 0.599993896298105
                        .PatternTintAndShade = 0
                    End With
                Next
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.CutCopyMode = 0

            Globals.ThisAddIn.Application.Cells.Select()
            ' Autofit runs last so the column widths reflect the final contents.
            Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()

        Catch ex As Exception

        End Try

    End Sub

End Class
