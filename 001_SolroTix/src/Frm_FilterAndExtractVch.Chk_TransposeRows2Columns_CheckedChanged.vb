' Checking the transpose box switches output to an Excel sheet, then opens the transpose form
' modally and disposes it once closed; unchecking does nothing.
Partial Public Class Frm_FilterAndExtractVch
    Inherits System.Windows.Forms.Form

    Private Sub Chk_TransposeRows2Columns_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_TransposeRows2Columns.CheckedChanged
        If Chk_TransposeRows2Columns.Checked Then
            Rb_ExcelSheet.Checked = True
            Dim TranposeRowsCols As New Frm_TransposeRowsToColumns
            TranposeRowsCols.ShowDialog()
            ' Forms shown with ShowDialog are not disposed when closed, so this call releases it.
            TranposeRowsCols.Dispose()
        End If
    End Sub
End Class
