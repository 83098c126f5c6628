' Sends one HTML email per address read from a single column of the active Excel worksheet, using
' SMTP settings chosen on this form. On load, the address range is prefilled from the current
' selection. The mail type picks the server, port, SSL and a domain suffix for the sender. Send
' validates the inputs, reads the addresses and copies the settings into shared fields. It then
' either opens a chosen Word file for the user to paste from and stops, or builds and sends each
' message from shared subject, content, signature, CC/Bcc and attachment values, counting
' failures. Option Compare Text makes every "=" string test here case-insensitive.
Option Compare Text

Imports System.Net
Imports System.Net.Mail
Public Class Frm_SendMultipleMailsInWord

#Region "Form Load"

    Private Sub Frm_SendMultipleMailsInWord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Selected_WorkSheet As String = ""
        ' The sheet name is taken before the Try, so it is captured even when the selection cannot
        ' be read as a range.
        Selected_WorkSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
        Try
            Dim sRangeSelected_Address As String
            ' Example: a selection of "$B$2:$B$10" becomes "B2:B10", giving a start of "B2" and an
            ' end of "B10". For a single cell there is no ":", so the second Split index throws
            ' and the end box stays empty while the start box is already filled.
            sRangeSelected_Address = Globals.ThisAddIn.Application.Selection.Address
            sRangeSelected_Address = sRangeSelected_Address.Replace("$", "")

            Txt_StartingRange.Text = sRangeSelected_Address.Split(":")(0)
            Txt_EndingRange.Text = sRangeSelected_Address.Split(":")(1)
        Catch ex As Exception

        End Try
        Cbo_SelectWorksheet.Items.Clear()
        Try
            Cbo_SelectWorksheet.Items.Add(Selected_WorkSheet & "")
        Catch ex As Exception
        End Try

        ' The list holds just the active sheet's name, so index 0 selects it.
        Cbo_SelectWorksheet.SelectedIndex = 0
        Cbo_SelectTypeofMails.SelectedIndex = 0
        ' This runs after the mail type is selected, so the suffix label starts blank even if that
        ' selection's handler filled it.
        Lbl_MailType.Text = ""
        Txt_SelectedFileType.Text = ""
    End Sub

#End Region

#Region "Mail Type Change event : which show the user type of Mail"

    Private Sub Cbo_SelectTypeofMails_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SelectTypeofMails.SelectedIndexChanged
        ' The placeholder item changes nothing, so the server, port and SSL fields keep their
        ' previous values.
        If Cbo_SelectTypeofMails.SelectedItem = "--Select Type of Mail--" Then
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Gmail" Then
            Txt_ServerName.Text = "smtp.gmail.com"
            Txt_PortNo.Text = "587"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@gmail.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False
            Exit Sub
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Yahoo" Then
            Txt_ServerName.Text = "smtp.mail.yahoo.com"
            Txt_PortNo.Text = "465"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@yahoo.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False
            Exit Sub
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Hotmail" Then
            Txt_ServerName.Text = "smtp.live.com"
            Txt_PortNo.Text = "25"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@hotmail.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False
            Exit Sub
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Rediffmail" Then
            Txt_ServerName.Text = "smtp.rediffmailpro.com"
            Txt_PortNo.Text = "25"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@rediffmail.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False
            Exit Sub
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "AOL" Then
            Txt_ServerName.Text = "smtp.aol.com"
            Txt_PortNo.Text = "587"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@aol.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False
            Exit Sub
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Netscape" Then
            Txt_ServerName.Text = "smtp.isp.netscape.com"
            Txt_PortNo.Text = "25"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@netscape.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False
            Exit Sub
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Other" Then
            Txt_ServerName.Text = ""
            Txt_PortNo.Text = ""
            Txt_ServerName.Enabled = True
            ' This text is only a hint. For "Other", the send code uses the typed address as it is
            ' and never appends the label.
            Lbl_MailType.Text = "<@Domain.com>"
            Chk_SSLCertification.Checked = False
            Chk_SSLCertification.Enabled = True
            Exit Sub
        End If
    End Sub

#End Region

#Region "Show and Hide password"

    Private Sub Chk_ShowPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_ShowPassword.CheckedChanged
        ' When unchecked, the password is masked with "*".
        If Chk_ShowPassword.CheckState = CheckState.Checked Then
            Txt_Password.PasswordChar = ""
        Else
            Txt_Password.PasswordChar = "*"
        End If
    End Sub

#End Region

#Region "Send Mails Code - Word"

    Private Sub Btn_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Send.Click
        ' The checks run in order, and the first one that fails shows its message and exits before
        ' any Excel setting is touched.
        If Cbo_SelectWorksheet.SelectedItem = "--Please select worksheet--" Then
            MessageBox.Show("Please select valid worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "--Select Type of Mail--" Then
            MessageBox.Show("Please select valid mail type", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Txt_ServerName.Text = "" Then
            MessageBox.Show("Please enter valid server name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Txt_PortNo.Text = "" Then
            MessageBox.Show("Please enter valid port name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Txt_EmailId.Text = "" Then
            MessageBox.Show("Please enter valid mail id", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Txt_Password.Text = "" Then
            MessageBox.Show("Please enter valid password", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' Alerts and screen updating are turned off for the whole send and are restored in the
            ' Finally block, even when an exception leaves this handler.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' Counts only the messages that failed inside the per-address loop. Errors before that
            ' loop are not counted.
            Dim FailedCount As Integer = 0

            Try
                STartProgressBar()
                Dim SelectedRangeValue As New ArrayList
                Dim sSelectdeRowStart, sSelectdeRowEnd As String
                Dim RowStart, RowEnd As Integer

                sSelectdeRowStart = Trim(Txt_StartingRange.Text)
                sSelectdeRowEnd = Trim(Txt_EndingRange.Text)
                sSelectdeRowStart = REMOVENUMERIC(sSelectdeRowStart)
                sSelectdeRowEnd = REMOVENUMERIC(sSelectdeRowEnd)
                ' A non-numeric row throws here. With no Catch, the error escapes the handler
                ' after the Finally block restores Excel.
                RowStart = CInt(sSelectdeRowStart)
                RowEnd = CInt(sSelectdeRowEnd)
                ' The column comes only from the starting cell, so both ends are read from that
                ' one column. For example, "B2" to "B10" reads cells B2 through B10.
                Dim Column As String = REMOVEALPHA(Txt_StartingRange.Text)
                SelectedRangeValue.Clear()

                Mail_Ids.Clear()
                ' If the start row is after the end row, the loop does not run and no mail is
                ' sent. Application.Range reads the active sheet, not the combo's choice.
                For i As Integer = RowStart To RowEnd
                    Dim Temp_SelectedRangeValue As String = Globals.ThisAddIn.Application.Range(Column & i).Value
                    SelectedRangeValue.Add(Temp_SelectedRangeValue)
                    ' The shared Mail_Ids list receives the same cell values. The local list is
                    ' the one the send loop walks.
                    Mail_Ids.Add(Temp_SelectedRangeValue)
                Next
                Mail_ServerName = ""
                Mail_Port = ""
                Mail_EmailId = ""
                Mail_Password = ""
                ' The SSL choice is stored as the text "True" or "False", not as a Boolean.
                Mail_CertificateStatus = ""
                If Chk_SSLCertification.Checked = True Then
                    Mail_CertificateStatus = "True"
                Else
                    Mail_CertificateStatus = "False"
                End If

                Dim Server_Name, Port_No, EmailId, Password As String
                Server_Name = ""
                Port_No = ""
                EmailId = ""
                Password = ""
                Server_Name = Trim(Txt_ServerName.Text)
                Mail_ServerName = Server_Name
                Port_No = Trim(Txt_PortNo.Text)
                Mail_Port = Port_No

                If Cbo_SelectTypeofMails.SelectedItem = "Other" Then
                    EmailId = Trim(Txt_EmailId.Text)
                    Mail_EmailId = EmailId
                Else
                    ' For the named providers, the domain suffix from the label completes the
                    ' sender address.
                    EmailId = Trim(Txt_EmailId.Text) & Lbl_MailType.Text
                    Mail_EmailId = EmailId
                End If

                Password = Trim(Txt_Password.Text)
                Mail_Password = Password

                'New logic for Attachment opening (Every File should be open and closed)
                If Txt_SelectedFileType.Text.Contains(".docx") = True Or Txt_SelectedFileType.Text.Contains(".doc") = True Then
                    Try
                        Dim TempMsgResult As Object = MessageBox.Show("Selected Doc file will open, Please copy the content from doc file and paste in opened form.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        If TempMsgResult = System.Windows.Forms.DialogResult.OK Then
                            ' The IDs of Word processes that are already running are recorded, so
                            ' the cleanup below can tell them apart from the one this call starts.
                            Dim WordIdsBefore As New ArrayList
                            For Each openWord As Process In Diagnostics.Process.GetProcessesByName("WINWORD")
                                WordIdsBefore.Add(openWord.Id)
                            Next
                            ' Opens the file with its associated program.
                            Process.Start(Txt_SelectedFileType.Text)
                            ' Waits a fixed 10 seconds for Word to open. The form is blocked
                            ' during the wait.
                            Threading.Thread.Sleep(10000)
                            Dim Content = New Frm_PasteCopiedContent
                            ' The dialog is modal, so the cleanup below runs only after the paste
                            ' form is closed.
                            Content.ShowDialog()
                            Try
                                Dim localByName As Process() = Diagnostics.Process.GetProcessesByName("winword.exe")
                                If localByName.Length > 0 Then
                                    For Each curProcess As Process In localByName
                                        curProcess.Kill()
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                            'Kill Word process
                            Try
                                ' This ends only the WINWORD processes that were not already running
                                ' before the file was opened.
                                Dim localByName As Process() = Diagnostics.Process.GetProcessesByName("WINWORD")
                                If localByName.Length > 0 Then
                                    For Each curProcess As Process In localByName
                                        If Not WordIdsBefore.Contains(curProcess.Id) Then curProcess.Kill()
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                            ' On this path the send loop is skipped entirely and control jumps to
                            ' closing the form.
                            GoTo EndMails
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' Each address gets its own MailMessage and SmtpClient, both disposed by Using.
                ' Empty cells give Nothing and are skipped.
                For i As Integer = 0 To SelectedRangeValue.Count - 1
                    Dim MailId As String = CStr(SelectedRangeValue.Item(i))
                    If MailId Is Nothing Then
                    Else
                        Try
                            ' The recipient address is lowercased before it is parsed.
                            Dim Single_MailIds As String = LCase(MailId)
                            Dim mfrom As MailAddress = New MailAddress(Mailing_Name & " <" & EmailId & ">")
                            Using mMsg As New MailMessage()
                                Dim MessageBody As String = Nothing

                                'Set values for the mail message information
                                mMsg.Subject = Mailing_Subject & ""
                                Dim Body_SingleMail As String = ""
                                Try
                                    ' Every content line is preceded by "<br />", and an empty
                                    ' line adds only the break. For example, ["Hello", "", "Bye"]
                                    ' gives "<br />Hello<br /><br />Bye". An error part-way is
                                    ' swallowed and keeps the lines built so far.
                                    For j As Integer = 0 To Mailing_SelectdeFileContent.Count - 1
                                        Dim temp_body As String = Mailing_SelectdeFileContent(j).ToString
                                        If temp_body = "" Then
                                            Body_SingleMail += "<br />"
                                        Else
                                            Body_SingleMail += "<br />" & Mailing_SelectdeFileContent(j).ToString
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                ' The signature is set off by a blank break and followed by two
                                ' breaks.
                                Body_SingleMail += "<br />"
                                Body_SingleMail += "<br />" & Mailing_Signature
                                Body_SingleMail += "<br /><br />"
                                mMsg.Body = Body_SingleMail
                                mMsg.IsBodyHtml = True

                                Using smtp As New SmtpClient()
                                    smtp.Host = Server_Name & ""
                                    ' EnableSsl simply mirrors the checkbox, which the named
                                    ' providers force on.
                                    If Chk_SSLCertification.Checked = True Then
                                        smtp.EnableSsl = True
                                    ElseIf Chk_SSLCertification.Checked = False Then
                                        smtp.EnableSsl = False
                                    End If
                                    ' The full sender address, including any appended suffix, is
                                    ' used as the login name.
                                    Dim NetworkCred As New System.Net.NetworkCredential(EmailId & "", Password & "")
                                    mMsg.From = mfrom
                                    mMsg.[To].Add(New MailAddress(Single_MailIds))

                                    'CC and Bcc
                                    Try
                                        ' CC/Bcc are used only while the box is still checked. One bad CC
                                        ' or Bcc address stops this message, and the failure is counted.
                                        If Chk_AddCC.Checked = True Then
                                            ' Because of Option Compare Text, "true" in any case
                                            ' matches.
                                            If Mailing_CCStatus = "True" Then
                                                For j As Integer = 0 To Mailing_CCMailIDs.Count - 1
                                                    Dim Temp_MailID As String = Mailing_CCMailIDs(j).ToString
                                                    mMsg.CC.Add(New MailAddress(Temp_MailID & ""))
                                                Next
                                            End If

                                            'Bcc
                                            If Mailing_BccStatus = "True" Then
                                                For j As Integer = 0 To Mailing_BccMailIDs.Count - 1
                                                    Dim Temp_MailID As String = Mailing_BccMailIDs(j).ToString
                                                    mMsg.Bcc.Add(New MailAddress(Temp_MailID & ""))
                                                Next
                                            End If
                                        End If
                                    Catch ex As Exception
                                        Throw
                                    End Try
                                    Try
                                        ' A failing attachment path stops this message, and the failure
                                        ' is counted.
                                        For k As Integer = 0 To Mailing_Attachment.Count - 1
                                            Dim Attachement As String = Mailing_Attachment(k).ToString
                                            Dim attach As System.Net.Mail.Attachment = _
                                            New System.Net.Mail.Attachment(Attachement)
                                            mMsg.Attachments.Add(attach)
                                        Next
                                    Catch ex As Exception
                                        Throw
                                    End Try

                                    ' Order matters here. Setting UseDefaultCredentials replaces
                                    ' the credentials with the Windows account's, so Credentials
                                    ' must be assigned after it for the typed login to be used.
                                    smtp.UseDefaultCredentials = True
                                    smtp.Credentials = NetworkCred
                                    ' A non-numeric port throws on every message, so each address
                                    ' is counted as a failure.
                                    smtp.Port = CInt(Port_No)
                                    ' Send failures are counted and the loop moves to the next address;
                                    ' the count is reported after the loop.
                                    smtp.Send(mMsg)
                                End Using
                            End Using
                        Catch ex As Exception
                            FailedCount += 1
                        End Try
                    End If
                Next
    ' Both the finished send loop and the Word path arrive here. The form closes before the
    ' Finally block restores Excel.
    EndMails:

                Me.Close()
            Finally
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
            ' The count is shown after the form has closed and Excel has been restored.
            If FailedCount > 0 Then
                MessageBox.Show(FailedCount & " mail(s) could not be sent.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

#End Region

#Region "Cancel Button - Event"

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Restores the Excel flags that Send turns off, in case that handler left them changed.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

#End Region

#Region "Help : Form - Help"

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "")
    End Sub

#End Region

#Region "Quick Tip : Form - QuickTip"

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using quickTipForm As New Frm_TipOftheDay
            quickTipForm.ShowDialog()
        End Using
    End Sub

#End Region

#Region "Template default window "
    Private Sub Btn_Template_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Template.Click
        Dim frm_Template As New Frm_MailTemplateThroughWord
        frm_Template.ShowDialog()
        ' The dialog is modal, so its chosen path is read after it closes. A path containing
        ' ".doc" sends Send down the Word path instead of the mail loop.
        Txt_SelectedFileType.Text = frm_Template.Txt_SelectedFile2Send.Text
    End Sub
#End Region

#Region "Add CC / Bcc : Event "
    Private Sub Chk_AddCC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AddCC.CheckedChanged
        ' The dialog opens only when the box becomes checked. Unchecking it later drops CC and
        ' Bcc, because Send checks the box again for each message.
        If Chk_AddCC.Checked = True Then
            Dim frm_ADDCC As New Frm_AddCC_SendingMail_NewLogic
            frm_ADDCC.ShowDialog()
        End If
    End Sub
#End Region

End Class
