' Stacks the used rows of several worksheets into one new sheet and writes, in column A, the name
' of the sheet each row came from. The first source sheet gives the header row, and each later
' sheet adds only the rows below its own header. Column A starts with one name per pasted block,
' and the blanks under each name are then filled down from the cell above. The cells of
' Ary_SelectedCells, which is cleared at the start and refilled, mark where each block begins;
' they are shaded at the end. Every step selects cells and works through Selection, ActiveSheet or
' ActiveCell, so the order of the Select calls decides which sheet each step changes.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports System.Windows.Forms.VisualStyles
Imports ExcelApp = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Text


Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    Private Sub AppendFiles_UsingMacro()

        Ary_SelectedCells.Clear()

        ' An exception reaching the outer Catch, such as a non-numeric skip count or a missing
        ' sheet, stops the run midway and its message is shown to the user.
        Try
            ' Adds the output sheet right after the AVSheet sheet; the new sheet becomes the
            ' active one, so the naming and header lines below act on it.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(GlobalVariable1.AVSheet))
            Dim SheetName As String = "AppendFiles"
            ' The name comes from the ListOfSheetNames lookup keyed by "AppendFiles".
            Dim NewSheetName As String = GlobalVariable1.ListOfSheetNames(SheetName)

            Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName

            'ColumnHeader
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "CorrLedgerName"

            Dim AppendTableList As ArrayList = New ArrayList
            ' Each entry has its "$" removed inside the loop, so the list may hold names with or
            ' without it.
            AppendTableList.Add(GlobalVariable1.AVSheet & "$")
            For i As Integer = 0 To GlobalVariable1.AppendSecTblList.Count - 1
                AppendTableList.Add(GlobalVariable1.AppendSecTblList(i).ToString())
            Next


            Dim AllLedger_Count As Integer = 0


            ' Each pass copies one source sheet and pastes it under what is already on the output
            ' sheet.
            For iCnt As Integer = 0 To AppendTableList.Count - 1

                Dim Sheet_Name As String = AppendTableList(iCnt).ToString()
                Sheet_Name = Sheet_Name.Replace("$", "")

                Globals.ThisAddIn.Application.Sheets(Sheet_Name).Select()

                ' UsedRange.Address reads like "$A$1:$F$20". The part after the colon, with "$"
                ' removed, is the bottom-right corner "F20". A one-cell used range has no colon,
                ' so its address is used as both corners.
                Dim Range_Availb As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                If Not Range_Availb.Contains(":") Then Range_Availb = Range_Availb & ":" & Range_Availb
                Dim Array_Range_Availb As String() = Range_Availb.Split(":")
                Array_Range_Availb(1) = Array_Range_Availb(1).Replace("$", "")

                ' The first sheet keeps its header row, which becomes row 1 of the output; later
                ' sheets start below their header.
                If iCnt = 0 Then
                    If Chk_IgnoreNoOfRows.Checked = True Then
                        ' With a skip count N, the copy starts at row N+1, so the header that
                        ' follows the skipped rows lands in B1; for N=3 and corner F20 the copy is
                        ' A4:F20.
                        Dim IgnoreCnt As Integer = CInt(Txt_IgnoreNoOfRows.Text)
                        IgnoreCnt += 1
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A" & IgnoreCnt & ":" & Array_Range_Availb(1) & "").Select()
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1:" & Array_Range_Availb(1) & "").Select()
                    End If
                Else
                    If Chk_IgnoreNoOfRows.Checked = True Then
                        Dim IgnoreCnt As Integer = CInt(Txt_IgnoreNoOfRows.Text)
                        ' Later sheets skip N rows plus their own header; for N=3 the copy starts
                        ' at row 5.
                        IgnoreCnt += 2

                        ' A later sheet with no row below its header adds no rows.
                        If Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1 < IgnoreCnt Then Continue For
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A" & IgnoreCnt & ":" & Array_Range_Availb(1) & "").Select()
                    Else
                        ' With no skip count, the header is row 1, so a sheet whose used rows end
                        ' before row 2 adds nothing.
                        If Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1 < 2 Then Continue For
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & Array_Range_Availb(1) & "").Select()
                    End If
                End If

                Globals.ThisAddIn.Application.Selection.Copy()

                Globals.ThisAddIn.Application.Sheets(NewSheetName).Select()


                ' The paste goes to column B, one row below the last used row, leaving column A
                ' for the sheet names.
                Globals.ThisAddIn.Application.ActiveSheet.Range("B" & AllLedger_Count + 1 & "").Select()
                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                Globals.ThisAddIn.Application.CutCopyMode = False


                If iCnt = 0 Then
                    ' The first block holds the header in row 1, so its first data row, and its
                    ' name cell, is row 2.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A" & AllLedger_Count + 2 & "").Select()
                    Ary_SelectedCells.Add("A" & AllLedger_Count + 2 & "")
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A" & AllLedger_Count + 1 & "").Select()
                    Ary_SelectedCells.Add("A" & AllLedger_Count + 1 & "")
                End If
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = Sheet_Name


                ' Column A already holds the header in A1, so the used range starts at row 1 and
                ' its row count is also the last used row.
                AllLedger_Count = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                ' The source sheet is reselected only to leave its selection at A1; a failure here
                ' is ignored.
                Try
                    Globals.ThisAddIn.Application.Sheets(Sheet_Name).Select()
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Catch ex As Exception

                End Try

            Next

            Dim Count_Of_Rows As Integer
            Dim Count_Of_Columns As Integer
            Dim ErrValue1 As Range
            Dim ErrValue As String
            Dim IntRowMin As Integer
            Dim Blks As Range
            Dim No_Format As String

            Try
                Count_Of_Columns = Nothing
                Count_Of_Rows = Nothing
                IntRowMin = 1
                ' AllLedger_Count now holds the last row of the output sheet after all pastes.
                Count_Of_Rows = AllLedger_Count
                Count_Of_Columns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                Dim ColName As String
                Dim ModifiedColName As String

                ColName = "CorrLedgerName"
                ModifiedColName = System.Text.RegularExpressions.Regex.Replace(ColName, "[^A-Za-z0-9_]", "")


                ErrValue1 = Nothing
                With Globals.ThisAddIn.Application.Worksheets(NewSheetName).Select()
                    ' Rows 3 to the last row of column A; A2 always holds the first sheet's name,
                    ' so the fill-down starts below it.
                    ErrValue1 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(3, IntRowMin), Globals.ThisAddIn.Application.Cells(Count_Of_Rows, IntRowMin))
                End With
                ErrValue1.Select()

                Dim ErrRng As Range
                No_Format = Nothing

                ' The number format of A3, the active cell after the Select, is kept and put back
                ' on the filled cells later.
                No_Format = CStr(Globals.ThisAddIn.Application.ActiveCell.NumberFormat)

                ErrRng = Nothing

                ErrValue = Nothing

                Try

                    ' Cells whose value reads as "" are cleared, so SpecialCells below counts them
                    ' as blank. An empty cell gives Nothing, and Nothing = "" is True in Visual
                    ' Basic.
                    For Each ErrRng In CType(ErrValue1, Excel.Range)
                        ErrValue = ErrRng.Value()
                        If ErrValue = "" Then
                            ErrRng.Clear()
                        End If
                    Next

                Catch ex As Exception

                End Try


                ' Stays 1 when no blank cell is found.
                Dim FRow As Integer = 1
                ErrValue1.Select()

                Try

                    For Each Blks In ErrValue1
                        ErrValue = Blks.Value
                        If ErrValue = "" Then
                            ' An address such as "$A$5" splits on "$" into "", "A" and "5", so
                            ' item 2 is the row number.
                            FRow = Split(Blks.Address(), "$")(2)
                            Exit For
                        End If
                    Next

                Catch ex As Exception

                End Try

                Dim tRng1 As Range

                With Globals.ThisAddIn.Application.Worksheets(NewSheetName).Select()
                    tRng1 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(FRow, IntRowMin), Globals.ThisAddIn.Application.Cells(Count_Of_Rows, IntRowMin))
                End With

                tRng1.Select()


                Try

                    ' SpecialCells throws when the range holds no blank cells; the Catch then
                    ' leaves column A as it is.
                    Globals.ThisAddIn.Application.Intersect(tRng1, Globals.ThisAddIn.Application.Selection.SpecialCells(Excel.XlCellType.xlCellTypeBlanks)).Select()

                    Globals.ThisAddIn.Application.Selection.ClearContents()

                    ' Each blank cell refers to the one above it, so a run of blanks fills down.
                    ' For example, with names in A2 and A8, rows 3 to 7 all show the name in A2.
                    Globals.ThisAddIn.Application.Selection.FormulaR1C1 = "=R[-1]C"
                    With tRng1
                        ' Writing the values back replaces the formulas with plain text, so the
                        ' names stay put if rows are later moved or deleted.
                        tRng1.Value = tRng1.Value
                    End With
                    Globals.ThisAddIn.Application.Selection.NumberFormat = No_Format
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()

                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try


            Try
                ' The format of the first data cell in column B is copied onto the name column, so
                ' names match the pasted data.
                Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.Copy()

                Globals.ThisAddIn.Application.ActiveSheet.Range("A2:A" & AllLedger_Count & "").Select()

                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteFormats, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.CutCopyMode = False
            Catch ex As Exception

            End Try

            ' The header cell A1 takes the format of the first copied header cell, B1.
            Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Select()
            Globals.ThisAddIn.Application.Selection.Copy()

            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteFormats, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)


            Try
                ' Shades each block's first name cell, so the place where each source sheet begins
                ' stands out.
                For iBlankcnt As Integer = 0 To Ary_SelectedCells.Count - 1
                    Dim iCell As String = Ary_SelectedCells(iBlankcnt).ToString
                    Globals.ThisAddIn.Application.ActiveSheet.Range("" & iCell & "").Select()
                    With Globals.ThisAddIn.Application.Selection.Interior
                        .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
                        .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                        .ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorAccent1
                        .TintAndShade = 0.599993896298105
                        .PatternTintAndShade = 0
                    End With
                Next
            Catch ex As Exception

            End Try

            Try
                ' The used range starts at row 1, so its row count is the last used row.
                Dim lastRow1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Globals.ThisAddIn.Application.ActiveSheet.Range("A2:A" & lastRow1 & "").Select()

                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlTop
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                    .MergeCells = False
                End With

                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                ' The filter is placed on the table around A1, with row 1 as its header row.
                Globals.ThisAddIn.Application.Selection.AutoFilter()
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.CutCopyMode = False

            'Autofit
            Globals.ThisAddIn.Application.Cells.Select()
            ' Widths are set after all names and data are in place, so each column fits its
            ' longest entry.
            Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()

            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
