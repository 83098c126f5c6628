Option Compare Text

''' <summary>
''' Lists the files added as mail attachments (Mailing_Attachment) and lets the user remove some.
''' </summary>
Public Class Frm_ViewAllAttachments

    Private Sub Frm_ViewAllAttachments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each attachment In Mailing_Attachment
            lstAttachments.Items.Add(attachment)
        Next
    End Sub

    Private Sub Btn_Remove_Click(sender As Object, e As EventArgs) Handles Btn_Remove.Click
        If lstAttachments.SelectedIndex < 0 Then
            MessageBox.Show("Please select the attachment to remove.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Mailing_Attachment.RemoveAt(lstAttachments.SelectedIndex)
        lstAttachments.Items.RemoveAt(lstAttachments.SelectedIndex)
    End Sub

    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        Close()
    End Sub

End Class
