''' <summary>
''' Closes the form on Button1 click, first letting pending window messages run.
''' </summary>
Public Class DumyComboForm

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Application.DoEvents()
        Dispose()
    End Sub
End Class
