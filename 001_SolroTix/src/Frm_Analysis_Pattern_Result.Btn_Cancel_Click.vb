' Closes this form when the Cancel button is clicked, without any other processing.
Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub
End Class
