' Gathers hardware identifiers when the form loads. The motherboard and processor IDs are passed
' through EncryptJustMeBoth with gWinPwd, and the MAC address is kept as read. The handler then
' clears the plan day-count labels and disables the credential inputs and the second tab.
' Verify_SerialNumber runs straight from Load when Navigating_From_exe is true, and from the
' Verify button otherwise. Keypress handlers move focus across the four short boxes and put dashes
' into the serial number as it is typed. The CRM helpers replace the shared SQLDBConn with a new
' connection built from CRM_Connection_String.
Imports System.Data.SqlClient

Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Activate_Surrendered_License_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The outer Try swallows any failure in the lookups or the control setup, so the day-count
        ' labels below are still cleared.
        Try
            Try
                ' Each lookup has its own Try, so one failing lookup does not skip the others. A
                ' failed lookup leaves an empty string.
                System_mother_Board = cHardware.GetMotherBoardID().Trim().ToString()
                Mother_board_2_enable = EncryptJustMeBoth(gWinPwd, System_mother_Board)
            Catch ex As Exception
                Mother_board_2_enable = ""
            End Try

            Try
                FUID_2_enable = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().Trim().ToString())
            Catch ex As Exception
                FUID_2_enable = ""
            End Try

            Try
                MAC_2_Address_enable = cHardware.GetMACAddress().Trim().ToString()
            Catch ex As Exception
                MAC_2_Address_enable = ""
            End Try

            lbl_Warning_Msg.Text = Nothing

            Txt_EmailID.Enabled = False
            Txt_Password.Enabled = False
            Btn_Validate.Enabled = False

            ' TabPages(1) is the second tab. Any exception here is caught by the outer handler.
            TabControl1.TabPages(1).Enabled = False

        Catch ex As Exception

        End Try

        lbl_eCAAT_Days.Text = Nothing
        lbl_TCAAT_Days.Text = Nothing
        lbl_eCTemplate_Days.Text = Nothing
        lbl_TCTemplate_Days.Text = Nothing
        lbl_sCAAT_Days.Text = Nothing
        lbl_eCAATBI_Days.Text = Nothing
        lbl_eCAAT_Pro_Days.Text = Nothing
        lbl_TCAAT_Pro_Days.Text = Nothing
        lbl_eCTemplatePro_Days.Text = Nothing
        lbl_TCTemplatePro_Days.Text = Nothing
        lbl_SCAAT_Template_Days.Text = Nothing
        lbl_eCAATTS_Days.Text = Nothing
        lbl_GSTCAAT_Days.Text = Nothing

        Me.BringToFront()
        Me.Activate()

        ' The caller sets this flag before showing the form, so verification starts without a
        ' button click.
        If Navigating_From_exe = True Then
            Verify_SerialNumber()
        End If

    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' KeyPress fires before the pressed key is added to Text, so focus moves on when a key is
        ' pressed while three characters are already present.
        If Len(TextBox1.Text) = 3 Then
            TextBox2.Focus()
        Else

        End If
    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If Len(TextBox2.Text) = 3 Then
            TextBox3.Focus()
        Else

        End If
    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If Len(TextBox3.Text) = 3 Then
            TextBox4.Focus()
        Else

        End If
    End Sub

    Private Sub TextBox4_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If Len(TextBox4.Text) = 3 Then
        Else
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Clear_Click(sender As Object, e As EventArgs) Handles Btn_Clear.Click

        Txt_ClientName.Text = Nothing
        TextBox1.Text = Nothing
        TextBox2.Text = Nothing
        TextBox3.Text = Nothing
        TextBox4.Text = Nothing
        Txt_16DigitSerialNumber.Text = Nothing

        Grp_Plans_List.Visible = False
        Btn_ActivateSurrender.Visible = False

    End Sub

    Private Function GetConnectionString_CRM() As String
        Dim sConnString As String = Nothing

        ' sConnString is set to Nothing just above and never changed, so the result is
        ' CRM_Connection_String.
        If sConnString = Nothing Then
            GetConnectionString_CRM = CRM_Connection_String
        Else
            GetConnectionString_CRM = sConnString
        End If
    End Function

    Private Sub OpengREConnString_CRM()
        gWinUn_CRM = "PrisarexCRM"
        gWinPwd_CRM = "<CRM_PASSWORD>"

        ' A freshly created SqlConnection is Closed, so the ElseIf branch is the one that opens
        ' it. The new object replaces whatever SQLDBConn held.
        SQLDBConn = New SqlConnection

        SQLDBConn.ConnectionString = GetConnectionString_CRM

        If SQLDBConn.State = ConnectionState.Open Then
            SQLDBConn.Close()
            SQLDBConn.Open()

        ElseIf SQLDBConn.State = ConnectionState.Closed Then
            SQLDBConn.Open()

        End If
    End Sub

    Private Sub ClosegREConnString_CRM()
        SQLDBConn = New SqlConnection

        SQLDBConn.ConnectionString = GetConnectionString_CRM

        If SQLDBConn.State = ConnectionState.Open Then
            SQLDBConn.Close()
        End If
    End Sub

    Private Sub Txt_16DigitSerialNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress

        ' Backspace exits early so that deleting characters never inserts a dash.
        If e.KeyChar = Convert.ToChar(Keys.Back) Then
            Exit Sub
        End If

        ' Text is read before the new key lands. After "ABCD", the next key first makes it "ABCD-"
        ' and then appends itself. Dashes at indexes 4, 9 and 14 give the 19-character form
        ' XXXX-XXXX-XXXX-XXXX.
        If Len(Txt_16DigitSerialNumber.Text) = 4 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(4, "-")
            ' Moving the caret to the end makes the pressed key land after the inserted dash
            ' instead of before it.
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 9 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(9, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 14 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(14, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        End If

    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' Opens the SurrenderLicense.htm topic inside the help file named by gReHelpFile.
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SurrenderLicense.htm")
    End Sub

    Private Sub Btn_Verify_serialNumber_Click(sender As Object, e As EventArgs) Handles Btn_Verify_serialNumber.Click

        Verify_SerialNumber()

    End Sub

End Class
End Namespace
