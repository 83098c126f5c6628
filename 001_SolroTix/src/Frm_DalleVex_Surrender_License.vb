' Runs a WinForms dialog that surrenders a DalleVex license after a local check and two server
' calls. On load it reads stored credentials from the current user's registry key and fills the
' serial-number and client-name boxes. When the user clicks surrender, Basic_Validation checks the
' typed email and password against those stored values, then a VerifySerialKey POST checks them
' against the server. After that the local registry data is deleted, and an InsertDB POST records
' the surrender before the ribbon is switched to its unlicensed state. Because of Option Compare
' Text, every = and <> between strings in this file ignores case.
Option Compare Text

Imports Newtonsoft.Json
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.Net.Http
Imports SolroTix.DalleVex_Activation

Public Class Frm_DalleVex_Surrender_License

    ''' <summary>
    ''' Filled once in the Load handler and read later by Basic_Validation; each holds the stored
    ''' value after it has been passed through DecryprJustMeBoth_Global.
    ''' </summary>
    Private RegistryUserID As String = Nothing
    Private RegistrySKey As String = Nothing
    Private RegistryEmailID As String = Nothing
    Private RegistryPassword As String = Nothing

    Private Sub Frm_DalleVex_Surrender_License_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SoftCAATKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" + GlobalVariable1.Reg_Key, True)

        ' Missing registry values fall back to "0", so a partly written key still loads, but those
        ' fields will not match what the user types.
        RegistryUserID = SoftCAATKey.GetValue("UserID", "0")
        RegistrySKey = SoftCAATKey.GetValue("SKeyID", "0")
        RegistryEmailID = SoftCAATKey.GetValue("ReMID", "0")
        RegistryPassword = SoftCAATKey.GetValue("RePd", "0")

        ' Each stored value is passed through DecryprJustMeBoth_Global with gWinPwd before any
        ' comparison, so the fields hold the form that is compared with user input.
        RegistryUserID = DecryprJustMeBoth_Global(gWinPwd, RegistryUserID)
        RegistrySKey = DecryprJustMeBoth_Global(gWinPwd, RegistrySKey)
        RegistryEmailID = DecryprJustMeBoth_Global(gWinPwd, RegistryEmailID)
        RegistryPassword = DecryprJustMeBoth_Global(gWinPwd, RegistryPassword)

        Txt_16DigitSerialNumber.Text = RegistrySKey
        Txt_ClientName.Text = RegistryUserID
    End Sub

    Private Function Validate_EmailID_Format(ByVal EmailID As String) As Boolean
        Dim EmailIDPattern As String = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"

        Dim Verify_EmailID_Format As Match = Regex.Match(EmailID, EmailIDPattern)
        If Verify_EmailID_Format.Success Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Swallows the space key so a space cannot be typed into the email address.
    ''' </summary>
    Private Sub Txt_EmailID_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_EmailID.KeyDown
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when a check fails, after showing that check's message, and stops at the first
    ''' failure. The checks run in order: client name, email present, email format, email equal to
    ''' the stored one, password present, password equal to the stored one. If every check passes,
    ''' no Return runs and the function yields the default False, so the caller goes on.
    ''' </summary>
    Private Function Basic_Validation() As Boolean

        If Txt_ClientName.Text = Nothing Or Len(Txt_ClientName.Text.Trim) = 0 Then

            MessageBox.Show("Specify Client Name", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        ElseIf LCase(Txt_EmailID.Text) = Nothing Or Len(Txt_EmailID.Text.Trim) = 0 Then

            MessageBox.Show("Please enter email id", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        ElseIf Not Validate_EmailID_Format(LCase(Txt_EmailID.Text)) Then

            MessageBox.Show("Please enter Valid email id format", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        ElseIf LCase(Txt_EmailID.Text) <> RegistryEmailID Then

            MessageBox.Show("Please enter Registered Email ID", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        ElseIf Txt_Password.Text = Nothing Or Len(Txt_Password.Text.Trim) = 0 Then

            MessageBox.Show("Please enter Password", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        ElseIf Txt_Password.Text <> RegistryPassword Then

            MessageBox.Show("Please enter Valid Password", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If


    End Function

    ''' <summary>
    ''' KeyPress fires before the typed character is added. At lengths 4, 9 and 14 a hyphen is
    ''' appended first, so typing 16 characters builds XXXX-XXXX-XXXX-XXXX (19 characters).
    ''' </summary>
    Private Sub Txt_16DigitSerialNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress
        If Len(Txt_16DigitSerialNumber.Text) = 4 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(4, "-")
            ' Setting Text moves the caret to the start, so it is moved back to the end; the
            ' pending character then lands after the hyphen.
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
    ''' UseSystemPasswordChar takes priority over PasswordChar, so both are set together to reveal
    ''' or mask the text.
    ''' </summary>
    Private Sub Chk_Show_Hide_password_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Show_Hide_password.CheckedChanged
        If Chk_Show_Hide_password.CheckState = CheckState.Checked Then
            Txt_Password.PasswordChar = Chr(0)
            Txt_Password.UseSystemPasswordChar = False
            Chk_Show_Hide_password.Text = "Hide Password"
        Else
            Txt_Password.PasswordChar = "*"
            Txt_Password.UseSystemPasswordChar = True
            Chk_Show_Hide_password.Text = "Show Password"
        End If
    End Sub

    ' Define the response object structure that your API will return
    Public Class ApiResponse
        ''' <summary>
        ''' Json.NET fills these from the response by matching property names; success drives every
        ''' branch of the surrender handler.
        ''' </summary>
        Public Property success As Boolean
        Public Property message As String
        Public Property data As ResponseData
    End Class

    Public Class ResponseData
        Public Property emailID As String
        Public Property pwd As String
        Public Property Actdate As DateTime
        Public Property Expdate As DateTime
        ''' <summary>
        ''' Holds the integer the server returns; it is sent back as the SKey header on the InsertDB
        ''' call.
        ''' </summary>
        Public Property SKey As Integer

    End Class

    ''' <summary>
    ''' An Async Sub, so the two awaited POSTs run without blocking the form. Every exit path shown
    ''' closes the progress window before showing its message, except the branch where InsertDB
    ''' returns an empty response.
    ''' </summary>
    Private Async Sub Btn_Validate_Surrender_Click(sender As Object, e As EventArgs) Handles Btn_Validate_Surrender.Click
        If Basic_Validation = True Then
            Exit Sub
        End If
        WINCER_PF.processThread.Show("surrendering license, please wait")
        If Global_DalleVex_Activation.IsInternetAvailable() Then
            Dim DalleVex As New Global_DalleVex_Activation()
            ' Prepare the data to send
            Dim data As Global_DalleVex_Activation = DalleVex.Client_Details(Txt_ClientName.Text, Txt_16DigitSerialNumber.Text, Txt_EmailID.Text, Txt_Password.Text, myVersion)

            Dim HeadersList1 As New Dictionary(Of String, String) From {
                {"Token", data.SerialNumber}
            }

            Using client As New HttpClient()
                Dim jsonResponse As String
                Dim VerifyDetails As ApiResponse
                ' Headers added to DefaultRequestHeaders go out with every request from this
                ' client, so both POSTs carry Token and the second also carries SKey.
                client.DefaultRequestHeaders.Add("Token", data.SerialNumber)
                jsonResponse = Await DalleVex.MakePostRequest(client, ServerUrls.Surrender + "?handler=VerifySerialKey", JsonConvert.SerializeObject(data))

                ' An empty or whitespace reply is reported as a connectivity problem rather than
                ' parsed.
                If Not String.IsNullOrWhiteSpace(jsonResponse) Then
                    VerifyDetails = JsonConvert.DeserializeObject(Of ApiResponse)(jsonResponse)
                    If VerifyDetails.success Then

                        Dim UsernameFromResponse As String = VerifyDetails.data.emailID
                        Dim PasswordFromResponse As String = VerifyDetails.data.pwd

                        ' The emails are compared in lower case. The password is compared with =
                        ' and so, under Option Compare Text, it is also compared without regard to
                        ' case.
                        If LCase(UsernameFromResponse) = LCase(Txt_EmailID.Text) Then
                            If PasswordFromResponse = Txt_Password.Text Then
                                Dim registryKey As String = GlobalVariable1.Reg_Key
                                Dim SoftCAATKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)

                                ' The local registry data is deleted before InsertDB is called, so
                                ' it is already gone whatever the second call returns; any
                                ' exception from the deletion is ignored.
                                Try

                                    Global_DalleVex_Activation.Delete_Registry()

                                Catch ex As Exception
                                End Try

                                ' The integer SKey is turned into text for the header value.
                                client.DefaultRequestHeaders.Add("SKey", VerifyDetails.data.SKey)
                                Dim jsonInsertResponse As String = Await DalleVex.MakePostRequest(client, ServerUrls.Surrender + "?handler=InsertDB", JsonConvert.SerializeObject(data))

                                Dim APIMessage As ApiResponse
                                If Not String.IsNullOrWhiteSpace(jsonInsertResponse) Then
                                    APIMessage = JsonConvert.DeserializeObject(Of ApiResponse)(jsonInsertResponse)
                                    ' Only on a successful InsertDB reply is the ribbon switched
                                    ' to its unlicensed state and the dialog closed. On a failed
                                    ' reply the dialog stays open and shows the server's message.
                                    If APIMessage.success Then
                                        Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True

                                        Call Hide_eCAAT_Groups()

                                        Call Disable_eCAAT_Menus_on_No_License()

                                        WINCER_PF.processThread.Close()
                                        MessageBox.Show(APIMessage.message, "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Me.Close()
                                    Else
                                        WINCER_PF.processThread.Close()
                                        MessageBox.Show(APIMessage.message, "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                Else
                                    ' With no InsertDB reply, the deletion is attempted a second
                                    ' time and its errors are ignored again.
                                    Try
                                        Global_DalleVex_Activation.Delete_Registry()
                                    Catch ex As Exception
                                    End Try
                                End If
                            Else
                                WINCER_PF.processThread.Close()
                                MessageBox.Show("Please enter Valid Password", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            WINCER_PF.processThread.Close()
                            MessageBox.Show("Please enter registered email id", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        WINCER_PF.processThread.Close()
                        MessageBox.Show(VerifyDetails.message, "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    WINCER_PF.processThread.Close()
                    MessageBox.Show("Issue in connectivity with server,Please re-verify again", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Else
            ' Reached when IsInternetAvailable returns False, before any request is sent.
            WINCER_PF.processThread.Close()
            MessageBox.Show("Please check your Internet Connection", "DalleVex", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
