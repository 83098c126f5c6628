Option Compare Text

''' <summary>
''' Mail template: the sender name, subject, salutation, up to four body paragraphs, signature and
''' attachments of the mails the Send Mail functions write (Mailing_* values).
''' </summary>
Public Class Frm_MailTemplate

    Private Sub Frm_MailTemplate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The values of an earlier template are shown again; the salutation keeps its default until one is set.
        Txt_MailName.Text = Mailing_Name
        Txt_Subject.Text = Mailing_Subject
        If Mailing_GenericAddressName IsNot Nothing Then Txt_Salutation.Text = Mailing_GenericAddressName
        Txt_Body1.Text = Mailing_GenericMailBody1
        Txt_Body2.Text = Mailing_GenericMailBody2
        Txt_Body3.Text = Mailing_GenericMailBody3
        Txt_Body4.Text = Mailing_GenericMailBody4
        If Mailing_Signature IsNot Nothing Then Txt_Signature.Text = Mailing_Signature.Replace("<br />", vbCrLf)
    End Sub

    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click
        Using fileOpen As New OpenFileDialog()
            fileOpen.RestoreDirectory = True
            If fileOpen.ShowDialog() = DialogResult.OK Then Txt_Attachment.Text = fileOpen.FileName
        End Using
    End Sub

    Private Sub Btn_Attachement_Click(sender As Object, e As EventArgs) Handles Btn_Attachement.Click
        If Not System.IO.File.Exists(Trim(Txt_Attachment.Text)) Then
            MessageBox.Show("Please select the file to attach.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Mailing_Attachment.Add(Trim(Txt_Attachment.Text))
        Txt_Attachment.Text = ""
        MessageBox.Show("Attachment added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Btn_ViewAllAttachements_Click(sender As Object, e As EventArgs) Handles Btn_ViewAllAttachements.Click
        Dim xform As New Frm_ViewAllAttachments
        xform.ShowDialog()
    End Sub

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        If Trim(Txt_Subject.Text) = "" Or Trim(Txt_Body1.Text) = "" Then
            MessageBox.Show("Please enter the subject and the mail body.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Mailing_Name = Trim(Txt_MailName.Text)
        Mailing_Subject = Trim(Txt_Subject.Text)
        Mailing_GenericAddressName = Trim(Txt_Salutation.Text)
        Mailing_GenericMailBody1 = Trim(Txt_Body1.Text)
        Mailing_GenericMailBody2 = Trim(Txt_Body2.Text)
        Mailing_GenericMailBody3 = Trim(Txt_Body3.Text)
        Mailing_GenericMailBody4 = Trim(Txt_Body4.Text)
        Mailing_Signature = Trim(Txt_Signature.Text).Replace(vbCrLf, "<br />").Replace(vbLf, "<br />")
        Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

End Class
