' Formats the active Excel sheet as a finished report, working entirely through Excel selections.
' It writes MonthlyReportCharFld into A1, styles every used column, then bolds, centres, fills and
' date-formats the header row. Finally, depending on MonthlyReportColumnTotal and
' MonthlyReportRowTotal, it may delete the "Grand Total" column and the last used row.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb

Partial Public Class Frm_ExceptionReport
    Inherits Form

    Private Sub Alignment()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = MonthlyReportCharFld
        ' The used range address has the form "$A$1:$M$40": splitting on ":" keeps "$M$40", and
        ' removing "$" leaves "M40", which is then passed through REMOVEALPHA.
        Dim strFinalCol As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        strFinalCol = Split(strFinalCol, ":")(1)
        strFinalCol = strFinalCol.Replace("$", "")
        strFinalCol = REMOVEALPHA(strFinalCol)
        ' The Comma style covers whole columns from A through the derived column, so data added to
        ' these columns later also gets it.
        Globals.ThisAddIn.Application.Columns("A:" & strFinalCol).Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Range("A1:" & strFinalCol & "1").Select()
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
            .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' The whole of row 1, not only the used header cells, shows date values as abbreviated
        ' month and two-digit year.
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The Then branch is empty, so any value other than "True" removes the total column; with
        ' Option Compare Text, "TRUE" or "true" also count as "True".
        If MonthlyReportColumnTotal = "True" Then
        Else
            Dim strColumn As String = Nothing
            ' The search starts after the A1 cell and runs by rows, so a match in the header row
            ' is found before any in the data rows. With no match no column is deleted.
            Dim GrandTotalCell As Range = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:= _
        XlLookAt.xlPart, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:= _
        XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
            If GrandTotalCell IsNot Nothing Then
                GrandTotalCell.Select()
                strColumn = Globals.ThisAddIn.Application.Selection.Address
                strColumn = REMOVEALPHA(strColumn)
                Globals.ThisAddIn.Application.Columns(strColumn & ":" & strColumn).Select()
                ' Deleting the column shifts all later columns one place left.
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlToLeft)
            End If
            Globals.ThisAddIn.Application.Range("A1").Select()
        End If
        Dim strUsedRange As String = Nothing
        ' The row count is stored as a string so it can be joined into a row reference such as
        ' "40:40".
        strUsedRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        If MonthlyReportRowTotal = "True" Then
        Else
            Globals.ThisAddIn.Application.Rows(strUsedRange & ":" & strUsedRange).Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
End Class
