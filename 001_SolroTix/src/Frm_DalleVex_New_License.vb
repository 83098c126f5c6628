' Collects a client name, a serial key, an email and a password, checks them locally, then
' activates the license against a remote server in two POST steps. The key press and radio button
' handlers shape the input and switch the labels, and Basic_Validation gates the Activate click.
' The click handler posts the details to the VerifySerialKey handler and checks the reply against
' the chosen New or Existing option. It then writes encrypted license values under the current
' user's registry key and posts to InsertDB, and on success it shows the ribbon features and
' closes the form. Option Compare Text makes every = and <> on strings in this file
' case-insensitive, including the matching of server messages.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports WINCER_PF

Public Class Frm_DalleVex_New_License

    ''' <summary>
    ''' Shape of both server replies, deserialized with Newtonsoft, which matches JSON property
    ''' names to these without regard to case. A member absent from the JSON keeps its default, so
    ''' success stays False and message and data stay Nothing.
    ''' </summary>
    Public Class ApiResponse
        Public Property success As Boolean
        Public Property message As String
        Public Property data As ResponseData
    End Class

    ''' <summary>
    ''' Payload of the verification reply. emailID and password are checked only for Existing
    ''' clients, Actdate and Expdate are stored in the registry, and SKey is sent as a header on the
    ''' InsertDB request.
    ''' </summary>
    Public Class ResponseData
        Public Property emailID As String
        Public Property password As String
        Public Property Actdate As Date
        Public Property Expdate As Date
        Public Property SKey As Integer
    End Class
    Private Sub Frm_DalleVex_New_License_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Builds the XXXX-XXXX-XXXX-XXXX layout while the user types. The hyphen is inserted before
    ''' the pressed character is added, so with "ABCD" in the box, typing E gives "ABCD-" and then
    ''' "ABCD-E".
    ''' </summary>
    Private Sub Txt_16DigitSerialNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress


        ' Backspace is let through unchanged, so deleting back to length 4, 9 or 14 does not add a
        ' hyphen again.
        If (e.KeyChar = Convert.ToChar(Keys.Back)) Then
            Exit Sub
        End If
        ' Lengths 4, 9 and 14 are the points where 4, 8 and 12 characters plus the earlier hyphens
        ' are already present. The caret is moved to the end so the typed character lands after
        ' the new hyphen.
        If Len(Txt_16DigitSerialNumber.Text) = 4 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(4, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 9 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(9, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 14 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(14, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the whole string matches the pattern, since it is anchored with ^ and
    ''' $.
    ''' </summary>
    Private Function Validate_EmailID_Format(EmailID As String) As Boolean
        Dim Valid_Email_Format As String
        Dim EmailCheck As Match

        'Set VALIDATION EXPRESSION
        Valid_Email_Format = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        EmailCheck = Regex.Match(EmailID, Valid_Email_Format)

        If EmailCheck.Success Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns True when a check fails, after showing its message, and False when every check
    ''' passes. The checks run in order: client name, serial present, serial length, email present,
    ''' email format, password.
    ''' </summary>
    Private Function Basic_Validation() As Boolean
        Dim Td_Response As Boolean

        ' A string compared with Nothing in VB equals the empty string, so this catches an empty
        ' box, and the Trim length test also catches one holding only spaces.
        If Txt_ClientName.Text = Nothing Or Len(Txt_ClientName.Text.Trim) = 0 Then
            MessageBox.Show("Specify Client Name", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Td_Response = True
            Return Td_Response
        End If

        If Txt_16DigitSerialNumber.Text = Nothing Or Len(Txt_16DigitSerialNumber.Text.Trim) = 0 Then
            MessageBox.Show("Specify Serial Number", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Td_Response = True
            Return Td_Response
        End If

        ' Nineteen is the sixteen serial characters plus the three hyphens added by the key press
        ' handler.
        If Txt_16DigitSerialNumber.Text.Length <> 19 Then
            MessageBox.Show("Specify a correct Serial Number", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Td_Response = True
            Return Td_Response
        End If

        If LCase(Txt_EmailID.Text) = Nothing Or Len(Txt_EmailID.Text.Trim) = 0 Then
            MessageBox.Show("Please enter email id", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Td_Response = True
            Return Td_Response
        End If

        ' The email is lowercased before matching, though the pattern accepts either case.
        If Validate_EmailID_Format(LCase(Txt_EmailID.Text)) = False Then
            MessageBox.Show("Please enter Valid email id format", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Td_Response = True
            Return Td_Response
        End If

        ' Only the first password box is checked here; the re-entry box is not compared.
        If Txt_Password.Text = Nothing Or Len(Txt_Password.Text.Trim) = 0 Then
            MessageBox.Show("Please enter Password", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Td_Response = True
            Return Td_Response
        End If

        ' Td_Response is still its default False when no check has failed.
        Return Td_Response

    End Function
    ''' <summary>
    ''' Sets both masking properties on the password and re-entry boxes. While UseSystemPasswordChar
    ''' is True, the system mask takes precedence over PasswordChar.
    ''' </summary>
    Private Sub Chk_Show_Hide_password_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Show_Hide_password.CheckedChanged
        If Chk_Show_Hide_password.CheckState = CheckState.Checked Then
            Txt_Password.PasswordChar = Nothing
            txt_Reenter_Reg_Password.PasswordChar = Nothing

            Txt_Password.UseSystemPasswordChar = False
            txt_Reenter_Reg_Password.UseSystemPasswordChar = False
            Chk_Show_Hide_password.Text = "Hide Password"
        Else
            Txt_Password.PasswordChar = "*"
            txt_Reenter_Reg_Password.PasswordChar = "*"


            Txt_Password.UseSystemPasswordChar = True
            txt_Reenter_Reg_Password.UseSystemPasswordChar = True
            Chk_Show_Hide_password.Text = "Show Password"
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both radio buttons when the choice changes, so the Checked guard
    ''' lets only the newly selected one apply its labels. New clients see the re-entry box, and it
    ''' is cleared on each switch.
    ''' </summary>
    Private Sub Rb_New_Registration_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_New_Registration.CheckedChanged
        If Rb_New_Registration.Checked = True Then
            lbl_Email_ID.Text = "Enter Email ID :"
            Lbl_Password.Text = "Enter Password :"
            Lbl_Reenter_Pwd.Visible = True
            txt_Reenter_Reg_Password.Text = Nothing
            txt_Reenter_Reg_Password.Visible = True
        End If
    End Sub

    Private Sub Rb_Existing_Registration_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Existing_Registration.CheckedChanged
        If Rb_Existing_Registration.Checked = True Then
            lbl_Email_ID.Text = "Enter Registered Email ID :"
            Lbl_Password.Text = "Enter Registered Password :"
            Lbl_Reenter_Pwd.Visible = False
            txt_Reenter_Reg_Password.Text = Nothing
            txt_Reenter_Reg_Password.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole activation. It validates, checks connectivity, verifies the serial with the
    ''' server, and branches on whether the email is already registered and on the chosen client
    ''' type. It then stores the license locally and confirms it with InsertDB. Each handled outcome
    ''' closes the progress display before its message box.
    ''' </summary>
    Private Async Sub Btn_Activate_Click(sender As Object, e As EventArgs) Handles Btn_Activate.Click


        Dim Client_Obj As DalleVex_Activation.Global_DalleVex_Activation

        ' Validation shows its own message, so the handler simply stops here.
        If Basic_Validation() = True Then
            Exit Sub
        Else
            ' A progress display with this text stays open across both awaited requests.
            Call processThread.Show("Activating the license, please wait")
            If DalleVex_Activation.Global_DalleVex_Activation.IsInternetAvailable Then

                Client_Obj = New DalleVex_Activation.Global_DalleVex_Activation()


                ' The returned object carries the entered values and the machine details, such as
                ' MotherBoard and ProcessorID. It is serialized as the JSON body of both POSTs.
                Dim Client_Details_Obj As SolroTix.DalleVex_Activation.Global_DalleVex_Activation = Client_Obj.Client_Details(Txt_ClientName.Text, Txt_16DigitSerialNumber.Text, Txt_EmailID.Text, Txt_Password.Text, myVersion)

                Dim License_Clienttype As String = Nothing


                ' License_Clienttype stays Nothing if neither radio button is checked, and then
                ' neither "New" nor "Existing" branch below matches it.
                If Rb_New_Registration.Checked = True Then
                    License_Clienttype = "New"
                Else
                    If Rb_Existing_Registration.Checked = True Then
                        License_Clienttype = "Existing"
                    End If
                End If


                Dim queryParams As New Dictionary(Of String, String) From {
                    {"Token", Client_Details_Obj.SerialNumber},
                    {"ClientType", License_Clienttype}
                }

                ' The same client is reused for both requests, so the Token and ClientType headers
                ' added here are also sent to InsertDB. Using disposes the client when the handler
                ' leaves this block.
                Using httpClient As New Net.Http.HttpClient()

                    httpClient.DefaultRequestHeaders.Add("Token", Client_Details_Obj.SerialNumber)
                    httpClient.DefaultRequestHeaders.Add("ClientType", License_Clienttype)
                    Dim response As String = Await Client_Obj.MakePostRequest(httpClient,
                     DalleVex_Activation.ServerUrls.Activation & "?handler=VerifySerialKey",
                     Newtonsoft.Json.JsonConvert.SerializeObject(Client_Details_Obj))


                    ' An empty or blank reply is treated as a connectivity failure, handled in the
                    ' last Else of this block.
                    If Not String.IsNullOrWhiteSpace(response) Then
                        Dim Verify_Response As ApiResponse = JsonConvert.DeserializeObject(Of ApiResponse)(response)

                        ' The server signals a registered email only through this exact message
                        ' text, compared here without regard to case.
                        If Verify_Response.success = True And Verify_Response.message = "Serial key verified and Emailid Found." Then
                            ' The email is already registered, so a New registration is refused
                            ' and the user is sent to the Existing option.
                            If License_Clienttype = "New" Then

                                Call processThread.Close()
                                MessageBox.Show("Email id is already registered, please select Existing client option to proceed further", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Else


                                ' For an Existing client, the registered email and password come
                                ' from the server's data and must match what was typed.
                                Dim API_Verfiy_Response_Emaild As String = Verify_Response.data.emailID
                                Dim API_Verfiy_Response_Password As String = Verify_Response.data.password

                                If LCase(API_Verfiy_Response_Emaild) <> LCase(Txt_EmailID.Text) Then
                                    Call processThread.Close()
                                    MessageBox.Show("Please enter registered email id", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If

                                ' Under Option Compare Text, this password comparison also ignores
                                ' case.
                                If API_Verfiy_Response_Password <> Txt_Password.Text Then
                                    Call processThread.Close()
                                    MessageBox.Show("Please enter Valid Password", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If

                                ' Opens HKCU\Software for writing, then rebuilds the application's
                                ' subkey named by Reg_Key.
                                Dim appName As String = Reg_Key
                                Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                                Try
                                    ' Old license values are cleared first; any exception from the
                                    ' delete is swallowed so activation carries on.
                                    Call DalleVex_Activation.Global_DalleVex_Activation.Delete_Registry()
                                Catch ex As Exception


                                End Try

                                ' CreateSubKey opens the subkey if it already exists or creates
                                ' it, and returns it writable.
                                regKey = regKey.CreateSubKey(appName)
                                Try
                                    Dim Key_Values As String = Nothing
                                    ' Joins the machine and serial values with "~". For example,
                                    ' MotherBoard "M1", ProcessorID "P2" and serial
                                    ' "1234-5678-9012-3456" give "M1~P2~1234-5678-9012-3456".
                                    Key_Values = (Client_Details_Obj.MotherBoard) & "~" & (Client_Details_Obj.ProcessorID) & "~" & (Client_Details_Obj.SerialNumber)
                                    ' Each value is passed through EncryptJustMeBoth_Global with
                                    ' gWinPwd before it is stored. An exception in any SetValue
                                    ' skips the values after it without stopping activation.
                                    regKey.SetValue("UUID", EncryptJustMeBoth_Global(gWinPwd, Key_Values))
                                    regKey.SetValue("UserID", EncryptJustMeBoth_Global(gWinPwd, (Client_Details_Obj.NameOfClient)))
                                    regKey.SetValue("SKeyID", EncryptJustMeBoth_Global(gWinPwd, (Client_Details_Obj.SerialNumber)))
                                    regKey.SetValue("ACTID", EncryptJustMeBoth_Global(gWinPwd, Verify_Response.data.Actdate))
                                    regKey.SetValue("ExpID", EncryptJustMeBoth_Global(gWinPwd, Verify_Response.data.Expdate))
                                    regKey.SetValue("ReMID", EncryptJustMeBoth_Global(gWinPwd, API_Verfiy_Response_Emaild))
                                    regKey.SetValue("RePd", EncryptJustMeBoth_Global(gWinPwd, API_Verfiy_Response_Password))
                                Catch ex As Exception

                                End Try


                                ' SKey from the verification reply is added only now, so it goes
                                ' out on the InsertDB request alone.
                                httpClient.DefaultRequestHeaders.Add("SKey", Verify_Response.data.SKey)
                                Dim insertResponse As String = Await Client_Obj.MakePostRequest(httpClient,
                                                                                    DalleVex_Activation.ServerUrls.Activation & "?handler=InsertDB",
                                                                                    Newtonsoft.Json.JsonConvert.SerializeObject(Client_Details_Obj))


                                ' The registry values written above are already in place when this
                                ' reply arrives.
                                If Not String.IsNullOrWhiteSpace(insertResponse) Then
                                    Dim InsertApiResponse As ApiResponse = JsonConvert.DeserializeObject(Of ApiResponse)(insertResponse)

                                    ' On success the ribbon tab is shown and its groups and menus
                                    ' are enabled before the form closes. The server's own message
                                    ' is shown in either case.
                                    If InsertApiResponse.success = True Then
                                        Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                                        Call unHide_eCAAT_Groups()
                                        Call Enable_eCAAT_Menus_on_No_License()
                                        Call processThread.Close()

                                        MessageBox.Show(InsertApiResponse.message, "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Me.Close()

                                    Else
                                        Call processThread.Close()
                                        MessageBox.Show(InsertApiResponse.message, "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                Else
                                    ' A blank InsertDB reply removes the registry values just
                                    ' written before reporting the connectivity problem.
                                    Try
                                        Call DalleVex_Activation.Global_DalleVex_Activation.Delete_Registry()
                                    Catch ex As Exception

                                    End Try
                                    Call processThread.Close()
                                    MessageBox.Show("Issue in connectivity with server,Please re-verify again", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If

                            End If

                        ElseIf Verify_Response.success = True And Verify_Response.message = "Serial key verified and Emailid Not found" Then
                            ' The server has no record of this email, so an Existing registration
                            ' is refused and the user is sent to the New option.
                            If License_Clienttype = "Existing" Then
                                Call processThread.Close()
                                MessageBox.Show("Entered Email id is not registred, please select New client option to proceed further", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else

                                Dim appName As String = Reg_Key
                                Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                                Try
                                    Call DalleVex_Activation.Global_DalleVex_Activation.Delete_Registry()
                                Catch ex As Exception


                                End Try

                                regKey = regKey.CreateSubKey(appName)
                                Try
                                    Dim Key_Values As String = Nothing
                                    Key_Values = (Client_Details_Obj.MotherBoard) & "~" & (Client_Details_Obj.ProcessorID) & "~" & (Client_Details_Obj.SerialNumber)
                                    regKey.SetValue("UUID", EncryptJustMeBoth_Global(gWinPwd, Key_Values))
                                    regKey.SetValue("UserID", EncryptJustMeBoth_Global(gWinPwd, (Client_Details_Obj.NameOfClient)))
                                    regKey.SetValue("SKeyID", EncryptJustMeBoth_Global(gWinPwd, (Client_Details_Obj.SerialNumber)))
                                    regKey.SetValue("ACTID", EncryptJustMeBoth_Global(gWinPwd, Verify_Response.data.Actdate))
                                    regKey.SetValue("ExpID", EncryptJustMeBoth_Global(gWinPwd, Verify_Response.data.Expdate))
                                    ' A new client has no server-side credentials yet, so the
                                    ' typed email and password from the client details object are
                                    ' stored instead.
                                    regKey.SetValue("ReMID", EncryptJustMeBoth_Global(gWinPwd, (Client_Details_Obj.RegEmailId)))
                                    regKey.SetValue("RePd", EncryptJustMeBoth_Global(gWinPwd, (Client_Details_Obj.RegPassword)))
                                Catch ex As Exception

                                End Try

                                ' Same confirmation step as the registered-email branch, sent with
                                ' the added SKey header.
                                httpClient.DefaultRequestHeaders.Add("SKey", Verify_Response.data.SKey)
                                Dim insertResponse_NotFound As String = Await Client_Obj.MakePostRequest(httpClient,
                                                                                    DalleVex_Activation.ServerUrls.Activation & "?handler=InsertDB",
                                                                                    Newtonsoft.Json.JsonConvert.SerializeObject(Client_Details_Obj))


                                ' Same handling of the InsertDB reply as the registered-email
                                ' branch, including removing the registry values on a blank reply.
                                If Not String.IsNullOrWhiteSpace(insertResponse_NotFound) Then
                                    Dim InsertApiResponse_NotFound As ApiResponse = JsonConvert.DeserializeObject(Of ApiResponse)(insertResponse_NotFound)
                                    If InsertApiResponse_NotFound.success = True Then
                                        Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                                        Call unHide_eCAAT_Groups()
                                        Call Enable_eCAAT_Menus_on_No_License()
                                        Call processThread.Close()

                                        MessageBox.Show(InsertApiResponse_NotFound.message, "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)


                                        Me.Close()

                                    Else
                                        Call processThread.Close()
                                        MessageBox.Show(InsertApiResponse_NotFound.message, "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                Else
                                    Try
                                        Call DalleVex_Activation.Global_DalleVex_Activation.Delete_Registry()
                                    Catch ex As Exception

                                    End Try
                                    Call processThread.Close()
                                    MessageBox.Show("Issue in connectivity with server,Please re-verify again", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                End If

                            End If

                        Else
                            ' Any other verification outcome, such as success False, shows the
                            ' server's message as it is.
                            Call processThread.Close()
                            MessageBox.Show(Verify_Response.message, "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If



                    Else

                        ' Reached when the VerifySerialKey reply is empty or only whitespace.
                        Call processThread.Close()
                        MessageBox.Show("Issue in connectivity with server,Please re-verify again", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End Using
            Else
                ' Reached when IsInternetAvailable reports no connection; no request is sent.
                Call processThread.Close()
                MessageBox.Show("Please check your Internet Connection", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If
    End Sub

End Class
