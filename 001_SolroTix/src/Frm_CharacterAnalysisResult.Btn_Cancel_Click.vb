' Closes the form when Btn_Cancel is clicked, with no other handling.
Partial Public Class Frm_CharacterAnalysisResult
    Inherits Form

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

End Class
