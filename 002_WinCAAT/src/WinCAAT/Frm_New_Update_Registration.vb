' Loads a product's serial key and client name from the registry, decrypts them, and looks the key
' up in the CRM database to find whether an email id is already registered for it. That lookup
' decides which tab stays on the form and fills the private Reg_ fields that the Register, Verify,
' Update and forgot-password handlers later read. Registration writes email and password to
' SerialNoKey_MST_New_Logic and adds a Registered_eCAATFamily_Users row; update rewrites the
' password; forgot-password builds a reset string and hands it to a mail routine. Callers must set
' Register_From_Which_Tab and Type_of_user before the form loads, because Load reads both to
' choose the registry key.
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports WinCAAT.Encryption
Imports System.Text.RegularExpressions

Namespace WinCAAT
''' <summary>
''' Holds two tabs: tab 0 registers an email id and password for the serial key, tab 1 verifies the
''' stored password and then allows a change.
''' </summary>
Public Class Frm_New_Update_Registration

    ''' <summary>
    ''' Load recognises only 1, 3, 7, 8, 10 and 12, each mapped to its own registry subkey; any
    ''' other value leaves the strings Nothing, so EnCustname.ToString() throws and the empty Catch
    ''' skips all loading.
    ''' </summary>
    Public Register_From_Which_Tab As Integer

    ''' <summary>
    ''' Compared with the numbers 0 and 1 in Load: 0 reads the subkey under CurrentUser, 1 under
    ''' LocalMachine.
    ''' </summary>
    Public Type_of_user As String = Nothing

    ''' <summary>
    ''' Filled from the database by Validate_for_Registered_EmailID_available; a value that is not
    ''' Nothing or empty means the key is already registered.
    ''' </summary>
    Private Reg_EmailID As String = Nothing 'For Setting the Registered selectedEmailID
    ''' <summary>
    ''' Holds the stored password that Btn_Verify_Update compares against the typed old password.
    ''' </summary>
    Private Reg_Password As String = Nothing

    ''' <summary>
    ''' Reg_CustID and Reg_Skey come from the same lookup row and feed the WHERE clause and insert
    ''' values of Btn_Register_Click.
    ''' </summary>
    Private Reg_CustID As String = Nothing
    Private Reg_Skey As String = Nothing

    Private Sub Frm_New_Update_Registration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The progress display opens before any registry or database work and is closed by
        ' EndProgressBar after the Try, so it closes even when loading fails.
        WINCER_PF.processThread.Show("Checking for Internet Connection. Please wait")
        Dim encripxtedkey As String = Nothing
        Dim EnCustname As String = Nothing
        Dim customer_name_decry As String = Nothing
        Dim Srr_Key_Result As String = Nothing
        Dim regKey As Microsoft.Win32.RegistryKey


        Try
            If Register_From_Which_Tab = 1 Then
                If Type_of_user = 0 Then
                    regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_e", True)
                ElseIf Type_of_user = 1 Then
                    regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_e", True)
                End If

                ' GetValue returns "0" when the value is missing; if decrypting that text fails,
                ' DecryprJustMeBoth returns Nothing and the text box is left empty.
                encripxtedkey = regKey.GetValue("Digit16", "0")
                EnCustname = regKey.GetValue("USERID", "0")

            ElseIf Register_From_Which_Tab = 3 Then
                If Type_of_user = 0 Then
                    regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CE", True)
                ElseIf Type_of_user = 1 Then
                    regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CE", True)
                End If

                encripxtedkey = regKey.GetValue("Digit16", "0")
                EnCustname = regKey.GetValue("USERID", "0")
            ElseIf Register_From_Which_Tab = 7 Then
                If Type_of_user = 0 Then
                    regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_s", True)
                ElseIf Type_of_user = 1 Then
                    regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_s", True)
                End If

                encripxtedkey = regKey.GetValue("Digit16", "0")
                EnCustname = regKey.GetValue("USERID", "0")
            ElseIf Register_From_Which_Tab = 8 Then
                If Type_of_user = 0 Then
                    regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_eP", True)
                ElseIf Type_of_user = 1 Then
                    regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_eP", True)
                End If

                encripxtedkey = regKey.GetValue("Digit16", "0")
                EnCustname = regKey.GetValue("USERID", "0")
            ElseIf Register_From_Which_Tab = 10 Then
                If Type_of_user = 0 Then
                    regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CEP", True)
                ElseIf Type_of_user = 1 Then
                    regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CEP", True)
                End If

                encripxtedkey = regKey.GetValue("Digit16", "0")
                EnCustname = regKey.GetValue("USERID", "0")
            ElseIf Register_From_Which_Tab = 12 Then
                If Type_of_user = 0 Then
                    regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_SCT", True)
                ElseIf Type_of_user = 1 Then
                    regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_SCT", True)
                End If

                encripxtedkey = regKey.GetValue("Digit16", "0")
                EnCustname = regKey.GetValue("USERID", "0")

            End If

            ' DecryprJustMeBoth catches its own errors and returns Nothing, so a bad value gives
            ' empty text boxes rather than an exception here.
            customer_name_decry = DecryprJustMeBoth(gWinPwd, EnCustname.ToString())

            Txt_ClientName.Text = customer_name_decry

            Srr_Key_Result = DecryprJustMeBoth(gWinPwd, encripxtedkey.ToString())

            Txt_16DigitSerialNumber.Text = Srr_Key_Result
            Txt_16Digit_serialKey_Update.Text = Srr_Key_Result

            ' Runs last so the decrypted serial key is in hand; if the database call throws, the
            ' empty Catch leaves both tabs on the form and the Reg_ fields Nothing.
            Call Validate_for_Registered_EmailID_available(Srr_Key_Result) 'Used to Check whether Registered EmailID is available for the Serial Key

        Catch ex As Exception

        End Try


        ' Called outside both Try blocks so the progress display from the start of Load is always
        ' closed.
        EndProgressBar()
        Try
            Me.BringToFront()
            Me.Activate()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears all four Reg_ fields first, so a key with no matching row leaves them Nothing, keeps
    ''' both tabs, and skips the control locking at the end.
    ''' </summary>
    Private Sub Validate_for_Registered_EmailID_available(ByVal SKey As String)
        '' Loading the registered email id and password for the Serial number
        Reg_EmailID = Nothing 'Set to nothing.
        Reg_Password = Nothing
        Reg_CustID = Nothing
        Reg_Skey = Nothing
        Dim CRMConnectionstring As String 'CRM SERVER
        CRMConnectionstring = CRM_Connection_String
        Dim sql_query As String = Nothing
        Dim crmreader As SqlDataReader
        Using Sqlconn As New SqlConnection(CRMConnectionstring)
            Sqlconn.Open()

            sql_query = "select SerialNoKey_MST_New_Logic.Reg_EmailID,SerialNoKey_MST_New_Logic.Reg_Password,Customer_Mst.Cust_Id,SerialNoKey_MST_New_Logic.Sc_No from Customer_Mst join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.Cust_ID = customer_Mst.Cust_ID where  SerialNoKey_MST_New_Logic.generated_serialNo =  @SKey"

            Using cmd As New SqlCommand(sql_query, Sqlconn)
                ' If maps a Nothing key to an empty string, so the parameter always has a value.
                cmd.Parameters.AddWithValue("@SKey", If(SKey, String.Empty))
                crmreader = cmd.ExecuteReader
                ' For one matching row: a NULL email removes the update tab, otherwise the
                ' register tab is removed; either way one tab remains, so index 0 selects it.
                While crmreader.Read
                    If crmreader.IsDBNull(0) Then
                        Reg_EmailID = Nothing
                        Me.TabControl1.TabPages.RemoveAt(1)  'If not registered yet then removes Update tab page
                        Me.TabControl1.SelectedIndex = 0 'Select the Registration Tab
                    Else
                        Reg_EmailID = crmreader.Item(0).ToString()
                        Reg_Password = crmreader.Item(1).ToString()
                        Me.TabControl1.TabPages.RemoveAt(0)
                        Me.TabControl1.SelectedIndex = 0 'Select the Password update Tab
                    End If

                    ' Customer id and Sc_No are read whether or not an email is stored, because
                    ' registration needs them in its WHERE clause and insert.
                    Reg_CustID = crmreader.Item(2).ToString()
                    Reg_Skey = crmreader.Item(3).ToString()
                End While
                crmreader.Close()
            End Using

        End Using

        ' VB treats Nothing as an empty string here, so an empty stored email also counts as
        ' unregistered; when registered, the update controls stay locked until Btn_Verify_Update
        ' succeeds.
        If Reg_EmailID <> Nothing Then
            txt_EmailID_Update.Text = LCase(Reg_EmailID) 'Loading the registered email id
            Chk_Change_Emailid.Enabled = False
            Txt_New_EmailID_To_Update.Enabled = False

            Chk_Change_password.Enabled = False
            Txt_New_Password.Enabled = False
            Txt_reenter_New_Password_Update.Enabled = False
            Chk_Show_Hide_password1.Enabled = False
            Btn_Update.Enabled = False
        End If

    End Sub


    Private Sub Txt_EmailID_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_EmailID.KeyDown
        '' To avoid space in email id
        If e.KeyCode = Keys.Space Then
            ' Blocks only the space key press itself; the Text property is not otherwise filtered.
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Function Validate_EmailID_Format(ByVal EmailID As String) As Boolean
        '' Email id validation.

        Dim Emailformet As String = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim MatchedValue As Match = Regex.Match(EmailID, Emailformet)
        If MatchedValue.Success Then 'Format Matched
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Both PasswordChar and UseSystemPasswordChar are set; in WinForms UseSystemPasswordChar takes
    ''' precedence while True, so clearing it is what actually reveals the text.
    ''' </summary>
    Private Sub Chk_Show_Hide_password_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Show_Hide_password.CheckedChanged

        '''''''' Hides unHides Password
        If Chk_Show_Hide_password.CheckState = CheckState.Checked Then
            Txt_Password.PasswordChar = vbNullChar
            txt_Reenter_Reg_Password.PasswordChar = vbNullChar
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

    '' ****************************** Decryption ******************************** ''

    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim s As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim data As New Encryption.Data

            data.Hex = pTextToEncrypt

            Dim edData As Encryption.Data = s.Decrypt(data, New Encryption.Data(gwinpwd))

            DecryprJustMeBoth = edData.Text

        Catch
            DecryprJustMeBoth = Nothing
        End Try
    End Function
    '' ****************************** Encryption Function ********************* ''
    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        ' Because gwinpwd is ByRef, this truncation writes back to the variable passed in, so a
        ' longer gWinPwd stays shortened to 16 characters after this call.
        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If

        ' Whitespace-only text returns String.Empty without encrypting.
        If pTextToEncrypt.Trim.Length = 0 Then
            Return String.Empty
        End If

        Dim key As New Encryption.Data(gwinpwd)
        Dim aes As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim encryptedData As Encryption.Data = aes.Encrypt(New Encryption.Data(pTextToEncrypt), key)

        ' Output is hex, the same form DecryprJustMeBoth reads through data.Hex.
        EncryptJustMeBoth = encryptedData.ToHex
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string and each single quote is doubled, so O'Neil becomes O''Neil
    ''' and stays inside the quoted literal built by the callers.
    ''' </summary>
    Private Function Sql_Text(ByVal value As String) As String
        '' Escapes quotes of a value placed in an SQL string literal
        Return If(value, String.Empty).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Checks run in order (empty, format, password present, passwords equal) and stop at the first
    ''' failure before any database work starts.
    ''' </summary>
    Private Sub Btn_Register_Click(sender As Object, e As EventArgs) Handles Btn_Register.Click
        '' For registering EMailID
        '' In tabPage_Register
        If LCase(Txt_EmailID.Text) = Nothing Then
            MessageBox.Show("Please enter email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Not Validate_EmailID_Format(LCase(Txt_EmailID.Text)) Then
            MessageBox.Show("Please enter Valid email id format", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Txt_Password.Text = Nothing Then
            MessageBox.Show("Please enter Password", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Txt_Password.Text <> txt_Reenter_Reg_Password.Text Then
            MessageBox.Show("Mismatch in Entered Password and re-enter password", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        ' Email is stored lower-case; every later write and comparison applies LCase again.
        Reg_EmailID = LCase(Txt_EmailID.Text)  'set EmailID Prop for futher use
        Reg_Password = Txt_Password.Text  'Password set default with correct one

        STartProgressBar()

        Dim sql_query As String = Nothing
        Using Sqlconn As New SqlConnection(CRM_Connection_String)
            Sqlconn.Open()

            '' update Reg_EmailID and Password..............
            '' Update query ......."

            sql_query = "Update [SerialNoKey_MST_New_Logic] set [Reg_EmailID]= '" & Sql_Text(LCase(Reg_EmailID)) & "',[Reg_Password]= '" & Sql_Text(Reg_Password) & "' where [Cust_id] = '" & Sql_Text(Reg_CustID) & "' and [Sc_No] = '" & Sql_Text(Reg_Skey) & "' and [Generated_serialNo] = '" & Sql_Text(Txt_16DigitSerialNumber.Text) & "' "

            ' Matches the row by Reg_CustID and Reg_Skey from the load lookup plus the serial
            ' number in the text box; if that lookup found nothing, both are Nothing, Sql_Text
            ' turns them into '' and no row is updated.
            Using cmd As New SqlCommand(sql_query)
                cmd.Connection = Sqlconn
                cmd.ExecuteNonQuery()
            End Using

            ' The call to Alternate_Server_Connections has an empty Catch, so its failure does not
            ' stop the local insert that follows.
            Try
                Call Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql_query, "SerialNoKey_MST_New_Logic", False)
            Catch ex As Exception

            End Try

            'Inserting into the Registered_eCAATFamily_Users table

            sql_query = Nothing
            ' Reg_Activated_Date is GETDATE() shifted by Time_2_add_For_server minutes; the copy
            ' built below for the alternate server uses Time_2_add_For_Azure_server instead, and
            ' all other values are the same.
            sql_query = "Insert into [Registered_eCAATFamily_Users] ([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) values  ('" & Sql_Text(Reg_CustID) & "','" & Sql_Text(Reg_Skey) & "','" & Sql_Text(Txt_16DigitSerialNumber.Text) & "','" & Sql_Text(Txt_ClientName.Text) & "','" & Sql_Text(LCase(Reg_EmailID)) & "','" & Sql_Text(System.Environment.MachineName()) & "',DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))"

            Using cmd As New SqlCommand(sql_query)
                cmd.Connection = Sqlconn
                cmd.ExecuteNonQuery()
            End Using

            Try
                ' The query is rebuilt rather than reused because only the minute offset differs
                ' from the local insert.
                sql_query = "Insert into [Registered_eCAATFamily_Users] ([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) values  ('" & Sql_Text(Reg_CustID) & "','" & Sql_Text(Reg_Skey) & "','" & Sql_Text(Txt_16DigitSerialNumber.Text) & "','" & Sql_Text(Txt_ClientName.Text) & "','" & Sql_Text(LCase(Reg_EmailID)) & "','" & Sql_Text(System.Environment.MachineName()) & "',DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()))"

                Call Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql_query, "Registered_eCAATFamily_Users", False)
            Catch ex As Exception

            End Try

            Sqlconn.Close()

        End Using

        EndProgressBar()

        ' Reached only when both local statements ran without throwing; the form then closes.
        MessageBox.Show("Email Id Registered Successfully", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Plain string comparison with the password loaded in Load; on a match, email and old-password
    ''' fields are locked and the change options plus Btn_Update are enabled, otherwise nothing
    ''' changes and the user can retry.
    ''' </summary>
    Private Sub Btn_Verify_Update_Click(sender As Object, e As EventArgs) Handles Btn_Verify_Update.Click
        '' Verifies the entered password against the registered password
        '' EmailID field is disabled so user cannot change it.

        If Reg_Password = Txt_Old_Password.Text Then

            MessageBox.Show("Password verified successfully.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Btn_Verify_Update.Enabled = False

            Chk_Change_Emailid.Enabled = True

            Chk_Change_password.Enabled = True
            Chk_Show_Hide_password1.Enabled = True

            txt_EmailID_Update.Enabled = False
            Txt_Old_Password.Enabled = False

            Btn_Update.Enabled = True
            Exit Sub
        Else
            MessageBox.Show("Please enter registered Password", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


    End Sub

    Private Sub txt_EamilID_Update_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_EmailID_Update.KeyDown

        '' Prevents Space in email id field
        If e.KeyCode = Keys.Space Then
            ' Same space-key suppression as the registration email box.
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub Btn_Update_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Update_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The show/hide checkbox is enabled together with the password boxes so it is usable only
    ''' while they are.
    ''' </summary>
    Private Sub Chk_Change_password_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Change_password.CheckedChanged
        '' Enables New Password fields based on user choice.

        If Chk_Change_password.Checked = False Then
            Txt_New_Password.Enabled = False
            Txt_reenter_New_Password_Update.Enabled = False
            Chk_Show_Hide_password1.Enabled = False
        Else
            Txt_New_Password.Enabled = True
            Txt_reenter_New_Password_Update.Enabled = True
            Chk_Show_Hide_password1.Enabled = True
        End If
    End Sub

    Private Sub Chk_Show_Hide_password1_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Show_Hide_password1.CheckedChanged
        '' Show hide Password Checkbox

        If Chk_Show_Hide_password1.CheckState = CheckState.Checked Then
            ' Same precedence rule as the registration tab: UseSystemPasswordChar must be False
            ' for the text to show.
            Txt_New_Password.PasswordChar = vbNullChar
            Txt_reenter_New_Password_Update.PasswordChar = vbNullChar

            Txt_New_Password.UseSystemPasswordChar = False
            Txt_reenter_New_Password_Update.UseSystemPasswordChar = False

            Chk_Show_Hide_password1.Text = "Hide Password"

        Else
            Txt_New_Password.PasswordChar = "*"
            Txt_reenter_New_Password_Update.PasswordChar = "*"

            Txt_New_Password.UseSystemPasswordChar = True
            Txt_reenter_New_Password_Update.UseSystemPasswordChar = True

            Chk_Show_Hide_password1.Text = "Show Password"


        End If
    End Sub

    ''' <summary>
    ''' Validation stops at the first failing check; the password branch also asks for confirmation,
    ''' and answering No returns before any write.
    ''' </summary>
    Private Sub Btn_Update_Click(sender As Object, e As EventArgs) Handles Btn_Update.Click
        '' Update EmailID or Password to the Customer details.  ' without change in EMAILID

        If Chk_Change_Emailid.Checked = True Then
            If Txt_New_EmailID_To_Update.Text = Nothing Then
                MessageBox.Show("Please enter email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Not Validate_EmailID_Format(Txt_New_EmailID_To_Update.Text) Then
                MessageBox.Show("Please enter Valid email id format", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        If Chk_Change_password.Checked = True Then
            If Txt_New_Password.Text = Nothing Then
                MessageBox.Show("Please enter New Password", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Txt_New_Password.Text <> Txt_reenter_New_Password_Update.Text Then
                MessageBox.Show("Mismatch in Entered Password and re-enter password", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If MessageBox.Show("Password(s) associated with this email id for selveTec software will be changed.would you like to continue", "SelveTec", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

        End If

        ' Runs after the per-checkbox checks, so with neither box ticked only this message is
        ' shown.
        If Chk_Change_Emailid.Checked = False And Chk_Change_password.Checked = False Then
            MessageBox.Show("Nothing to udpate. No checkbox has been selected.")
            Exit Sub
        End If

        ''****** Password change allowed
        Reg_Password = Txt_New_Password.Text  'Password set default with New Password

        ' The only statement issued below is the password update, and it runs only when
        ' Chk_Change_password is checked.
        Dim sql_query As String = Nothing

        Using Sqlconn As New SqlConnection(CRM_Connection_String) 'CRM SERVER

            Sqlconn.Open()

            sql_query = Nothing

            ' Taken from the disabled update box that Load filled in lower case, so it matches the
            ' stored email.
            Reg_EmailID = LCase(txt_EmailID_Update.Text)

            '' Update password query
            If Chk_Change_password.Checked = True Then

                ' Filters on customer id and email but not serial number, so every row of that
                ' customer with that email gets the new password, as the confirmation message
                ' warns.
                sql_query = "Update [SerialNoKey_MST_New_Logic] set [Reg_Password]= '" & Sql_Text(Reg_Password) & "' where [Cust_id] = '" & Sql_Text(Reg_CustID) & "' and [Reg_EmailID] = '" & Sql_Text(LCase(Reg_EmailID)) & "' "

                Using cmd As New SqlCommand(sql_query)
                    cmd.Connection = Sqlconn
                    cmd.ExecuteNonQuery()
                End Using

                Try
                    ' Same statement sent to the alternate server; errors there are swallowed and
                    ' the local change stands.
                    Call Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql_query, "SerialNoKey_MST_New_Logic", False)
                Catch ex As Exception

                End Try

            End If

            Sqlconn.Close()

        End Using


        ' Shown whenever the local statements did not throw, including when only the email
        ' checkbox was ticked.
        MessageBox.Show("Details updated successfully.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()

    End Sub

    Private Sub Chk_Change_Emailid_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Change_Emailid.CheckedChanged
        '' Enables the new Email Id text field

        If Chk_Change_Emailid.Checked = True Then
            Txt_New_EmailID_To_Update.Enabled = True
        Else
            Txt_New_EmailID_To_Update.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Requires a valid format and a case-insensitive match with Reg_EmailID, so a key with no
    ''' registered email can never request a reset.
    ''' </summary>
    Private Sub Btn_Forgot_Password_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Btn_Forgot_Password.LinkClicked
        '' Sending the Reset link to the user registered emailID
        '' Reset value format: SerialNumber~EmailID~EncryptedDate

        If LCase(txt_EmailID_Update.Text) = Nothing Then
            MessageBox.Show("Please enter email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Not Validate_EmailID_Format(LCase(txt_EmailID_Update.Text)) Then
            MessageBox.Show("Please enter Valid email id format", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If LCase(Reg_EmailID) <> LCase(txt_EmailID_Update.Text) Then
            MessageBox.Show("Please enter registered email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Checks only that some network connection is up; the reset mail is not attempted without
        ' one.
        If My.Computer.Network.IsAvailable Then

            WINCER_PF.processThread.Show("Sending Password reset link to registered email id")

            Try


                ' Date parts are plain ToString values, so Date_time is month/day/year with no
                ' zero padding.
                Dim presentdate As New MyPresentdate
                presentdate.Day = Now.Day.ToString
                presentdate.Month = Now.Month.ToString
                presentdate.Year = Now.Year.ToString


                Dim Date_time As String = Nothing
                Date_time = presentdate.Month & "/" & presentdate.Day & "/" & presentdate.Year
                ' Date_time is encrypted here, and the result is encrypted again when appended
                ' below, so the third reset segment is the hex of an encryption of this hex.
                Date_time = EncryptJustMeBoth(gWinPwd, Date_time)

                ' Reset value is SerialNumber~EmailID~EncryptedDate, joined with tildes and
                ' appended as the Reset query value.
                Dim customer_Ver_url As String = Txt_16DigitSerialNumber.Text & "~" & LCase(txt_EmailID_Update.Text)

                customer_Ver_url = customer_Ver_url & "~" & EncryptJustMeBoth(gWinPwd, Date_time)
                Dim MyOldURL As String = "https://reset.example/Index_Pages/forgot_Password_Validation.aspx?Reset="
                MyOldURL = MyOldURL & customer_Ver_url


                ' The password status is updated and the form closed only when the mail routine
                ' returns True; on False the form stays open so the user can try again.
                If Mail_Sending_for_Forgot_Password(txt_EmailID_Update.Text, MyOldURL, Txt_16DigitSerialNumber.Text) = True Then

                    '' Mail sent and then Updating the password status
                    Update_Password_Status_In_SerialKeyMaster_Table(txt_EmailID_Update.Text, Txt_16DigitSerialNumber.Text)

                    EndProgressBar()
                    MessageBox.Show("Password reset link sent to your registered email address. In case you have not received the link, please check your Spam folder.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                Else
                    EndProgressBar()
                    MessageBox.Show("Password reset link not sent.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch ex As Exception
                ' Any exception in building or sending only closes the progress display; no
                ' message is shown.
                EndProgressBar()
            End Try

        Else
            MessageBox.Show("Please check your internet Connection.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' Holds the current day, month and year as strings for building the reset date.
    ''' </summary>
    Private Structure MyPresentdate
        Dim Day, Month, Year As String
    End Structure
End Class
End Namespace
