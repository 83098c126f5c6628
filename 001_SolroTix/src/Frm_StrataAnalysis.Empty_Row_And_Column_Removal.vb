Imports Newtonsoft.Json
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools

Partial Public Class Frm_StrataAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub EmpRow()
        Try
            Dim i As Long

            ' Starts at the last used row: a used range starting at row 3 with 5 rows gives 3 + 5
            ' - 1 = 7. Counting down means a deletion never shifts a row not yet checked.
            For i = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1 To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EmpCol()
        Try
            Dim j As Long

            ' Same backward walk, so deleting column j leaves the unchecked columns to its left in
            ' place.
            For j = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1 To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(j)) = 0 Then
                    If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, j).value Is DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(j).EntireColumn.Delete()
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every toggle, applying SelectAll or UnSelectAll to the list.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Me.Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Me.Lst_SelInputFld)
        ElseIf Me.Chk_LstSelFldSelAll.Checked = False Then
            UnSelectAll(Me.Lst_SelInputFld)
        End If
    End Sub

End Class
