''' <summary>
''' Disposes the form on Button1 click, then runs any window messages still queued.
''' </summary>
Public Class FrmErrorForm
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Dispose()
        Application.DoEvents()
    End Sub
End Class
