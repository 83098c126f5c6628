' When the sparklines checkbox reads checked at click time, a modal options dialog opens;
' otherwise the click does nothing.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports System.Drawing.Printing


Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    Private Sub Chk_SparkLines_Click(sender As Object, e As EventArgs) Handles Chk_SparkLines.Click
        If Chk_SparkLines.Checked = True Then
            Dim OBJ As New Frm_DisplaySparklinesOption
            OBJ.ShowDialog()
            ' ShowDialog blocks until the dialog closes, so disposing it here happens only after
            ' the user finishes.
            OBJ.Dispose()
        End If
    End Sub


End Class
