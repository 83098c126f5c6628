' Collects a sender display name, subject, HTML body and attachment paths, then sends one separate
' email to each address in the shared Mail_Ids list, using SMTP settings held in shared variables.
' Loading the form empties the shared attachment list. The attach button appends paths to that
' list, and the send handler reads it along with the CC and BCC lists while building every
' message. An error for one recipient is recorded rather than stopping the loop, and all errors
' are shown together before the form closes. Option Compare Text makes the "True"/"False" flag
' checks case-insensitive.
Option Compare Text

Imports System.Net
Imports System.Net.Mail

Public Class Frm_PasteCopiedContent

    Private Sub Frm_PasteCopiedContent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Emptying the shared list here keeps attachments added on an earlier opening of the form
        ' out of the next send.
        GlobalVariable1.Mailing_Attachment.Clear()
        Txt_BodyMsg.Clear()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Send_Click(sender As Object, e As EventArgs) Handles Btn_Send.Click
        STartProgressBar()

        Dim server As String = ""
        Dim port As String = ""
        Dim emailID As String = ""
        Dim emailIDPwd As String = ""
        server = Mail_ServerName
        port = Mail_Port
        emailID = Mail_EmailId
        emailIDPwd = Mail_Password
        ' Name and subject are stored in shared variables before the loop, so every message uses
        ' the same values.
        Mailing_Name = Trim(Txt_MailName.Text)
        Mailing_Subject = Trim(Txt_Subject.Text)
        Dim failures As New System.Collections.Generic.List(Of String)
        ' Each address gets its own message, and the CC and BCC lists are added to every one: with
        ' 3 addresses and 2 CC entries, each CC address receives 3 copies.
        For i = 0 To Mail_Ids.Count - 1
            Dim address As String = ""
            address = Mail_Ids(i).ToString
            If address IsNot Nothing Then
                Try
                    Dim mailaddress As String
                    mailaddress = LCase(address)
                    Dim from As New MailAddress(Mailing_Name & " <" & emailID & ">")
                    Using mail As New MailMessage()
                        Dim msgbody As String = Nothing
                        mail.Subject = If(Mailing_Subject, "")
                        mail.Body = Txt_BodyMsg.DocumentText
                        mail.IsBodyHtml = True
                        Using smtpClient As New SmtpClient()
                        smtpClient.Host = If(server, "")
                        ' A status that is neither "True" nor "False" leaves EnableSsl at the
                        ' SmtpClient default of False.
                        If Mail_CertificateStatus = "True" Then
                            smtpClient.EnableSsl = True
                        ElseIf Mail_CertificateStatus = "False" Then
                            smtpClient.EnableSsl = False
                        End If
                        Dim credential As New System.Net.NetworkCredential(If(emailID, ""), If(emailIDPwd, ""))
                        mail.From = from
                        mail.[To].Add(New MailAddress(mailaddress))
                        ' An invalid CC or BCC address stops this message, and the failure is
                        ' reported with the others.
                        Try
                            If Mailing_CCStatus = "True" Then
                                For j = 0 To Mailing_CCMailIDs.Count - 1
                                    Dim address1 As String = ""
                                    address1 = Mailing_CCMailIDs(j).ToString
                                    mail.CC.Add(New MailAddress(If(address1, "")))
                                Next
                            End If

                            If Mailing_BccStatus = "True" Then
                                For j = 0 To Mailing_BccMailIDs.Count - 1
                                    Dim address1 As String = ""
                                    address1 = Mailing_BccMailIDs(j).ToString
                                    mail.Bcc.Add(New MailAddress(If(address1, "")))
                                Next
                            End If
                        Catch ex As Exception
                            Throw
                        End Try
                        ' A path that cannot be opened stops this message, and the failure is
                        ' reported with the others.
                        Try
                            ' Files are opened again for each message, and disposing the
                            ' MailMessage at the end of its Using block also disposes these
                            ' attachments.
                            For j = 0 To Mailing_Attachment.Count - 1
                                Dim address1 As String = ""
                                address1 = Mailing_Attachment(j).ToString
                                Dim attachdata As New Attachment(address1)
                                mail.Attachments.Add(attachdata)
                            Next
                        Catch ex As Exception
                            Throw
                        End Try

                        ' Credentials is assigned after UseDefaultCredentials, so the stored email
                        ' ID and password are what the client sends.
                        smtpClient.UseDefaultCredentials = True
                        smtpClient.Credentials = credential
                        ' A non-numeric port throws here inside the per-recipient Try, so every
                        ' recipient is listed as failed with that same message.
                        smtpClient.Port = CInt(port)
                        smtpClient.Send(mail)
                        End Using
                    End Using
                Catch ex As Exception
                    ' Each entry reads "address: reason" and appears on its own line in the
                    ' warning below.
                    failures.Add(address & ": " & ex.Message)
                End Try
            End If
        Next
        ' When every send succeeds, the form closes with no confirmation.
        If failures.Count > 0 Then
            EndProgressBar()
            MessageBox.Show("Mail could not be sent to the following recipients:" & vbCrLf & String.Join(vbCrLf, failures), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Me.Close()
        EndProgressBar()
    End Sub

    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click
        Using openFileDialog As New OpenFileDialog()
            openFileDialog.RestoreDirectory = True
            If openFileDialog.ShowDialog() = DialogResult.OK Then
                Txt_Attachment.Text = openFileDialog.FileName
            End If
        End Using
    End Sub

    Private Sub Btn_Attachement_Click(sender As Object, e As EventArgs) Handles Btn_Attachement.Click
        ' The path is stored without checking that the file exists. An empty or unreadable path
        ' only surfaces at send time, where it fails every recipient.
        GlobalVariable1.Mailing_Attachment.Add(Trim(Txt_Attachment.Text))
        Txt_Attachment.Text = ""
        MessageBox.Show("Attachment added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Btn_ViewAllAttachements_Click(sender As Object, e As EventArgs) Handles Btn_ViewAllAttachements.Click
        Dim obj_Frm_ViewAllAttachments As New Frm_ViewAllAttachments
        obj_Frm_ViewAllAttachments.ShowDialog()
    End Sub

End Class
