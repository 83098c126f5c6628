' A form that reactivates a licence on this machine with a client name, serial number, email and
' password. The activate button checks the fields with Basic_Validation and tests for internet
' access. It then posts the client details to the server's VerifySerialKey handler and checks the
' returned email and password against the ones typed. If they match, it rewrites the licence
' values under the current user's registry and posts the same details to the InsertDB handler.
' Under Option Compare Text, string = and <> ignore case, so every text comparison here is
' case-insensitive.
Option Compare Text
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports PRISAREX_PF
Public Class Frm_DalleVex_Reactivate_Same_System

#Region "UDT"
    ''' <summary>
    ''' Json.NET fills this from each server reply; success chooses the branch and message is shown
    ''' to the user as it stands.
    ''' </summary>
    Public Class ApiResponse
        Public Property success As Boolean
        Public Property message As String
        Public Property data As ResponseData

    End Class

    ''' <summary>
    ''' Payload of a successful VerifySerialKey reply: the email and password checked against the
    ''' form, the dates written to the registry, and SKey, which is sent as a header on the second
    ''' request.
    ''' </summary>
    Public Class ResponseData
        Public Property emailID As String
        Public Property pwd As String

        Public Property Actdate As DateTime
        Public Property Expdate As DateTime
        Public Property SKey As Integer
    End Class

#End Region
    Private Sub Frm_DalleVex_Reactivate_Same_System_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True when a check fails, after showing a message about the first failing field, so
    ''' the caller stops. When every check passes nothing is returned, so the result is False.
    ''' </summary>
    Private Function Basic_Validation() As Boolean
        Basic_Validation = Nothing
        ' Comparing a string with Nothing treats Nothing as an empty string, and the Trim test
        ' also rejects fields that hold only spaces.
        If Txt_ClientName.Text = Nothing Or Len(Txt_ClientName.Text.Trim) = 0 Then
            MessageBox.Show("Specify Client Name", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If
        If Txt_16DigitSerialNumber.Text = Nothing Or Len(Txt_16DigitSerialNumber.Text.Trim) = 0 Then
            MessageBox.Show("Specify Serial Number", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If
        ' The length is checked without trimming, so a 19-character serial with a trailing space
        ' counts as 20 characters and is rejected.
        If Txt_16DigitSerialNumber.Text.Length <> 19 Then
            MessageBox.Show("Specify a correct Serial Number", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If
        If LCase(Txt_EmailID.Text) = Nothing Or Len(Txt_EmailID.Text.Trim) = 0 Then
            MessageBox.Show("Please enter email id", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If
        ' The format check runs only after the empty check, so an empty email gets the "enter
        ' email" message, not the format message.
        If Validate_EmailID_Format(LCase(Txt_EmailID.Text)) = False Then
            MessageBox.Show("Please enter Valid email id format", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If
        If Txt_Password.Text = Nothing Or Len(Txt_Password.Text.Trim) = 0 Then
            MessageBox.Show("Please enter Password", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        Else
        End If

    End Function
    ''' <summary>
    ''' When the box is ticked, the password is shown in plain text. When it is cleared, the text is
    ''' masked and the caption flips to the opposite action.
    ''' </summary>
    Private Sub Chk_Show_Hide_password_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Show_Hide_password.CheckedChanged
        If Chk_Show_Hide_password.CheckState = CheckState.Checked Then
            ' A null character for PasswordChar means no masking. UseSystemPasswordChar must also
            ' be False, because while it is True it overrides PasswordChar.
            Txt_Password.PasswordChar = Nothing
            Txt_Password.UseSystemPasswordChar = False
            Chk_Show_Hide_password.Text = "Hide Password"
        Else
            Txt_Password.PasswordChar = "*"
            Txt_Password.UseSystemPasswordChar = True
            Chk_Show_Hide_password.Text = "Show Password"
        End If
    End Sub
    Private Function Validate_EmailID_Format(EmailID As String) As Boolean
        Dim Rec_Validate As String
        Rec_Validate = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim Email_Match As Match = Regex.Match(EmailID, Rec_Validate)
        If Email_Match.Success Then
            Validate_EmailID_Format = True
        Else
            Validate_EmailID_Format = False
        End If

    End Function
    ''' <summary>
    ''' Runs two requests on one HttpClient in order: verify the serial, then register the
    ''' activation. Registry writes happen between them, so they happen only after the server has
    ''' confirmed the email and password.
    ''' </summary>
    Private Async Sub Btn_ActivateFormatted_Click(sender As Object, e As EventArgs) Handles Btn_ActivateFormatted.Click
        Dim result As String

        ' A True result means a message has already been shown, so nothing else runs and the
        ' progress display never opens.
        If Basic_Validation() = True Then
            Exit Sub
        End If
        processThread.Show("Activating license, please wait")


        'Check for internet availability
        Dim Activate_license_Obj As DalleVex_Activation.Global_DalleVex_Activation
        Dim DalleVex_user_details_obj As DalleVex_Activation.Global_DalleVex_Activation
        If DalleVex_Activation.Global_DalleVex_Activation.IsInternetAvailable() Then
            Activate_license_Obj = New DalleVex_Activation.Global_DalleVex_Activation()
            ' The same details object is serialized as the body of both requests, and its
            ' SerialNumber also serves as the Token header.
            DalleVex_user_details_obj = Activate_license_Obj.Client_Details(Txt_ClientName.Text, Txt_16DigitSerialNumber.Text, Txt_EmailID.Text, Txt_Password.Text, myVersion)
            ' Create Custom headers dictionary

            Dim customHeaders As New Dictionary(Of String, String) From {
            {"Token", DalleVex_user_details_obj.SerialNumber}
        }

            ' Create an instance of HttpClient
            Using Http_Client As New HttpClient()

                ' Default headers apply to every request sent by this client, so the Token goes
                ' with both the verify and insert calls.
                Http_Client.DefaultRequestHeaders.Add("Token", DalleVex_user_details_obj.SerialNumber)
                'First Make a call to Interent method to know whether the Serial number(16 digit) is valid or not
                result = Await Activate_license_Obj.MakePostRequest(Http_Client, DalleVex_Activation.ServerUrls.Formattedsystem + "?handler=VerifySerialKey", JsonConvert.SerializeObject(DalleVex_user_details_obj))

                'Process the API response
                If Not String.IsNullOrWhiteSpace(result) Then
                    ' Json.NET matches JSON property names to these properties case-insensitively
                    ' by default.
                    Dim Verify_Response As ApiResponse = JsonConvert.DeserializeObject(Of ApiResponse)(result)

                    If Verify_Response.success = True Then
                        Dim EmailID As String
                        Dim Pwd As String
                        EmailID = Verify_Response.data.emailID
                        Pwd = Verify_Response.data.pwd
                        ' The server's email and password must match what was typed, so a wrong
                        ' email or password stops the process before the registry is touched.
                        If LCase(EmailID) <> LCase(Txt_EmailID.Text) Then
                            processThread.Close()
                            MessageBox.Show("Please enter registered email id", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        If Pwd <> Txt_Password.Text Then
                            processThread.Close()
                            MessageBox.Show("Please enter Valid Password", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        'Processing to make Activate call
                        Dim Keyname_a As String
                        Dim STR_Serial_number As String
                        Keyname_a = Reg_Key


                        'now proceed to make entries into the Registry of this computer
                        Dim hklm1 As RegistryKey
                        ' The second argument opens Software as writable, which CreateSubKey below
                        ' needs.
                        hklm1 = Registry.CurrentUser.OpenSubKey("Software", True)
                        Try

                            ' Any exception from removing the earlier entries is swallowed, so the
                            ' new values are still written.
                            DalleVex_Activation.Global_DalleVex_Activation.Delete_Registry()
                        Catch ex As Exception
                        End Try


                        ' CreateSubKey opens the key if it already exists and creates it
                        ' otherwise.
                        hklm1 = hklm1.CreateSubKey(Keyname_a)

                        Try
                            STR_Serial_number = Nothing
                            ' Joins the three identifiers with tildes, so for example "MB1",
                            ' "CPU2" and "SER3" become "MB1~CPU2~SER3" before encryption.
                            STR_Serial_number = DalleVex_user_details_obj.MotherBoard + "~" + DalleVex_user_details_obj.ProcessorID + "~" + DalleVex_user_details_obj.SerialNumber

                            ' Each value is stored only after passing through
                            ' EncryptJustMeBoth_Global with gWinPwd. Any exception stops the
                            ' remaining writes silently and the flow goes on to the insert
                            ' request.
                            hklm1.SetValue("UUID", ((EncryptJustMeBoth_Global(gWinPwd, STR_Serial_number))))
                            hklm1.SetValue("UserID", ((EncryptJustMeBoth_Global(gWinPwd, DalleVex_user_details_obj.NameOfClient))))
                            hklm1.SetValue("SKeyID", ((EncryptJustMeBoth_Global(gWinPwd, DalleVex_user_details_obj.SerialNumber))))

                            hklm1.SetValue("ACTID", ((EncryptJustMeBoth_Global(gWinPwd, Verify_Response.data.Actdate))))
                            hklm1.SetValue("ExpID", ((EncryptJustMeBoth_Global(gWinPwd, Verify_Response.data.Expdate))))

                            hklm1.SetValue("ReMID", ((EncryptJustMeBoth_Global(gWinPwd, EmailID))))
                            hklm1.SetValue("RePd", ((EncryptJustMeBoth_Global(gWinPwd, Pwd))))

                        Catch ex As Exception
                        End Try
                        'SKey has to be added in header of the payload..


                        Http_Client.DefaultRequestHeaders.Add("SKey", CStr(Verify_Response.data.SKey))
                        ' SKey is added only now, so the verify request carried just Token, while
                        ' this insert request carries both Token and SKey.
                        Dim result2 As String = Await Activate_license_Obj.MakePostRequest(Http_Client, DalleVex_Activation.ServerUrls.Formattedsystem + "?handler=InsertDB", JsonConvert.SerializeObject(DalleVex_user_details_obj))
                        If Not String.IsNullOrWhiteSpace(result2) Then
                            Dim apiResponse2 As ApiResponse = JsonConvert.DeserializeObject(Of ApiResponse)(result2)
                            ' On success the ribbon groups and menus are made visible and the form
                            ' closes. On failure the form stays open with the server's message so
                            ' the user can retry.
                            If apiResponse2.success = True Then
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
                            ' An empty insert reply removes the registry values just written, so
                            ' no partly activated state is left behind.
                            Try
                                DalleVex_Activation.Global_DalleVex_Activation.Delete_Registry()
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        ' A reply with success False is reported as a connectivity problem,
                        ' whatever the server's own message says.
                        processThread.Close()
                        MessageBox.Show("Issue in connectivity with server,Please re-verify again", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End Using
        Else
            ' No request is made when the internet check fails, and the progress display opened
            ' above is closed here.
            processThread.Close()
            MessageBox.Show("Please check your Internet Connection", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

End Class
