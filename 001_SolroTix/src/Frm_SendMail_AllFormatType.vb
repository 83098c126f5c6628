' A dialog in the Excel add-in that gathers outgoing-mail settings and a list of recipient values
' read from the active worksheet, then hands off to Frm_PasteCopiedContent. On load it fills the
' range boxes from the current selection, offers only the active sheet, and lists the order fields
' that also occur in gCFStr. Choosing a mail type presets server, port, address suffix and SSL.
' Send validates the inputs, reads addresses either down a chosen column or along a typed range
' into the shared Mail_Ids list, copies the settings into the shared Mail_* variables and opens
' the next dialog modally. Option Compare Text makes every = string test in the file
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop


Public Class Frm_SendMail_AllFormatType

    Private Sub Frm_SendMail_AllFormatType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim KStr As String = ""

        ' The active sheet's name becomes the only entry in the worksheet list.
        KStr = Globals.ThisAddIn.Application.ActiveSheet.Name

        Try
            Dim kStr1 As String
            ' The address comes back absolute and colon-separated. For example "$A$2:$A$10"
            ' becomes "A2:A10", giving start "A2" and end "A10". A single-cell selection has no
            ' colon, so index 1 throws; the start box is already filled, the end box stays
            ' unchanged, and the Catch swallows the error.
            kStr1 = Globals.ThisAddIn.Application.Selection.Address
            kStr1 = kStr1.Replace("$", "")
            Me.Txt_StartingRange.Text = kStr1.Split(":")(0)
            Me.Txt_EndingRange.Text = kStr1.Split(":")(1)
        Catch ex As Exception
        End Try

        Cbo_SelectWorksheet.Items.Clear()
        Try
            Cbo_SelectWorksheet.Items.Add(KStr)
        Catch ex As Exception
        End Try
        Cbo_SelectWorksheet.SelectedIndex = 0

        Cbo_SelectTypeofMails.SelectedIndex = 0
        ' The label is cleared after the index is set, so it starts empty whatever the change
        ' handler may have written.
        Me.Lbl_MailType.Text = ""

        Try
            Rb_Colunm.Checked = True
            Cbo_SelectColumns.Items.Clear()
            Cbo_SelectColumns.Items.Add("--Please select Column name--")
            ' Only fields whose text appears in gCFStr are offered, in gCFOrderFields order.
            ' String.Contains is an ordinal, case-sensitive substring test and is not affected by
            ' Option Compare Text.
            For K As Integer = 0 To gCFOrderFields.Count - 1
                If gCFStr.Contains(gCFOrderFields(K).ToString()) Then
                    Cbo_SelectColumns.Items.Add(gCFOrderFields(K))
                End If
            Next
            Cbo_SelectColumns.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cbo_SelectTypeofMails_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SelectTypeofMails.SelectedIndexChanged

        ' Each named provider fills server, port and address suffix, locks the server box, and
        ' forces SSL on and locked; the port box stays editable. "Other" clears and unlocks them.
        ' The placeholder leaves everything as it was.
        If Cbo_SelectTypeofMails.SelectedItem = "--Select Type of Mail--" Then
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Gmail" Then
            Me.Txt_ServerName.Text = "smtp.gmail.com"
            Me.Txt_PortNo.Text = "587"
            Me.Txt_ServerName.Enabled = False
            Me.Lbl_MailType.Text = "@gmail.com"
            Me.Chk_SSLCertification.Checked = True
            Me.Chk_SSLCertification.Enabled = False
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Yahoo" Then
            Me.Txt_ServerName.Text = "smtp.mail.yahoo.com"
            Me.Txt_PortNo.Text = "465"
            Me.Txt_ServerName.Enabled = False
            Me.Lbl_MailType.Text = "@yahoo.com"
            Me.Chk_SSLCertification.Checked = True
            Me.Chk_SSLCertification.Enabled = False

        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Hotmail" Then
            Me.Txt_ServerName.Text = "smtp.live.com"
            Me.Txt_PortNo.Text = "25"
            Me.Txt_ServerName.Enabled = False
            Me.Lbl_MailType.Text = "@hotmail.com"
            Me.Chk_SSLCertification.Checked = True
            Me.Chk_SSLCertification.Enabled = False
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Rediffmail" Then
            Me.Txt_ServerName.Text = "smtp.rediffmailpro.com"
            Me.Txt_PortNo.Text = "25"
            Me.Txt_ServerName.Enabled = False
            Me.Lbl_MailType.Text = "@rediffmail.com"
            Me.Chk_SSLCertification.Checked = True
            Me.Chk_SSLCertification.Enabled = False

        ElseIf Cbo_SelectTypeofMails.SelectedItem = "AOL" Then
            Me.Txt_ServerName.Text = "smtp.aol.com"
            Me.Txt_PortNo.Text = "587"
            Me.Txt_ServerName.Enabled = False
            Me.Lbl_MailType.Text = "@aol.com"
            Me.Chk_SSLCertification.Checked = True
            Me.Chk_SSLCertification.Enabled = False
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Netscape" Then
            Me.Txt_ServerName.Text = "smtp.isp.netscape.com"
            Me.Txt_PortNo.Text = "25"
            Me.Txt_ServerName.Enabled = False
            Me.Lbl_MailType.Text = "@netscape.com"
            Me.Chk_SSLCertification.Checked = True
            Me.Chk_SSLCertification.Enabled = False
        ElseIf Cbo_SelectTypeofMails.SelectedItem = "Other" Then
            Me.Txt_ServerName.Text = ""
            Me.Txt_PortNo.Text = ""
            Me.Txt_ServerName.Enabled = True
            Me.Lbl_MailType.Text = "@Domain.com"
            Me.Chk_SSLCertification.Checked = False
            Me.Chk_SSLCertification.Enabled = True
        End If

    End Sub


    Private Sub Chk_ShowPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_ShowPassword.CheckedChanged
        If Chk_ShowPassword.CheckState = CheckState.Checked Then
            ' Assigning Nothing gives the null character, which shows the password as plain text.
            Txt_Password.PasswordChar = Nothing
        Else
            Txt_Password.PasswordChar = "*"
        End If
    End Sub

    Private Sub Btn_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Send.Click

        If Cbo_SelectWorksheet.SelectedItem = "--Please select worksheet--" Then
            MessageBox.Show("Please select valid worksheet to perform this function", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Checks run in order and only the first failing field is reported. Every early exit
        ' happens before Excel's alerts and screen updating are switched off, so nothing needs
        ' restoring there.
        If Cbo_SelectTypeofMails.SelectedItem = "--Select Type of Mail--" Then
            MessageBox.Show("Please select valid mail type", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Txt_ServerName.Text = "" Then
            MessageBox.Show("Please enter valid server name", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Txt_PortNo.Text = "" Then
            MessageBox.Show("Please enter valid port name", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Txt_EmailId.Text = "" Then
            MessageBox.Show("Please enter valid mail id", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Txt_Password.Text = "" Then
            MessageBox.Show("Please enter valid password", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            If Rb_Colunm.Checked = True Then
                If Cbo_SelectColumns.SelectedItem = "--Please select Column name--" Then
                    MessageBox.Show("Please select valid column", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf Rb_Range.Checked = True Then
                If Txt_StartingRange.Text = "" Then
                    MessageBox.Show("Please select/enter starting range", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Txt_EndingRange.Text = "" Then
                    MessageBox.Show("Please select/enter ending range", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If



            ' Alerts and redraw are suppressed while cells are read. The Finally turns them back
            ' on even if parsing or reading throws.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Try
                STartProgressBar()

                Dim myarray As New ArrayList

                Dim KStr As String = Trim(Txt_StartingRange.Text)
                Dim Tstr As String = Trim(Txt_EndingRange.Text)

                ' The results go to CInt, so these calls must leave just the row digits, e.g. "A2"
                ' to 2 and "A10" to 10. This parsing runs in both modes, not only range mode.
                KStr = REMOVENUMERIC(KStr)
                Tstr = REMOVENUMERIC(Tstr)

                Dim CStart As Integer = CInt(KStr)
                Dim Cend As Integer = CInt(Tstr)
                ' Only the start cell's column letters are used as the prefix. A range of A2:C5
                ' therefore reads A2, A3, A4 and A5, and the end column is ignored.
                Dim KStr1 As String = REMOVEALPHA(Txt_StartingRange.Text)

                myarray.Clear()
                ' Mail_Ids is shared state that the follow-on dialog can see. It is emptied here
                ' so values from an earlier send do not carry over.
                Mail_Ids.Clear()
                If Rb_Range.Checked = True Then
                    ' If the start row is greater than the end row, the loop does nothing and the
                    ' list stays empty.
                    For Count As Integer = CStart To Cend


                        Dim Value As String = Globals.ThisAddIn.Application.Range(KStr1 & CStr(Count)).Value
                        myarray.Add(Value)
                        Mail_Ids.Add(Value)

                    Next
                ElseIf Rb_Colunm.Checked = True Then
                    Dim Kint As Integer = 0
                    ' Row 1 is skipped as the header. With 50 used rows, rows 2 to 50 give 49
                    ' entries, and blank cells are added as Nothing.
                    Kint = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim fieldno As Integer = 0
                    ' The sheet column number is taken from the field's position in
                    ' gCFOrderFields, so the third field is read from column 3. The = comparison
                    ' here is case-insensitive.
                    For K As Integer = 0 To gCFOrderFields.Count - 1
                        If gCFOrderFields(K) = Cbo_SelectColumns.SelectedItem.ToString Then
                            fieldno = K + 1
                            Exit For
                        End If
                    Next
                    For K As Integer = 2 To Kint
                        Dim KValue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(K, fieldno).Value
                        myarray.Add(KValue)
                        Mail_Ids.Add(KValue)
                    Next

                End If

                ' The shared settings are reset and then refilled. The SSL flag is stored as the
                ' text "True" or "False", not as a Boolean.
                Mail_ServerName = ""
                Mail_Port = ""
                Mail_EmailId = ""
                Mail_Password = ""
                Mail_CertificateStatus = ""

                If Chk_SSLCertification.Checked = True Then
                    Mail_CertificateStatus = "True"
                Else
                    Mail_CertificateStatus = "False"
                End If


                Dim KMailServer As String = ""
                Dim KPort As String = ""
                Dim KEmailId As String = ""
                Dim KPassword As String = ""

                KMailServer = Trim(Txt_ServerName.Text)
                Mail_ServerName = KMailServer

                KPort = Trim(Txt_PortNo.Text)
                Mail_Port = KPort

                ' For a named provider the user types only the part before the domain, and the
                ' suffix shown in Lbl_MailType is appended. For "Other" the full address is typed.
                If Cbo_SelectTypeofMails.SelectedItem = "Other" Then
                    KEmailId = Trim(Txt_EmailId.Text)
                    Mail_EmailId = KEmailId
                Else
                    KEmailId = Trim(Txt_EmailId.Text) + Lbl_MailType.Text
                    Mail_EmailId = KEmailId
                End If

                KPassword = Trim(Txt_Password.Text)
                Mail_Password = KPassword

                ' The next dialog gets no arguments; the Mail_* values and Mail_Ids set above are
                ' what it has to work with. This form closes only after that dialog returns.
                Dim KFrm_PasteCopiedContent As New Frm_PasteCopiedContent
                KFrm_PasteCopiedContent.ShowDialog()

                Me.Close()

            Finally
                EndProgressBar()

                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try

        End If
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()

        ' Cancel turns the Excel settings back on as well. Send already does this in its Finally,
        ' so this covers closing without sending.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' An empty topic opens the help file at its default page.
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "")
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal display ends.
        Using Frm_obj As New Frm_TipOftheDay
            Frm_obj.ShowDialog()
        End Using
    End Sub


    Private Sub Chk_AddCC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AddCC.CheckedChanged
        ' The CC dialog opens each time the box becomes checked. Unchecking does nothing here.
        If Chk_AddCC.Checked = True Then
            Dim Frm_AddCC_SendingMail_NewLogic_Obj As Frm_AddCC_SendingMail_NewLogic = New Frm_AddCC_SendingMail_NewLogic
            Frm_AddCC_SendingMail_NewLogic_Obj.ShowDialog()
        End If
    End Sub

    Private Sub Rb_Colunm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Colunm.CheckedChanged
        ' Switching options fires CheckedChanged on both buttons, so each handler acts only for
        ' the button that became checked. This shows the matching input group and hides the other.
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
