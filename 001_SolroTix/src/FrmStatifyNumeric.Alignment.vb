' Formats the active worksheet of the host Excel application, once a stratification report sits on
' it, by working through the application's current selection. Alignment picks one of two layouts
' from Chk_DisplayCount. With counts, rows 1 and 2 form a two-line header and the count and sum
' total columns can be removed. Without counts, row 1 is the header, the data columns get the
' Comma style, and a single "Grand Total" column can be removed. Chk_ColumnTotal and Chk_RowTotal
' then decide whether the total columns and the last used row stay. A1 is reselected between steps
' because each Find searches after the active cell.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmStatifyNumeric
    Inherits System.Windows.Forms.Form

    Private Sub Alignment()
        ' Holds a row count as text so it can be joined into a row reference such as "20:20".
        Dim UsedRows As String
        If Chk_DisplayCount.Checked Then
            ' In the count layout the label "Range" goes into A2, the lower of the two header
            ' rows.
            Globals.ThisAddIn.Application.Range("A2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Range"
            ' UsedRange.Address is absolute, e.g. "$A$1:$F$20"; the part after ":" with "$"
            ' removed is "F20", the bottom-right used cell, before REMOVEALPHA is applied.
            Dim UsedRows2 As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
            UsedRows2 = Split(UsedRows2, ":")(1)
            UsedRows2 = UsedRows2.Replace("$", "")
            UsedRows2 = REMOVEALPHA(UsedRows2)
            ' The header range is built by joining REMOVEALPHA's result to row 2, so it depends on
            ' that result being a column reference; it then runs from column A across both header
            ' rows.
            Globals.ThisAddIn.Application.Range("A1:" & UsedRows2 & "2").Select()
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
                .Pattern = Excel.Constants.xlSolid
                .PatternColorIndex = Excel.Constants.xlAutomatic
                .Color = 65535
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
            Globals.ThisAddIn.Application.Rows("1:1").Select()
            ' Header cells in row 1 that hold dates show as month and year; text headers are not
            ' changed by this format.
            Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"
            Globals.ThisAddIn.Application.Range("A1").Select()
            If Chk_ColumnTotal.Checked = True Then
            Else
                ' The count and sum total columns are located by header text built from the
                ' selected stratification field. Find uses a part match, ignores case and searches
                ' by rows after A1, so the first cell containing the text decides which column
                ' goes.
                Dim DeleteColumn As String = "Total Sum of Count_" & cboFieldToStratify.SelectedItem & ""
                Globals.ThisAddIn.Application.Cells.Find(What:=DeleteColumn, after:=Globals.ThisAddIn.Application.ActiveCell,
                        LookIn:=XlFindLookIn.xlFormulas, lookat:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows,
                        searchdirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                Dim ColumnAddress As String = Globals.ThisAddIn.Application.Selection.Address
                ColumnAddress = REMOVEALPHA(ColumnAddress)
                Globals.ThisAddIn.Application.Columns(ColumnAddress & ":" & ColumnAddress & "").Select()
                ' The whole column is deleted and the later columns shift left, so the second Find
                ' runs on the already shifted sheet.
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
                Globals.ThisAddIn.Application.Range("A1").Select()
                DeleteColumn = "Total Sum of Sum_" & cboFieldToStratify.SelectedItem & ""
                Globals.ThisAddIn.Application.Cells.Find(What:=DeleteColumn, after:=Globals.ThisAddIn.Application.ActiveCell,
                        LookIn:=XlFindLookIn.xlFormulas, lookat:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows,
                        searchdirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                ColumnAddress = Globals.ThisAddIn.Application.Selection.Address
                ColumnAddress = REMOVEALPHA(ColumnAddress)
                Globals.ThisAddIn.Application.Columns(ColumnAddress & ":" & ColumnAddress & "").Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' The workbook is saved only on this path, after both total columns are gone.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            End If
            Try
                ' Alerts are turned off before the replace, and any exception from it is swallowed
                ' so the remaining formatting still runs.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.Rows("1:2").Select()
                ' Removes "Sum of" from the header text in rows 1 and 2 only; "Sum of Amount"
                ' becomes " Amount", keeping the leading space.
                Globals.ThisAddIn.Application.Selection.Replace(What:="Sum of", Replacement:="", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.Range("A1").Select()
        Else
            Globals.ThisAddIn.Application.Range("A1").Select()
            ' In the layout without counts there is a single header row, so "Range" goes into A1.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Range"
            Dim UsedRange As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
            UsedRange = Split(UsedRange, ":")(1)
            UsedRange = UsedRange.Replace("$", "")
            UsedRange = REMOVEALPHA(UsedRange)
            ' Every column from A to the last used column gets the Comma style, header row
            ' included, before the header is styled on its own.
            Globals.ThisAddIn.Application.Columns("A:" & UsedRange & "").Select()
            Globals.ThisAddIn.Application.Selection.Style = "Comma"
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Range("A1:" & UsedRange & "1").Select()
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
                .Pattern = Excel.Constants.xlSolid
                .PatternColorIndex = Excel.Constants.xlAutomatic
                .Color = 65535
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
            Globals.ThisAddIn.Application.Rows("1:1").Select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"
            Globals.ThisAddIn.Application.Range("A1").Select()
            If Chk_ColumnTotal.Checked = True Then
            Else
                Dim UsedRangeFirstColumn As String
                ' Without counts there is a single "Grand Total" column to remove. If no cell
                ' matches, Find returns Nothing and no column is deleted.
                Dim GrandTotalCell As Excel.Range = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total", after:=Globals.ThisAddIn.Application.ActiveCell,
                       LookIn:=XlFindLookIn.xlFormulas, lookat:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows,
                       searchdirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                If GrandTotalCell IsNot Nothing Then
                    GrandTotalCell.Select()
                    UsedRangeFirstColumn = Globals.ThisAddIn.Application.Selection.Address
                    UsedRangeFirstColumn = REMOVEALPHA(UsedRangeFirstColumn)
                    Globals.ThisAddIn.Application.Columns(UsedRangeFirstColumn & ":" & UsedRangeFirstColumn & "").Select()
                    Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
                End If
                Globals.ThisAddIn.Application.Range("A1").Select()
            End If
        End If
        ' Rows.Count is used directly as the number of the last row, which holds only when the
        ' used range begins at row 1.
        UsedRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        If Chk_RowTotal.Checked = True Then
        Else
            ' When row totals are not wanted, the whole last used row is deleted and the rows
            ' below it move up.
            Globals.ThisAddIn.Application.Rows(UsedRows & ":" & UsedRows & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
End Class
