' Reads this machine's hardware identifiers when the form loads, formats a 16-character serial
' number as the user types, and hands activation to Click_On_Activate_Formatted_System_Ok_Button,
' either from the button or at once when Navigating_From_exe is set. The hardware values and the
' multiple-license flag live in shared variables rather than locals. The CRM helpers build
' SQLDBConn from the CRM connection string, and two string helpers encrypt and decrypt hex text
' using the Rijndael provider with a password as the key.
Imports System.ComponentModel
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports Microsoft.Win32
Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form


    Private Sub Frm_ActivateFormattedSystem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each identifier is read in its own Try, so a failing query leaves only that value as an
        ' empty string and the remaining identifiers are still collected.
        Try
            System_Mother_Board = cHardware.GetMotherBoardID.Trim.ToString
        Catch ex As Exception
            System_Mother_Board = ""
        End Try

        Try
            System_Processor_ID = cHardware.GetProcessorId.Trim.ToString
        Catch ex As Exception
            System_Processor_ID = ""
        End Try

        Try
            System_VolumeSerial = cHardware.GetVolumeSerial("C").Trim.ToString
        Catch ex As Exception
            System_VolumeSerial = ""
        End Try
        Try
            System_MAC_Address = cHardware.GetMACAddress().Trim.ToString
        Catch ex As Exception
            System_MAC_Address = ""

        End Try
        Me.BringToFront()
        Activate()
        Try
            ' Disables the second tab and relabels the button, so the first click acts as a
            ' validation step.
            CType(TabControl1, TabControl).TabPages(1).Enabled = False
            Btn_ActivateSurrender.Text = "Validate"
        Catch ex As Exception

        End Try
        Try
            If UserType = "1" Then
                Delete_Microsoft_Wave_Folders_From_Local_Machine()
            End If
        Catch ex As Exception

        End Try
        ' When set, activation runs immediately through the same routine the button calls, without
        ' waiting for a click.
        If Navigating_From_exe = True Then
            Call Click_On_Activate_Formatted_System_Ok_Button()
        End If

    End Sub


    Private Function GetConnectionString_CRM() As String
        Dim connstring As String = Nothing
        ' connstring is always Nothing at this point, so the CRM string from
        ' Activation_Global_Variables is what gets returned.
        If connstring = Nothing Then
            connstring = Activation_Global_Variables.CRM_Connection_String
            Return connstring
        Else
            Return connstring
        End If

    End Function
    Private Sub OpengREConnString_CRM()
        gWinUn_CRM = "CrmServiceUser"
        gWinPwd_CRM = "<CRM_PASSWORD>"
        ' Each call replaces SQLDBConn with a new connection object built from the CRM string
        ' before opening it.
        SQLDBConn = New System.Data.SqlClient.SqlConnection
        SQLDBConn.ConnectionString = GetConnectionString_CRM()

        If SQLDBConn.State = ConnectionState.Open Then
            SQLDBConn.Close()
            SQLDBConn.Open()
        ElseIf SQLDBConn.State = ConnectionState.Closed Then
            SQLDBConn.Open()
        End If
    End Sub

    Private Sub ClosegREConnString_CRM()
        SQLDBConn = New System.Data.SqlClient.SqlConnection


        SQLDBConn.ConnectionString = GetConnectionString_CRM()
        If SQLDBConn.State = ConnectionState.Open Then
            SQLDBConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Parses pTextToEncrypt as hex and decrypts it with gwinpwd as the key. Any failure, such as
    ''' malformed hex or a wrong key, returns Nothing instead of throwing.
    ''' </summary>
    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            ' Decrypt using key created from binary and credentials
            Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)

            Dim keyData As New Encryption.Data()
            ' Encrypted text
            Dim keyHexString As String = pTextToEncrypt
            keyData.Hex = keyHexString


            Dim decryptedKey As Encryption.Data = sym.Decrypt(keyData, New Encryption.Data(gwinpwd))
            Dim decodedString = decryptedKey.Text

            Return decodedString
        Catch
            Return Nothing
        End Try
    End Function


    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String

        ' gwinpwd is passed ByRef, so the caller's variable is shortened too. For example, a
        ' 20-character password keeps only its first 16 characters.
        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If

        ' Empty or whitespace-only text returns an empty string without encrypting.
        If pTextToEncrypt.Trim.Length = 0 Then
            Return String.Empty
        Else
            Dim key As New Encryption.Data(gwinpwd)
            Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim encrypted As Encryption.Data = sym.Encrypt(New Encryption.Data(pTextToEncrypt), key)
            Return encrypted.ToHex()

        End If
    End Function

    Private Sub Btn_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Activate_eCAAT.htm")
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()

    End Sub
    Private Sub Txt_16DigitSerialNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress
        ' Backspace is ignored, so dashes are not re-inserted while the user deletes characters.
        If e.KeyChar = Convert.ToChar(8) Then
            Exit Sub
        End If
        ' KeyPress fires before the typed character is added. Typing a fifth character into "ABCD"
        ' first makes "ABCD-", and the key then gives "ABCD-E". Dashes go in at lengths 4, 9 and
        ' 14, giving groups of four.
        If Len(Me.Txt_16DigitSerialNumber.Text) = 4 Then
            'Text box must contain 4 characters before the first dash
            Me.Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(4, "-")
            Me.Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Me.Txt_16DigitSerialNumber.Text) = 9 Then
            'Text box must contain 9 characters before the second dash
            Me.Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(9, "-")
            Me.Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Me.Txt_16DigitSerialNumber.Text) = 14 Then
            'Text box must contain 14 characters before the third dash
            Me.Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(14, "-")
            Me.Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        End If
    End Sub
    Private Sub Txt_16DigitSerialNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_16DigitSerialNumber.TextChanged
        ' 19 is 16 serial characters plus 3 dashes.
        If Len(Me.Txt_16DigitSerialNumber.Text) = 19 Then
            'Text box must  Contains 19 characters in Total for the correct format of the Serial Number

            Cbo_Multiple_License_list.Visible = False
            'Check  for Multiple license
            Call Find_serial_Key_is_with_single_or_Multiple_License(Txt_16DigitSerialNumber.Text)
            ' One_License_with_Multiple_User is read right after the lookup, and the license list
            ' is shown only when it is True.
            If One_License_with_Multiple_User = True Then
                Cbo_Multiple_License_list.Visible = True
            Else
                Cbo_Multiple_License_list.Visible = False
            End If

        End If
    End Sub

    Private Sub Btn_ActivateSurrender_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_ActivateSurrender.Click
        ' Shares its routine with the load handler's automatic path, so both paths activate in the
        ' same way.
        Call Click_On_Activate_Formatted_System_Ok_Button()
    End Sub

End Class
End Namespace
