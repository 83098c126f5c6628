' Reactivates a surrendered license. The form first checks the client name, the 19-character
' serial, the email and the password on this machine. It then asks the activation server to verify
' the serial and compares the registered email and password it returns with what was typed. On a
' match it rewrites the per-user registry key with encrypted machine and license values, then
' sends a second request to record the activation. On success it shows the ribbon group. Option
' Compare Text makes every string comparison in the file ignore case.
Option Compare Text
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports WINCER_PF
Imports SolroTix.DalleVex_Activation

Partial Public Class Frm_DalleVex_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    Private Sub Frm_DalleVex_Activate_Surrendered_License_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' KeyPress fires before the typed character is added. So when the box already holds 4, 9 or 14
    ''' characters, a hyphen is appended and the new character lands after it. Typing 16 digits
    ''' gives "1234-5678-9012-3456", which is 19 characters. Backspace returns early, so deleting
    ''' adds no hyphen.
    ''' </summary>
    Private Sub Txt_16DigitSerialNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Back) Then
            Exit Sub
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 4 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(4, "-")
            ' Reassigning Text moves the caret to the start, so it is put back at the end before
            ' the typed character is inserted.
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 9 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(9, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 14 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(14, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        End If
    End Sub

    Private Function Validate_EmailID_Format(ByVal EmailID As String) As Boolean
        Dim emailExpressionString As String = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim matchEmailObj As Match = Regex.Match(EmailID, emailExpressionString)
        If matchEmailObj.Success Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns True when a check fails, after showing that check's message, and False when all
    ''' pass. The function value is set only on failure and defaults to False. Checks run in order
    ''' and stop at the first failure, and the caller proceeds only on False.
    ''' </summary>
    Private Function Basic_Validation() As Boolean
        If Txt_ClientName.Text = Nothing Or Len(Txt_ClientName.Text.Trim) = 0 Then
            MessageBox.Show("Specify Client Name", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Basic_Validation = True
            Exit Function
        End If
        If Txt_16DigitSerialNumber.Text = Nothing Or Len(Txt_16DigitSerialNumber.Text.Trim) = 0 Then
            MessageBox.Show("Specify Serial Number", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Basic_Validation = True
            Exit Function
        End If
        ' 19 is the 16 serial digits plus the three hyphens added by the KeyPress handler.
        If Txt_16DigitSerialNumber.Text.Length <> 19 Then
            MessageBox.Show("Specify a correct Serial Number", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Basic_Validation = True
            Exit Function
        End If
        ' LCase of empty text is still empty, so this test behaves like the others. The format
        ' check is then applied to the lowercased address.
        If LCase(Txt_EmailID.Text) = Nothing Or Len(Txt_EmailID.Text.Trim) = 0 Then
            MessageBox.Show("Please enter email id", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Basic_Validation = True
            Exit Function
        ElseIf Validate_EmailID_Format(LCase(Txt_EmailID.Text)) = False Then
            MessageBox.Show("Please enter Valid email id format", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Basic_Validation = True
            Exit Function
        End If
        If Txt_Password.Text = Nothing Or Len(Txt_Password.Text.Trim) = 0 Then
            MessageBox.Show("Please enter Password", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Basic_Validation = True
            Exit Function
        Else

        End If

    End Function
    ''' <summary>
    ''' Both properties are switched because the system password character takes precedence whenever
    ''' it is enabled. The caption is flipped to name the next action.
    ''' </summary>
    Private Sub Chk_Show_Hide_password_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Show_Hide_password.CheckedChanged
        If (Chk_Show_Hide_password.CheckState = CheckState.Checked) Then
            Txt_Password.PasswordChar = ""
            Txt_Password.UseSystemPasswordChar = False
            Chk_Show_Hide_password.Text = "Hide Password"
        Else
            Txt_Password.PasswordChar = "*"
            Txt_Password.UseSystemPasswordChar = True
            Chk_Show_Hide_password.Text = "Show Password"
        End If
    End Sub
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shape of the JSON reply from both server handlers. Json.NET fills it by property name.
    ''' </summary>
    Public Class ApiResponse
        Public Property success As Boolean
        Public Property message As String
        Public Property data As ResponseData
    End Class
    ''' <summary>
    ''' Payload from VerifySerialKey: the registered credentials, activation and expiry dates, and
    ''' SKey. SKey is later sent back as a header on the InsertDB request.
    ''' </summary>
    Public Class ResponseData
        Public Property emailID As String
        Public Property pwd As String
        Public Property Actdate As Date
        Public Property Expdate As Date
        Public Property SKey As Integer
    End Class

    ''' <summary>
    ''' One HttpClient carries both POSTs. The Token header, set once, goes with each request, and
    ''' SKey is added only before the second.
    ''' </summary>
    Private Async Sub Btn_Validate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Validate.Click
        If Basic_Validation() = False Then
            ' The progress display opened here is closed before each message box shown below.
            processThread.Show("Activating the surrendered license, please wait")
            If Global_DalleVex_Activation.IsInternetAvailable() Then
                Dim objGlobal_DalleVex_Activation As New Global_DalleVex_Activation()

                ' The returned details object also carries MotherBoard and ProcessorID. It is
                ' serialized whole as the body of both requests.
                Dim currentClientDetails As Global_DalleVex_Activation =
                objGlobal_DalleVex_Activation.Client_Details(Txt_ClientName.Text, Txt_16DigitSerialNumber.Text, Txt_EmailID.Text, Txt_Password.Text, myVersion)

                Dim Customheaders_Token As Dictionary(Of String, String) = New Dictionary(Of String, String)()
                Customheaders_Token.Add("Token", currentClientDetails.SerialNumber)
                '=====================================Verify the serial number by connecting to third party server  ========================================================================
                Using client As HttpClient = New HttpClient()
                    Dim response As String
                    client.DefaultRequestHeaders.Add("Token", currentClientDetails.SerialNumber)
                    ' An empty or whitespace reply is treated as a connection failure and reported
                    ' as such.
                    response = Await objGlobal_DalleVex_Activation.MakePostRequest(client, ServerUrls.ReActivateSurrender & "?handler=VerifySerialKey", Newtonsoft.Json.JsonConvert.SerializeObject(currentClientDetails))
                    '=================================================================================================================================
                    If Not String.IsNullOrWhiteSpace(response) Then
                        ' Successfully connected to the server
                        Dim verifyResponse As ApiResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ApiResponse)(response)
                        If verifyResponse.success = True Then
                            Dim RegisteredEmailID As String = verifyResponse.data.emailID
                            Dim RegisteredPwd As String = verifyResponse.data.pwd

                            ' Under Option Compare Text this comparison ignores case even without
                            ' LCase, and the password comparison below does too.
                            If LCase(RegisteredEmailID) <> LCase(Txt_EmailID.Text) Then
                                processThread.Close()
                                MessageBox.Show("Please enter registered email id", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            If RegisteredPwd <> Txt_Password.Text Then
                                processThread.Close()
                                MessageBox.Show("Please enter Valid Password", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                            '==============================================================================================================================================
                            Dim rg_key As String
                            Dim reg As RegistryKey
                            rg_key = Reg_Key
                            ' Software under the current user is opened writable so the license
                            ' subkey can be created. The old key is deleted first, with errors
                            ' ignored, so a missing key does not stop activation.
                            reg = Registry.CurrentUser.OpenSubKey("Software", True)
                            Try
                                Global_DalleVex_Activation.Delete_Registry()
                            Catch ex As Exception
                            End Try
                            ' CreateSubKey returns the created or existing subkey, writable, and
                            ' reg now points at it.
                            reg = reg.CreateSubKey(rg_key)


                            Dim EncText_global As String = Nothing
                            ' An exception here stops writing the remaining values, but the flow
                            ' still goes on to the InsertDB request.
                            Try
                                ' UUID ties the license to this machine by joining motherboard,
                                ' processor ID and serial with "~", as in
                                ' "MB~CPU~1234-5678-9012-3456". Every stored value is encrypted
                                ' with gWinPwd first.
                                EncText_global = currentClientDetails.MotherBoard & "~" & currentClientDetails.ProcessorID & "~" & currentClientDetails.SerialNumber
                                reg.SetValue("UUID", EncryptJustMeBoth_Global(gWinPwd, EncText_global))
                                '-------------------------------------------------------------------------------------------------------------
                                reg.SetValue("UserID", EncryptJustMeBoth_Global(gWinPwd, currentClientDetails.NameOfClient))
                                reg.SetValue("SKeyID", EncryptJustMeBoth_Global(gWinPwd, currentClientDetails.SerialNumber))
                                reg.SetValue("ACTID", EncryptJustMeBoth_Global(gWinPwd, verifyResponse.data.Actdate))
                                reg.SetValue("ExpID", EncryptJustMeBoth_Global(gWinPwd, verifyResponse.data.Expdate))
                                reg.SetValue("ReMID", EncryptJustMeBoth_Global(gWinPwd, RegisteredEmailID))
                                reg.SetValue("RePd", EncryptJustMeBoth_Global(gWinPwd, RegisteredPwd))

                            Catch ex As Exception
                            End Try
                            ' The integer SKey is converted to text for the header.
                            client.DefaultRequestHeaders.Add("SKey", verifyResponse.data.SKey)

                            ' The registry values are written before this request. If it returns
                            ' nothing, they are deleted again, so no activation stays stored
                            ' without the server record.
                            Dim insertResponse As String = Await objGlobal_DalleVex_Activation.MakePostRequest(client, ServerUrls.ReActivateSurrender & "?handler=InsertDB", Newtonsoft.Json.JsonConvert.SerializeObject(currentClientDetails))
                            If Not String.IsNullOrWhiteSpace(insertResponse) Then
                                Dim apiResponse2 As ApiResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ApiResponse)(insertResponse)
                                If apiResponse2.success = True Then
                                    ' On success the ribbon group is shown and menus enabled
                                    ' before the server's message appears and the form closes.
                                    Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                                    unHide_eCAAT_Groups()
                                    Enable_eCAAT_Menus_on_No_License()
                                    processThread.Close()
                                    MessageBox.Show(apiResponse2.message, "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Me.Close()
                                Else
                                    processThread.Close()
                                    MessageBox.Show(apiResponse2.message, "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            Else
                                Try
                                    Global_DalleVex_Activation.Delete_Registry()
                                Catch ex As Exception
                                End Try
                            End If
                        End If

                    Else
                        processThread.Close()
                        MessageBox.Show("Issue in connectivity with server,Please re-verify again", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End Using

            Else
                processThread.Close()
                MessageBox.Show("Please check your Internet Connection", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
End Class
