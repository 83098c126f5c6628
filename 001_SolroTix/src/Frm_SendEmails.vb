' Collects recipient addresses from the active Excel sheet and sends each one a separate HTML
' email over SMTP, using the sender settings entered on this form. The addresses come either from
' a cell range or from a whole chosen column. The load handler fills the range boxes from the
' current selection and lists the columns, and the mail-type handler presets host, port, address
' suffix and SSL. The send handler checks the form, stores the settings in shared Mail_ values,
' opens a template or pasted-content dialog, then loops over the addresses, taking message text,
' CC, BCC and attachments from shared Mailing_ values. Option Compare Text makes the string
' equality tests on combo items case-insensitive.
Option Compare Text

Imports System.Net
Imports System.Net.Mail

Public Class Frm_SendEmails
    Private Sub Frm_SendEmails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        QuickTip = "Send Email"
        Dim wname As String = ""
        wname = Globals.ThisAddIn.Application.ActiveSheet.Name
        Try
            Dim rng1 As String
            ' Selection.Address is in absolute form such as $A$2:$A$10, so stripping the dollar
            ' signs and splitting on the colon puts A2 in the start box and A10 in the end box. A
            ' single-cell selection has no colon, so index 1 throws after the start box is already
            ' set, and the end box keeps its old text.
            rng1 = Globals.ThisAddIn.Application.Selection.Address()
            rng1 = rng1.Replace("$", "")
            Txt_StartingRange.Text = rng1.Split(":")(0)
            Txt_EndingRange.Text = rng1.Split(":")(1)
        Catch ex As Exception

        End Try
        ' The worksheet list only ever holds the active sheet's name, so index 0 below selects it.
        Cbo_SelectWorksheet.Items.Clear()
        Try
            Cbo_SelectWorksheet.Items.Add("" & wname & "")
        Catch ex As Exception
        End Try
        Cbo_SelectWorksheet.SelectedIndex = 0
        ' Setting the index raises the mail-type handler below.
        Cbo_SelectTypeofMails.SelectedIndex = 0
        Lbl_MailType.Text = ""

        Try
            ' Checking the column option raises its CheckedChanged handler, which shows the column
            ' group and hides the range group.
            Rb_Colunm.Checked = True
            Cbo_SelectColumns.Items.Clear()
            Cbo_SelectColumns.Items.Add("--Please select Column name--")
            ' Only fields of gCFOrderFields that gCFStr contains are offered, in gCFOrderFields
            ' order, after the placeholder entry that Send rejects.
            For CFO_1 As Integer = 0 To gCFOrderFields.Count - 1
                If gCFStr.Contains(gCFOrderFields(CFO_1).ToString) Then
                    Cbo_SelectColumns.Items.Add(gCFOrderFields(CFO_1))
                End If
            Next
            Cbo_SelectColumns.SelectedIndex = 0
        Catch ex As Exception
        End Try
        ' Rb_Input selects the template-dialog path in Send.
        Rb_Input.Checked = True
    End Sub
    Private Sub Cbo_SelectTypeofMails_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SelectTypeofMails.SelectedIndexChanged
        ' The placeholder changes nothing. Each named provider fills in a fixed host and port,
        ' locks the host box, sets the domain suffix that Send appends to the typed user name, and
        ' forces SSL on and locks it; the port box stays editable. Other clears and unlocks the
        ' fields, and Send does not append its label.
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
        ' When checked, the mask character is cleared so the password shows as typed; otherwise
        ' each character shows as an asterisk.
        If Chk_ShowPassword.CheckState = CheckState.Checked Then
            Txt_Password.PasswordChar = ""
        Else
            Txt_Password.PasswordChar = "*"
        End If
    End Sub
    Private Sub Btn_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Send.Click
        ' Checks run in form order and stop at the first failure with a message, before any Excel
        ' setting is changed, so an early exit leaves nothing to restore.
        If (Cbo_SelectWorksheet.SelectedItem = "--Please select worksheet--") Then
            MessageBox.Show("Please select valid worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If (Cbo_SelectTypeofMails.SelectedItem = "--Select Type of Mail--") Then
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
        ' -----------------------
        ' USER VALIDATION
        ' -----------------------

        ' COLUMN
        If Rb_Colunm.Checked Then
            ' Column mode only needs a real column picked; range mode only needs both range boxes
            ' non-empty.
            If (Cbo_SelectColumns.SelectedItem = "--Please select Column name--") Then
                MessageBox.Show("Please select valid column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        ' RANGE
        If Rb_Range.Checked Then
            If Txt_StartingRange.Text = "" Then
                MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Txt_EndingRange.Text = "" Then
                MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If


        ' Alerts and screen updating stay off for the whole send and are restored in Finally, even
        ' when an exception or the GoTo leaves the Try.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim failedIds As String = ""
        Try
            STartProgressBar()
            Dim alValues As New ArrayList
            Dim STRng As String = Trim(Txt_StartingRange.Text)
            Dim ENRng As String = Trim(Txt_EndingRange.Text)
            ' The trimmed range texts pass through REMOVENUMERIC and the results are converted to
            ' Integer row bounds. REMOVEALPHA of the start text gives the column part that is
            ' joined to each row number below.
            STRng = REMOVENUMERIC(STRng)
            ENRng = REMOVENUMERIC(ENRng)
            Dim StNo As Integer = STRng
            Dim EndNo As Integer = ENRng
            Dim ALpha As String = REMOVEALPHA(Txt_StartingRange.Text)
            alValues.Clear()
            ' Mail_Ids is shared, so it is cleared to hold only this run's addresses, filled in
            ' step with alValues, which drives the send loop.
            Mail_Ids.Clear()
            If Rb_Range.Checked Then
                ' Rows run inclusive from StNo to EndNo in one column. For example, with column
                ' part B, StNo 2 and EndNo 4, cells B2, B3 and B4 are read. If EndNo is below
                ' StNo, nothing is read.
                For part_no As Integer = StNo To EndNo
                    Dim cellvalue As String = CType(CType(Globals.ThisAddIn.Application, Microsoft.Office.Interop.Excel._Application).Range(ALpha & part_no, Type.Missing).Value, String)
                    alValues.Add(cellvalue)
                    Mail_Ids.Add(cellvalue)
                Next
            ElseIf Rb_Colunm.Checked Then
                Dim rowcount As Integer = 0
                ' UsedRange.Rows.Count is taken as the last row, and row 1 is skipped as a header,
                ' so reading starts at row 2.
                rowcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim colcount As Integer = 0
                ' The column number is the field's position in gCFOrderFields plus one, not its
                ' position in the combo list; a field third in gCFOrderFields reads column 3, that
                ' is C.
                For CFO_1 As Integer = 0 To gCFOrderFields.Count - 1
                    If gCFOrderFields(CFO_1) = Cbo_SelectColumns.SelectedItem.ToString() Then
                        colcount = CFO_1 + 1
                        Exit For
                    End If
                Next
                For row_no As Integer = 2 To rowcount
                    Dim cellvalue As String = CType(Globals.ThisAddIn.Application.ActiveSheet.Cells(row_no, colcount).Value, String)
                    alValues.Add(cellvalue)
                    Mail_Ids.Add(cellvalue)
                Next
            End If

            ' These shared Mail_ values let the dialogs opened below see the server, port, sender
            ' and password; the SSL flag is stored as the string True or False.
            Mail_ServerName = ""
            Mail_Port = ""
            Mail_EmailId = ""
            Mail_Password = ""
            Mail_CertificateStatus = ""
            If Chk_SSLCertification.Checked Then
                Mail_CertificateStatus = "True"
            Else
                Mail_CertificateStatus = "False"
            End If
            Dim servername As String
            Dim portname As String
            Dim emailid, password As String
            servername = ""
            portname = ""
            emailid = ""
            password = ""
            servername = Trim(Txt_ServerName.Text)
            Mail_ServerName = servername
            portname = Trim(Txt_PortNo.Text)
            Mail_Port = portname
            ' For a named provider the typed text is only the user part and the suffix label
            ' completes it, so user becomes user followed by that domain; Other expects the full
            ' address.
            If Cbo_SelectTypeofMails.SelectedItem = "Other" Then
                emailid = Trim(Txt_EmailId.Text)
                Mail_EmailId = emailid
            Else
                emailid = Trim(Txt_EmailId.Text) + Lbl_MailType.Text
                Mail_EmailId = emailid
            End If
            password = Trim(Txt_Password.Text)
            Mail_Password = password

            ' The progress bar is stopped while a modal dialog is open and restarted before
            ' sending.
            EndProgressBar()
            ' The template dialog runs first and the loop below then sends. The pasted-content
            ' path jumps past the loop and only closes this form. With neither option checked, the
            ' loop sends with whatever Mailing_ values are already set.
            If Rb_Input.Checked Then
                Dim f As New Frm_MailTemplate
                f.ShowDialog()
            ElseIf Rb_CopyContent.Checked Then
                Dim f As New Frm_PasteCopiedContent
                f.ShowDialog()
                GoTo last
            End If
            STartProgressBar()
            ' Each address gets its own message and SmtpClient. A failure for one is added to
            ' failedIds with its exception text, and the loop moves on to the next.
            For Mail_1 As Integer = 0 To alValues.Count - 1
                Dim sar1 As String = CStr(alValues(Mail_1))
                ' Empty cells read as Nothing and are skipped without being reported.
                If sar1 IsNot Nothing Then
                    Try

                        Dim SrstrFromEmailID As String
                        ' The recipient address is lower-cased before use.
                        SrstrFromEmailID = LCase(sar1)

                        ' The sender is the display name followed by the address in angle
                        ' brackets; if that cannot be parsed, every recipient fails in turn and
                        ' each is listed.
                        Dim FromAddress As New MailAddress(Mailing_Name & " <" & emailid & ">")
                        Using objMessage As New MailMessage()
                            Dim msgMain As String = Nothing
                            objMessage.Subject = Mailing_Subject & ""

                            ' The HTML body is the address-name line, then body parts 1 to 4 and
                            ' the signature. Each part is preceded by a line break and followed by
                            ' another, leaving a blank line between parts. An unset part
                            ' concatenates as empty text.
                            msgMain = msgMain & Mailing_GenericAddressName & ""
                            msgMain = msgMain & "<br />"

                            msgMain &= "<br />" & Mailing_GenericMailBody1
                            msgMain &= "<br />"

                            msgMain &= "<br />" & Mailing_GenericMailBody2
                            msgMain &= "<br />"

                            msgMain &= "<br />" & Mailing_GenericMailBody3
                            msgMain &= "<br />"

                            msgMain &= "<br />" & Mailing_GenericMailBody4
                            msgMain &= "<br />"

                            msgMain &= "<br />" & Mailing_Signature
                            msgMain &= "<br /><br />"

                            objMessage.Body = msgMain

                            objMessage.IsBodyHtml = True

                            Using SMTPDtls As New SmtpClient
                                SMTPDtls.Host = "" & servername & ""

                                If Chk_SSLCertification.Checked = True Then
                                    SMTPDtls.EnableSsl = True
                                ElseIf Chk_SSLCertification.Checked = False Then
                                    SMTPDtls.EnableSsl = False
                                End If

                                ' The login user name is the full sender address built above,
                                ' including any appended domain suffix.
                                Dim SMTPUserinfo As New System.Net.NetworkCredential("" & emailid & "", "" & password & "")

                                objMessage.From = FromAddress
                                objMessage.To.Add(New MailAddress(SrstrFromEmailID))
                                ' CC and BCC are added only when the box is ticked and the matching status
                                ' string is exactly "True". A bad address stops this message from being
                                ' sent, and the failure is reported.
                                Try
                                    If Chk_AddCC.Checked Then
                                        If Mailing_CCStatus = "True" Then
                                            For CC_Email As Integer = 0 To Mailing_CCMailIDs.Count - 1
                                                Dim SrstrCCEmailID As String = Mailing_CCMailIDs(CC_Email).ToString
                                                objMessage.CC.Add(New MailAddress("" & SrstrCCEmailID & ""))
                                            Next
                                        End If
                                        If Mailing_BccStatus = "True" Then

                                            For BCC_Email As Integer = 0 To Mailing_BccMailIDs.Count - 1
                                                Dim SrstrBCCEmailID As String = Mailing_BccMailIDs(BCC_Email).ToString
                                                objMessage.Bcc.Add(New MailAddress("" & SrstrBCCEmailID & ""))
                                            Next
                                        End If
                                    End If
                                Catch ex As Exception
                                    Throw
                                End Try
                                ' A new Attachment is built for each recipient, and disposing the message
                                ' in the Using block also releases its attachments. A failing file stops
                                ' this message from being sent, and the failure is reported.
                                Try
                                    For Attachment As Integer = 0 To Mailing_Attachment.Count - 1
                                        Dim SrstrAttachment As String = Mailing_Attachment(Attachment).ToString
                                        Dim data As Attachment = New Attachment(SrstrAttachment)
                                        objMessage.Attachments.Add(data)
                                    Next
                                Catch ex As Exception
                                    Throw
                                End Try


                                ' The order matters: setting UseDefaultCredentials to True loads
                                ' the Windows credentials, and assigning Credentials afterwards
                                ' replaces them with the typed login. The port text is converted
                                ' to a number here, so a non-numeric port fails each recipient and
                                ' is listed.
                                SMTPDtls.UseDefaultCredentials = True
                                SMTPDtls.Credentials = SMTPUserinfo
                                SMTPDtls.Port = portname
                                SMTPDtls.Send(objMessage)
                            End Using

                        End Using


                    Catch ex As Exception
                        failedIds &= vbCrLf & sar1 & ": " & ex.Message
                    End Try
                End If
            Next

    ' Reached after the loop or straight from the pasted-content path; the form closes, but the
    ' method still runs Finally and the failure report.
    last:
            Me.Close()
        Finally
            EndProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
        ' The summary appears after the form has closed and Excel settings are restored, with each
        ' failed address and its error on its own line.
        If failedIds <> "" Then
            MessageBox.Show("The following mails could not be sent:" & failedIds, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Cancel also turns the Excel alert and screen-updating flags back on, whatever their
        ' state.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens the SendMail.html topic of the help file whose path is in gReHelpFile.
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SendMail.html")
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip dialog is modal and is disposed when it closes.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub Chk_AddCC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AddCC.CheckedChanged
        ' Only ticking opens the CC/BCC dialog. Unticking leaves whatever it stored, but Send
        ' ignores those values while the box is clear.
        If Chk_AddCC.Checked Then
            Dim frm As New Frm_AddCC_SendingMail_NewLogic
            frm.ShowDialog()
        End If
    End Sub

    Private Sub Rb_Colunm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Colunm.CheckedChanged
        ' Both radio buttons raise CheckedChanged when the choice flips, so each handler acts only
        ' on becoming checked, showing its own group and hiding the other.
        If Rb_Colunm.Checked Then
            Grp_SelectColumnName.Visible = True
            Grp_SelectedRange.Visible = False
        End If
    End Sub

    Private Sub Rb_Range_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Range.CheckedChanged
        ' Range mode shows the start and end boxes that Load filled from the selection.
        If Rb_Range.Checked Then
            Grp_SelectedRange.Visible = True
            Grp_SelectColumnName.Visible = False
        End If
    End Sub


End Class
