' Sends one HTML mail per address read from the active Excel sheet, through an SMTP server picked
' from presets or typed in. The Load handler fills the form from the current selection and from
' gCFOrderFields, and the mail-type combo fills in server, port, address suffix and SSL settings.
' Btn_Send_Click checks the inputs, collects addresses from a cell range or a whole column, and
' sends to each in turn. Subject, body, signature, CC, Bcc and attachments come from the shared
' Mailing_ values, so every recipient gets the same message. Option Compare Text makes each =
' string comparison below case-insensitive.
Option Compare Text

Imports System.Net
Imports System.Net.Mail
Imports System.Data.OleDb
Imports excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing

Public Class Frm_SendMultipleMails

    Private Sub Frm_SendMultipleMails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sheetname As String = ""
        sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name

        Try
            ' The selection address is split into the two range boxes. For example, "$A$2:$A$10"
            ' becomes "A2:A10", giving a start of "A2" and an end of "A10". A single-cell
            ' selection such as "$A$2" has no colon, so index 1 throws after the start box is
            ' already set, and the empty Catch leaves the end box blank.
            Dim a As String = Globals.ThisAddIn.Application.Selection.Address
            a = a.Replace("$", "")
            Txt_StartingRange.Text = a.Split(CChar(":"))(0)
            Txt_EndingRange.Text = a.Split(CChar(":"))(1)
        Catch ex As Exception

        End Try
        ' Only the active sheet is listed, so SelectedIndex 0 below is always that sheet, and the
        ' "--Please select worksheet--" check in Btn_Send_Click can only match if the sheet has
        ' that name.
        Cbo_SelectWorksheet.Items.Clear()
        Try
            Cbo_SelectWorksheet.Items.Add(sheetname)
        Catch ex As Exception

        End Try
        Cbo_SelectWorksheet.SelectedIndex = 0
        Cbo_SelectTypeofMails.SelectedIndex = 0
        Lbl_MailType.Text = ""
        Try
            Rb_Colunm.Checked = True
            Cbo_SelectColumns.Items.Clear()
            ' The placeholder at index 0 is the text Btn_Send_Click rejects. After it come the
            ' gCFOrderFields entries that gCFStr contains, kept in gCFOrderFields order.
            Cbo_SelectColumns.Items.Add("--Please select Column name--")
            For aa As Integer = 0 To gCFOrderFields.Count - 1
                If gCFStr.Contains(gCFOrderFields(aa).ToString) Then
                    Cbo_SelectColumns.Items.Add(gCFOrderFields(aa))
                End If
            Next
            Cbo_SelectColumns.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Cbo_SelectTypeofMails_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SelectTypeofMails.SelectedIndexChanged

        If Cbo_SelectTypeofMails.SelectedItem = "--Select Type of Mail--" Then

        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Gmail" Then

            Txt_ServerName.Text = "smtp.gmail.com"
            Txt_PortNo.Text = "587"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@gmail.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False

        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Yahoo" Then

            Txt_ServerName.Text = "smtp.mail.yahoo.com"
            Txt_PortNo.Text = "465"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@yahoo.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False

        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Hotmail" Then

            Txt_ServerName.Text = "smtp.live.com"
            Txt_PortNo.Text = "25"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@hotmail.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False

        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Rediffmail" Then

            Txt_ServerName.Text = "smtp.rediffmailpro.com"
            Txt_PortNo.Text = "25"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@rediffmail.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False

        ElseIf Cbo_SelectTypeofMails.SelectedItem = "AOL" Then

            Txt_ServerName.Text = "smtp.aol.com"
            Txt_PortNo.Text = "587"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@aol.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False

        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Netscape" Then

            Txt_ServerName.Text = "smtp.isp.netscape.com"
            Txt_PortNo.Text = "25"
            Txt_ServerName.Enabled = False
            Lbl_MailType.Text = "@netscape.com"
            Chk_SSLCertification.Checked = True
            Chk_SSLCertification.Enabled = False

        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Other" Then
            Txt_ServerName.Text = ""
            Txt_PortNo.Text = ""

            Txt_ServerName.Enabled = True

            Lbl_MailType.Text = "<@Domain.com>"

            Chk_SSLCertification.Checked = False
            Chk_SSLCertification.Enabled = True

        End If

    End Sub

    Private Sub Chk_ShowPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_ShowPassword.CheckedChanged

        If Chk_ShowPassword.CheckState = CheckState.Checked Then

            Txt_Password.PasswordChar = ""
        Else
            Txt_Password.PasswordChar = "*"

        End If

    End Sub

    Private Sub Btn_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Send.Click

        ' The checks run in order, and the first failing one shows its message and stops before
        ' Excel settings are touched. The range boxes are checked only in range mode.
        If Cbo_SelectWorksheet.SelectedItem = "--Please select worksheet--" Then
            MessageBox.Show("Please select valid worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Cbo_SelectTypeofMails.SelectedItem = "--Select Type of Mail--" Then
            MessageBox.Show("Please select valid mail type", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If

        If Txt_ServerName.Text = "" Then
            MessageBox.Show("Please enter valid server name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Txt_PortNo.Text = "" Then
            MessageBox.Show("Please enter valid port name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Txt_EmailId.Text = "" Then
            MessageBox.Show("Please enter valid mail id", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If

        If Txt_Password.Text = "" Then
            MessageBox.Show("Please enter valid password", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Rb_Colunm.Checked = True Then
            If Cbo_SelectColumns.SelectedItem = "--Please select Column name--" Then
                MessageBox.Show("Please select valid column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        ElseIf Rb_Range.Checked = True Then
            If Txt_StartingRange.Text = "" Then
                MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Txt_EndingRange.Text = "" Then
                MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        End If


        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim failedMails As String = ""
        Try
            STartProgressBar()


            Dim objArray As New ArrayList


            Dim StartingRange As String = Trim(Txt_StartingRange.Text)

            Dim EndingRange As String = Trim(Txt_EndingRange.Text)


            ' Both range texts are converted with CInt in either mode, before the mode branch. If
            ' either does not reduce to a number, this throws out of the handler, and the Finally
            ' still restores Excel's alert and screen settings.
            StartingRange = REMOVENUMERIC(StartingRange)

            EndingRange = REMOVENUMERIC(EndingRange)

            Dim s As Integer = CInt(StartingRange)

            Dim EndNo As Integer = CInt(EndingRange)


            ' Only the starting box supplies the column part. The ending box contributes just its
            ' row number through EndNo.
            Dim AlphaCharacter As String = REMOVEALPHA(Txt_StartingRange.Text)

            objArray.Clear()
            If Rb_Range.Checked = True Then
                ' Each address is AlphaCharacter joined with a row number. For example, with "B"
                ' and bounds 2 and 4 it reads B2, B3 and B4. If EndNo is below s, nothing is read,
                ' no mail is sent and the form still closes.
                For i As Integer = s To EndNo

                    Dim comboText As String = CStr(Globals.ThisAddIn.Application.Range(AlphaCharacter & CStr(i) & "").Value)

                    objArray.Add(comboText)
                Next
            ElseIf Rb_Colunm.Checked = True Then
                Dim RowCount As Integer = 0
                ' Rows 2 through UsedRange.Rows.Count are read, which treats row 1 as a header.
                RowCount = (Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count)
                Dim ColNo As Integer = 0

                For icl As Integer = 0 To gCFOrderFields.Count - 1
                    If gCFOrderFields(icl) = Cbo_SelectColumns.SelectedItem.ToString Then
                        ' The column number is the field's position in gCFOrderFields plus one, so
                        ' sheet columns are expected in that order.
                        ColNo = icl + 1
                        Exit For
                    End If
                Next
                For Count As Integer = 2 To RowCount
                    Dim Serialnovalue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(Count, ColNo).Value
                    objArray.Add(Serialnovalue)
                Next
            End If

            Dim ServerName As String = ""
            Dim PortNumber As String = ""
            Dim EmailID As String = ""
            Dim Password As String = ""


            ServerName = Trim(Txt_ServerName.Text)
            PortNumber = Trim(Txt_PortNo.Text)
            If Cbo_SelectTypeofMails.SelectedItem = "Other" Then
                ' For "Other", the id box must hold the full address. For a preset, the suffix
                ' label is appended. Either way this full address is also the SMTP login name.
                EmailID = Trim(Txt_EmailId.Text)
            Else
                EmailID = Trim(Txt_EmailId.Text) & Lbl_MailType.Text
            End If
            Password = Trim(Txt_Password.Text)
            For ar As Integer = 0 To objArray.Count - 1
                ' Rows whose cell value is Nothing are skipped without counting as failures.
                If objArray(ar) IsNot Nothing Then
                    Dim MailSubject As String

                    ' Each recipient has its own Try, so a bad address, a refused login or an SMTP
                    ' error skips only that mail and the loop carries on; failures are listed after it.
                    Try

                        ' Despite its name, this lower-cased cell text is the recipient address.
                        ' The subject comes from Mailing_Subject.
                        MailSubject = LCase(objArray(ar).ToString)
                        ' MailAddress parses the "Name <address>" form here. An id that cannot be
                        ' parsed throws, which fails only this recipient.
                        Dim fromAddress As New MailAddress("" & Mailing_Name & " <" & EmailID & ">")
                        Using message As New MailMessage()
                            Dim messageBody As String = Nothing

                            message.Subject = Mailing_Subject & ""

                            ' The body is HTML: greeting, the four body parts and the signature,
                            ' each separated by a blank line made of two <br /> tags. It is built
                            ' the same way for every recipient.
                            messageBody = messageBody + Mailing_GenericAddressName & ""

                            messageBody = messageBody + "<br />" & "<br />" & Mailing_GenericMailBody1
                            messageBody = messageBody + "<br />"
                            messageBody = messageBody + "<br />" & Mailing_GenericMailBody2
                            messageBody = messageBody + "<br />"
                            messageBody = messageBody + "<br />" & Mailing_GenericMailBody3
                            messageBody = messageBody + "<br />"
                            messageBody = messageBody + "<br />" & Mailing_GenericMailBody4
                            messageBody = messageBody + "<br />"
                            messageBody = messageBody + "<br />" & Mailing_Signature
                            messageBody = messageBody + "<br /><br />"

                            message.Body = messageBody

                            message.IsBodyHtml = True

                            Using smtps As New SmtpClient()

                                smtps.Host = "" & ServerName & ""


                                ' SSL follows the checkbox, which presets force on and "Other"
                                ' leaves to the user.
                                If Chk_SSLCertification.Checked = True Then

                                    smtps.EnableSsl = True

                                ElseIf Chk_SSLCertification.Checked = False Then

                                    smtps.EnableSsl = False
                                End If

                                Dim networkCredential As New NetworkCredential("" & EmailID & "", "" & Password & "")


                                message.From = fromAddress
                                message.To.Add(New MailAddress(MailSubject))

                                Try

                                    ' CC and Bcc are added only when Chk_AddCC is ticked and the
                                    ' matching status string equals "True". Each address has its
                                    ' own Try, so one malformed entry is dropped while the rest
                                    ' are still added.
                                    If Chk_AddCC.Checked = True Then
                                        If Mailing_CCStatus = "True" Then
                                            For cc As Integer = 0 To Mailing_CCMailIDs.Count - 1
                                                Dim CCMailIDs As String = Mailing_CCMailIDs(cc).ToString

                                                Try
                                                    message.CC.Add(New MailAddress("" & CCMailIDs & ""))
                                                Catch exCCItem As Exception

                                                End Try
                                            Next

                                        End If

                                        If Mailing_BccStatus = "True" Then
                                            For bcc As Integer = 0 To Mailing_BccMailIDs.Count - 1
                                                Dim BccMailIDs As String = Mailing_BccMailIDs(bcc).ToString

                                                Try
                                                    message.Bcc.Add(New MailAddress("" & BccMailIDs & ""))
                                                Catch exBccItem As Exception

                                                End Try
                                            Next

                                        End If
                                    End If

                                Catch exCC As Exception

                                End Try
                                ' If any attachment path fails, that mail is not sent and the failure is
                                ' listed after the loop.
                                Try
                                    ' The attachments are opened again for each recipient.
                                    ' Disposing the MailMessage at the end of its Using also
                                    ' disposes them.
                                    For atch As Integer = 0 To Mailing_Attachment.Count - 1
                                        Dim Attachments As String = Mailing_Attachment(atch).ToString
                                        Dim attachedfile As New System.Net.Mail.Attachment(Attachments)

                                        message.Attachments.Add(attachedfile)
                                    Next
                                Catch exA As Exception
                                    Throw
                                End Try

                                ' The order matters: assigning Credentials on the next line
                                ' replaces the default credentials that this property sets, so the
                                ' typed id and password are what gets sent.
                                smtps.UseDefaultCredentials = True


                                smtps.Credentials = networkCredential

                                ' An unparsable port throws here for every recipient, so each of
                                ' them appears in the failure list with the same message.
                                smtps.Port = CInt(PortNumber)
                                smtps.Send(message)
                            End Using
                        End Using

                    Catch ex As Exception
                        failedMails = failedMails & objArray(ar).ToString & " - " & ex.Message & vbCrLf
                    End Try


                End If

            Next

            ' The form closes before the Finally runs, so the failure summary below appears after
            ' the form is gone.
            Me.Close()
        Finally
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
        If failedMails <> "" Then
            MessageBox.Show("Some mails could not be sent:" & vbCrLf & failedMails, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        Me.Close()
        ' Both Excel flags are set back to True, the same state the Finally in Btn_Send_Click
        ' leaves.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "")
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click

        Using FrmTipOftheDay As New Frm_TipOftheDay
            FrmTipOftheDay.ShowDialog()
        End Using

    End Sub

    Private Sub Btn_Template_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Template.Click

        Dim FrmMailTemplate As New Frm_MailTemplate
        FrmMailTemplate.ShowDialog()

    End Sub

    Private Sub Chk_AddCC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AddCC.CheckedChanged

        ' The CC dialog opens only when the box becomes ticked. Unticking it leaves the Mailing_
        ' lists as they are, but Btn_Send_Click ignores them while the box is clear.
        If Chk_AddCC.Checked = True Then
            Dim fraddCC As New Frm_AddCC_SendingMail_NewLogic
            fraddCC.ShowDialog()
        End If

    End Sub

    Private Sub Rb_Colunm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Colunm.CheckedChanged
        ' CheckedChanged fires on both radio buttons when one is picked, so each handler acts only
        ' for the button that became checked and shows its group while hiding the other.
        If Rb_Colunm.Checked = True Then
            Grp_SelectColumnName.Visible = True
            Grp_SelectedRange.Visible = False
        End If
    End Sub

    Private Sub Rb_Range_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Range.CheckedChanged
        If Rb_Range.Checked = True Then
            Grp_SelectedRange.Visible = True
            Grp_SelectColumnName.Visible = False
        End If
    End Sub
End Class
