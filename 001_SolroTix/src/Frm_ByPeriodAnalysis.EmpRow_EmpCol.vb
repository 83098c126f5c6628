' Removes blank rows and columns from the add-in's active worksheet. EmpRow and EmpCol each take a
' count from the used range, walk from that index back to 1, delete lines where CountA finds
' nothing, and ignore any error.
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop

Partial Public Class Frm_ByPeriodAnalysis
    Inherits System.Windows.Forms.Form

#Region "BUSINESS"

    Private Sub EmpRow()
        Try
            Dim _lastRow As Long
            Dim _row As Long

            _lastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

            ' Going backwards matters because each delete shifts later rows up; deleting row 5
            ' moves row 6 into 5, which was already checked.
            For _row = _lastRow To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(_row)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(_row).entirerow.delete
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub EmpCol()
        Try
            Dim _lastcolumn As Long
            Dim _column As Long

            _lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            ' Same reverse walk as EmpRow, so deletions only shift columns already checked.
            For _column = _lastcolumn To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(_column)) = 0 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, _column).value IsNot DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(_column).EntireColumn.Delete
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
