''' <summary>
''' Gathers optional CC and BCC addresses for an outgoing mail and passes them on through the
''' Mailing_ status strings and lists, not through a return value. Loading the form empties both
''' textboxes and both lists. Each checkbox enables or disables its textbox. Send records each
''' checkbox as the string "True" or "False", splits each enabled box into its list and then closes
''' the form.
''' </summary>
Public Class Frm_AddCC_SendingMail_NewLogic

    Private Sub Frm_AddCC_SendingMail_NewLogic_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Txt_CCMailIDs.Text = ""
        Txt_AddBccMailIDs.Text = ""
        Mailing_CCMailIDs.Clear()
        Mailing_BccMailIDs.Clear()
    End Sub

    Private Sub Chk_AddCC_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_AddCC.CheckedChanged
        If Chk_AddCC.Checked = True Then
            Txt_CCMailIDs.Enabled = True
        ElseIf Chk_AddCC.Checked = False Then
            Txt_CCMailIDs.Enabled = False
        End If
    End Sub

    Private Sub Chk_AddBcc_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_AddBcc.CheckedChanged
        If Chk_AddBcc.Checked = True Then
            Txt_AddBccMailIDs.Enabled = True
        ElseIf Chk_AddBcc.Checked = False Then
            Txt_AddBccMailIDs.Enabled = False
        End If
    End Sub

    Private Sub Btn_Send_Click(sender As Object, e As EventArgs) Handles Btn_Send.Click
        If Chk_AddCC.Checked = True Then
            Mailing_CCStatus = "True"
        ElseIf Chk_AddCC.Checked = False Then
            Mailing_CCStatus = "False"
        End If

        If Chk_AddBcc.Checked = True Then
            Mailing_BccStatus = "True"
        ElseIf Chk_AddBcc.Checked = False Then
            Mailing_BccStatus = "False"
        End If

        If Chk_AddCC.Checked = True Then
            Dim CCMailIds As String
            CCMailIds = Trim(Txt_CCMailIDs.Text)
            Dim TokenCC As String() = CCMailIds.Split(","c)
            Dim TokenCCCount As Integer = TokenCC.Count()

            For i As Integer = 0 To TokenCCCount - 1
                Dim TokenCCIds As String = TokenCC(i).ToString()
                Mailing_CCMailIDs.Add(TokenCCIds)

            Next i
        Else
            ' An unchecked box leaves its list empty, even if the textbox holds text.
            Mailing_CCMailIDs.Clear()
        End If

        If Chk_AddBcc.Checked = True Then

            Dim Bccadd As String
            ' Splits exactly as for CC: outer whitespace trimmed, entries kept untrimmed.
            Bccadd = Trim(Txt_AddBccMailIDs.Text)
            Dim Token As String() = Bccadd.Split(","c)
            Dim CTotal As Integer = Token.Count()

            For i As Integer = 0 To CTotal - 1
                Dim IDS As String = Token(i).ToString()
                Mailing_BccMailIDs.Add(IDS)

            Next i
        Else
            Mailing_BccMailIDs.Clear()
        End If
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        ' Leaves both status strings as they were, and the lists stay empty from Load.
        Me.Close()
    End Sub
End Class
