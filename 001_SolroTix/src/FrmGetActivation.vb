Option Compare Text

''' <summary>
''' Get Activation Code: takes the 8-character activation serial number and prepares the mail that
''' asks support for the activation code (the code itself is issued by the vendor, not here).
''' </summary>
Public Class FrmGetActivation

    Private Const SupportAddress As String = "support@contoso.example"

    Private Sub Btn_Request_Click(sender As Object, e As EventArgs) Handles Btn_Request.Click
        Dim serialNo As String = Trim(txtGetActSerialNo.Text)
        If serialNo.Length < 8 Then
            MessageBox.Show("Serial Number is not valid", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim subject As String = "Please provide the Activation Code for - " & serialNo
        Try
            Dim p As New ProcessStartInfo("mailto:" & SupportAddress & "?subject=" & Uri.EscapeDataString(subject))
            p.UseShellExecute = True
            Process.Start(p)
        Catch ex As Exception
            MessageBox.Show("Please send a mail to " & SupportAddress & " with the subject:" & vbCrLf & subject, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

End Class
