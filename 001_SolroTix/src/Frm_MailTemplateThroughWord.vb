' A form that gathers a mailing's name, subject, signature, body file and attachment paths into
' shared Mailing_* values, then closes. It sends nothing itself. Loading clears the attachment
' list, and the attach button appends one path per press. Send stores the name, subject and
' signature, then fills Mailing_SelectdeFileContent from a text file or empties it for a Word
' file.
Imports System.Windows.Forms

Public Class Frm_MailTemplateThroughWord
    Private Sub Frm_MailTemplateThroughWord_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each opening of the form starts with an empty attachment list, so paths added during an
        ' earlier opening are dropped.
        Mailing_Attachment.Clear()
    End Sub

    Private Sub Btn_Browse2SelectFile_Click(sender As Object, e As EventArgs) Handles Btn_Browse2SelectFile.Click
        Using FileOpen As New OpenFileDialog()
            FileOpen.Filter = "Text Document|*.txt|Word Document|*.doc;*.docx;"
            FileOpen.RestoreDirectory = True
            If (FileOpen.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Txt_SelectedFile2Send.Text = FileOpen.FileName
            End If
        End Using

    End Sub

    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click
        Using FileOpen As New OpenFileDialog()
            FileOpen.RestoreDirectory = True
            If (FileOpen.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Txt_Attachment.Text = FileOpen.FileName
            End If
        End Using
    End Sub

    Private Sub Btn_Attachement_Click(sender As Object, e As EventArgs) Handles Btn_Attachement.Click
        ' The trimmed text is appended unchecked, so the same path can be added twice and an empty
        ' box adds an empty string.
        Mailing_Attachment.Add(Trim(Txt_Attachment.Text))
        Txt_Attachment.Text = ""
        MessageBox.Show("Attachment added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Btn_Send_Click(sender As Object, e As EventArgs) Handles Btn_Send.Click
        Mailing_Name = Trim(Txt_MailName.Text)
        Mailing_Subject = Trim(Txt_Subject.Text)
        ' A signature without a comma is used as typed, and any text after a second comma is dropped.
        ' The default "Regards,…" becomes "Regards,<br />" followed by the two line breaks and the
        ' closing line.
        Dim dd() As String = Txt_Signature.Text.Split({","c})
        If dd.Length > 1 Then
            Mailing_Signature = dd(0) & ",<br />" & dd(1)
        Else
            Mailing_Signature = dd(0)
        End If

        ' This is a substring test on the whole path, so any path containing ".doc", ".docx"
        ' included, takes this branch.
        If Txt_SelectedFile2Send.Text.Contains(".docx") = True Or Txt_SelectedFile2Send.Text.Contains(".doc") Then
            Mailing_SelectdeFileContent.Clear()
        Else
            Mailing_SelectdeFileContent.Clear()
            ' Returning here keeps the form open, with name, subject and signature already stored.
            If Not System.IO.File.Exists(Txt_SelectedFile2Send.Text) Then
                MessageBox.Show("Please select an existing file to send.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim lines() As String = System.IO.File.ReadAllLines(Txt_SelectedFile2Send.Text)
            Dim agg_para As String = ""
            ' Each file line becomes one list entry, because agg_para is overwritten with the
            ' current line rather than joined.
            For Each line As String In lines
                agg_para = line
                Mailing_SelectdeFileContent.Add(agg_para)
            Next
        End If

        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_ViewAllAttachements_Click(sender As Object, e As EventArgs) Handles Btn_ViewAllAttachements.Click
        ' The viewer opens modally, and Using disposes it once it closes.
        Using xform As New Frm_ViewAllAttachments
            xform.ShowDialog()
        End Using

    End Sub
End Class
