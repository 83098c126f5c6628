''' <summary>
''' Collects up to eight extra mail addresses, each marked as CC or Bcc, and hands them to the rest
''' of the program through shared variables rather than a return value. Load empties the eight text
''' boxes and the eight CC/Bcc markers. Send copies the trimmed addresses and the chosen markers
''' into those variables and closes. Cancel closes without writing any addresses.
''' </summary>
Public Class Frm_AddCC_SendingMail

    Private Sub Frm_AddCC_SendingMail_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Txt_MailID1.Text = ""
        Txt_MailID2.Text = ""
        Txt_MailID3.Text = ""
        Txt_MailID4.Text = ""
        Txt_MailID5.Text = ""
        Txt_MailID6.Text = ""
        Txt_MailID7.Text = ""
        Txt_MailID8.Text = ""
        ' Markers are reset here because Send only assigns a marker when one of its two options is
        ' checked, so an unchecked row must read as "" rather than a value from an earlier
        ' opening.
        Mailing_ToAddCC_Bcc1 = ""
        Mailing_ToAddCC_Bcc2 = ""
        Mailing_ToAddCC_Bcc3 = ""
        Mailing_ToAddCC_Bcc4 = ""
        Mailing_ToAddCC_Bcc5 = ""
        Mailing_ToAddCC_Bcc6 = ""
        Mailing_ToAddCC_Bcc7 = ""
        Mailing_ToAddCC_Bcc8 = ""
    End Sub

    Private Sub Btn_Send_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Send.Click
        ' A blank or all-space box yields "", so an unused row gives an empty address.
        Mailing_ToAddCC1 = Trim(Txt_MailID1.Text)
        Mailing_ToAddCC2 = Trim(Txt_MailID2.Text)
        Mailing_ToAddCC3 = Trim(Txt_MailID3.Text)
        Mailing_ToAddCC4 = Trim(Txt_MailID4.Text)
        Mailing_ToAddCC5 = Trim(Txt_MailID5.Text)
        Mailing_ToAddCC6 = Trim(Txt_MailID6.Text)
        Mailing_ToAddCC7 = Trim(Txt_MailID7.Text)
        Mailing_ToAddCC8 = Trim(Txt_MailID8.Text)

        ' For row 1 with CC checked the marker becomes "CC". If neither option is checked, it
        ' keeps the "" set on Load.
        If Rb_CC1.Checked = True Then Mailing_ToAddCC_Bcc1 = "CC" Else If Rb_Bcc1.Checked = True Then Mailing_ToAddCC_Bcc1 = "Bcc"
        If Rb_CC2.Checked = True Then Mailing_ToAddCC_Bcc2 = "CC" Else If Rb_Bcc2.Checked = True Then Mailing_ToAddCC_Bcc2 = "Bcc"
        If Rb_CC3.Checked = True Then Mailing_ToAddCC_Bcc3 = "CC" Else If Rb_Bcc3.Checked = True Then Mailing_ToAddCC_Bcc3 = "Bcc"
        If Rb_CC4.Checked = True Then Mailing_ToAddCC_Bcc4 = "CC" Else If Rb_Bcc4.Checked = True Then Mailing_ToAddCC_Bcc4 = "Bcc"
        If Rb_CC5.Checked = True Then Mailing_ToAddCC_Bcc5 = "CC" Else If Rb_Bcc5.Checked = True Then Mailing_ToAddCC_Bcc5 = "Bcc"
        If Rb_CC6.Checked = True Then Mailing_ToAddCC_Bcc6 = "CC" Else If Rb_Bcc6.Checked = True Then Mailing_ToAddCC_Bcc6 = "Bcc"
        If Rb_CC7.Checked = True Then Mailing_ToAddCC_Bcc7 = "CC" Else If Rb_Bcc7.Checked = True Then Mailing_ToAddCC_Bcc7 = "Bcc"
        If Rb_CC8.Checked = True Then Mailing_ToAddCC_Bcc8 = "CC" Else If Rb_Bcc8.Checked = True Then Mailing_ToAddCC_Bcc8 = "Bcc"

        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        ' The address variables keep whatever they held before, while the markers are already
        ' empty from Load.
        Me.Close()
    End Sub
End Class
