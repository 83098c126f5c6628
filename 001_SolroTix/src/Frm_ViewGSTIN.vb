' Form whose only coded behavior closes it on a cancel click.
Imports System.Windows.Forms

Public Class Frm_ViewGSTIN

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
End Class
