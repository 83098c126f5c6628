Option Compare Text

''' <summary>
''' Update download: downloads the file at the address in txtFileName (the update setup the
''' caller names) into the user's temp folder, showing the progress.
''' </summary>
Public Class mainForm

    Private WithEvents client As System.Net.WebClient
    Private targetPath As String

    Private Sub Btn_Download_Click(sender As Object, e As EventArgs) Handles Btn_Download.Click
        Dim address As Uri = Nothing
        If Not Uri.TryCreate(Trim(txtFileName.Text), UriKind.Absolute, address) Then
            MessageBox.Show("The download address is not valid.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        targetPath = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetFileName(address.LocalPath))
        Btn_Download.Enabled = False
        lblStatus.Text = "Downloading..."
        client = New System.Net.WebClient()
        client.DownloadFileAsync(address, targetPath)
    End Sub

    Private Sub client_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs) Handles client.DownloadProgressChanged
        ProgressBar1.Value = Math.Max(0, Math.Min(100, e.ProgressPercentage))
    End Sub

    Private Sub client_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles client.DownloadFileCompleted
        Btn_Download.Enabled = True
        If e.Cancelled Then
            lblStatus.Text = "Download cancelled."
        ElseIf e.Error IsNot Nothing Then
            lblStatus.Text = "Download failed: " & e.Error.Message
        Else
            ProgressBar1.Value = 100
            lblStatus.Text = "Downloaded to " & targetPath
        End If
    End Sub

    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        If client IsNot Nothing AndAlso client.IsBusy Then client.CancelAsync()
        Close()
    End Sub

End Class
