' Drives a license renewal request form: on load it decrypts a stored flag line to tick product
' check boxes and pick a serial-key table, looks the customer up in a SQL Server CRM database by
' this machine's motherboard ID, processor ID and machine name, and shows a decrypted 16-digit
' serial read from the registry. RibbonTab_Selected_For_Lic_Renewal and Renewal_User_Type are
' public and read during Load, so callers must set them before showing the form. The lookup fills
' the shared Cust_Type and SC_No fields, which the send button later puts into a browser request
' along with symbols for the ticked boxes. The CheckedChanged handlers keep the product boxes
' consistent, and because they set Checked on one another they re-fire each other.
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.IO
Imports WINCER_Tab

Imports Microsoft.Win32

Namespace WinCAAT
Public Class Frm_Renewal_Lic
    ''' <summary>
    ''' Chooses the registry subkey in Load; only the values 1, 3, 6, 8, 9, 11 and 13 change it, and
    ''' any other value keeps the default subkey.
    ''' </summary>
    Public RibbonTab_Selected_For_Lic_Renewal As Integer
    ''' <summary>
    ''' Compared with the strings "Nothing", "0" and "1" in Load: "0" reads from HKEY_CURRENT_USER,
    ''' "1" reads from HKEY_LOCAL_MACHINE, and "Nothing" skips the serial lookup.
    ''' </summary>
    Public Renewal_User_Type As String = Nothing
    Dim gQrySQL As String = Nothing
    ''' <summary>
    ''' Default subkey under Software; Load may replace it before the registry is opened.
    ''' </summary>
    Dim kstrRegSubKeyName As String = "WinCAAT\Java"
    Dim constr As String = Activation_Global_Variables.CRM_Connection_String
    ''' <summary>
    ''' Shared reader field, reassigned by each query method and closed at the end of that method.
    ''' </summary>
    Dim dr As SqlDataReader
    ''' <summary>
    ''' Filled only by Load_Customer_Emaild; Save_Customer_Request_Details_To_CRM turns Nothing into
    ''' an empty string before inserting it.
    ''' </summary>
    Dim Cust_ID As String = Nothing
    Dim WPPS_For_Renewal As String = Nothing
    Dim Customer_Details_To_Fetch As String
    Dim Cust_Type As String = Nothing
    ''' <summary>
    ''' Set from the seventh column of the last row returned by the CRM lookup, then added after the
    ''' "." in the request string built by Btn_Send_Mail_Click.
    ''' </summary>
    Dim SC_No As Integer = 0
    Private Sub Frm_Renewal_Lic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only the first line of this file is read; if the file is missing, WPPS_For_Renewal is
        ' still Nothing when it is passed to the decryption call.
        Dim Path_For_Renewal As String = Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\Regenerate.ini"
        If (File.Exists(Path_For_Renewal)) Then
            Using reader2 As TextReader = New StreamReader(Path_For_Renewal)

                WPPS_For_Renewal = reader2.ReadLine()

            End Using

        End If
        WPPS_For_Renewal = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, WPPS_For_Renewal)
        ' The decrypted text is split on "@", and the second segment is a comma list of flags
        ' indexed by position; only positions 0, 2, 6, 7, 9 and 11 are acted on.
        Dim Temp As String() = WPPS_For_Renewal.Split("@")
        Dim Temp_App_Combination As String() = Temp(1).Split(",")

        ' Each flag string is converted to Boolean by VB. A true flag ticks its box and names its
        ' table, and a false flag disables the box. A value that cannot be converted throws into
        ' the empty Catch and leaves the box untouched. Later true flags overwrite the table name,
        ' so with flags "True,x,True" the table is SerialNoKey_MST_eCTemplate.
        For i As Integer = 0 To Temp_App_Combination.Count - 1
            If i = 0 Then
                Try
                    If Temp_App_Combination(0) Then
                        Chk_eCAAT.Checked = True
                        Customer_Details_To_Fetch = "SerialNoKey_MST_eCAAT"
                    Else
                        Chk_eCAAT.Enabled = False
                    End If
                Catch ex As Exception

                End Try
            ElseIf i = 1 Then

            ElseIf i = 2 Then
                Try
                    If Temp_App_Combination(2) Then
                        Chk_eC_Template.Checked = True
                        Customer_Details_To_Fetch = "SerialNoKey_MST_eCTemplate"
                    Else
                        Chk_eC_Template.Enabled = False
                    End If
                Catch ex As Exception

                End Try
            ElseIf i = 3 Then
            ElseIf i = 4 Then
            ElseIf i = 5 Then
            ElseIf i = 6 Then
                Try
                    If Temp_App_Combination(6) Then
                        Chk_sCAAT.Checked = True
                        Customer_Details_To_Fetch = "SerialNoKey_MST_sCAAT"
                    Else
                        Chk_sCAAT.Enabled = False
                    End If
                Catch ex As Exception

                End Try
            ElseIf i = 7 Then
                Try
                    If Temp_App_Combination(7) Then
                        Chk_eCAAT_Pro.Checked = True
                        Customer_Details_To_Fetch = "SerialNoKey_MST_eCAAT_pro"
                    Else
                        Chk_eCAAT_Pro.Enabled = False
                    End If
                Catch ex As Exception

                End Try
            ElseIf i = 8 Then
            ElseIf i = 9 Then
                Try
                    If Temp_App_Combination(9) Then
                        Chk_eC_TemplatePro.Checked = True
                        Customer_Details_To_Fetch = "SerialNoKey_MST_eCTemplate_pro"
                    Else
                        Chk_eC_TemplatePro.Enabled = False
                    End If
                Catch ex As Exception

                End Try
            ElseIf i = 10 Then
            ElseIf i = 11 Then
                Try
                    If Temp_App_Combination(11) Then
                        Chk_sCTemplate.Checked = True
                        Customer_Details_To_Fetch = "SerialNoKey_MST_SCTemplate"
                    Else
                        Chk_sCTemplate.Enabled = False
                    End If
                Catch ex As Exception

                End Try
            ElseIf i = 12 Then

            End If

        Next

        ' Preselects the only real option, so the placeholder is skipped unless the user picks it.
        Load_Request_No_of_Days_In_Combobox()

        ' Must run after the flag loop, because the table name to join comes from the last true
        ' flag.
        Load_Customer_Details_From_CRM_Database(Customer_Details_To_Fetch)

        If (RibbonTab_Selected_For_Lic_Renewal = 1) Then
            kstrRegSubKeyName = "WinCAAT\Java_e"
        ElseIf (RibbonTab_Selected_For_Lic_Renewal = 3) Then
            kstrRegSubKeyName = "WinCAAT\Java_ce"
        ElseIf (RibbonTab_Selected_For_Lic_Renewal = 6) Then
            kstrRegSubKeyName = "WinCAAT\Java"
        ElseIf (RibbonTab_Selected_For_Lic_Renewal = 8) Then
            kstrRegSubKeyName = "WinCAAT\Java_S"
        ElseIf (RibbonTab_Selected_For_Lic_Renewal = 9) Then
            kstrRegSubKeyName = "WinCAAT\Java_eP"
        ElseIf (RibbonTab_Selected_For_Lic_Renewal = 11) Then
            kstrRegSubKeyName = "WinCAAT\Java_CEP"
        ElseIf (RibbonTab_Selected_For_Lic_Renewal = 13) Then
            kstrRegSubKeyName = "WinCAAT\Java_SCT"

        End If
        Dim _16digit As String = Nothing
        Dim _32digit As String = Nothing
        ' Any failure here is swallowed and leaves the text box as it was. This covers a missing
        ' subkey, which makes regKey Nothing, and a Renewal_User_Type other than "0" or "1", which
        ' leaves _16digit Nothing so that ToString throws.
        Try
            If Renewal_User_Type = "Nothing" Then

            Else
                Dim regKey As Microsoft.Win32.RegistryKey


                If Renewal_User_Type = "0" Then
                    regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & kstrRegSubKeyName, True)
                    _16digit = regKey.GetValue("Digit16", "0")
                ElseIf Renewal_User_Type = "1" Then
                    regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & kstrRegSubKeyName, True)
                    _16digit = regKey.GetValue("Digit16", "0")
                End If
            End If
            If Renewal_User_Type = "Nothing" Then
            Else
                ' The registry value is hex ciphertext and is decrypted with the same global
                ' password as the flag line; if decryption fails, the local decryptor returns
                ' Nothing.
                Txt_16DigitSerialNumber.Text = DecryprJustMeBoth(Activation_Global_Variables.gWinPwd, _16digit.ToString)
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Load_Request_No_of_Days_In_Combobox()
        ' Index 0 is a placeholder and index 1 is the only selectable period; the selected item's
        ' text is what gets stored as No_of_Days_Req.
        Cbo_Request_Days.Items.Add("---Please Select--- ")

        Cbo_Request_Days.Items.Add("12 Months/1 Year/365 Days")

        Cbo_Request_Days.SelectedIndex = 1
    End Sub

    Private System_Mother_Board As String = Nothing
    Private System_Processor_ID As String = Nothing
    Private System_VolumeSerial As String = Nothing
    Private System_MAC_Address As String = Nothing
    ''' <summary>
    ''' Each hardware read falls back to an empty string on its own, so one failing read does not
    ''' stop the others. An empty ID is still sent to the CRM query, where it only matches rows that
    ''' store an empty ID.
    ''' </summary>
    Private Sub Load_System_Requirements()
        Try

            System_Mother_Board = cHardware.GetMotherBoardID().Trim.ToString
        Catch ex As Exception
            System_Mother_Board = ""
        End Try

        Try


            System_Processor_ID = cHardware.GetProcessorId().Trim.ToString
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

    End Sub

    Private Sub Load_Customer_Details_From_CRM_Database(ByVal softwareName_Table As String)
        Dim Cust_ID_local As String = Nothing
        Dim Cust_Name_Local As String = Nothing
        Dim Cust_Contact_Person As String = Nothing
        Dim Cust_Mail_ID As String = Nothing
        Dim Cust_Contact_ID As String = Nothing
        Load_System_Requirements()
        Dim SQL_Query As String = Nothing
        ' The table name is put into the SQL text in brackets because identifiers cannot be
        ' parameters; the hardware values and the machine name are passed as parameters.
        SQL_Query = "Select distinct(Customer_Mst.Cust_ID),customer_Mst.C_P_Name,Customer_Mst.Cust_Name,Customer_Mst .Cust_EMail,Customer_Mst .C_P_MailId,Customer_Mst.Cust_Type,Customer_Mst.SC_No" & _
                    "   from Customer_Mst Join [" & softwareName_Table & "] on Customer_Mst .Cust_Id = [" & softwareName_Table & "].Cust_ID " & _
                    " where [" & softwareName_Table & "].Mother_Board = @Mother_Board and" & _
                    " [" & softwareName_Table & "].Processor_ID = @Processor_ID and" & _
                    " [" & softwareName_Table & "].Activation_Code = @Activation_Code "
        Using cnn1 As SqlConnection = New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
            cnn1.Open()
            Using cmd22 As SqlCommand = New SqlCommand(SQL_Query, cnn1)
                cmd22.Parameters.AddWithValue("@Mother_Board", System_Mother_Board)
                cmd22.Parameters.AddWithValue("@Processor_ID", System_Processor_ID)
                ' The Activation_Code column is matched against this computer's network name.
                cmd22.Parameters.AddWithValue("@Activation_Code", Environment.MachineName)

                dr = cmd22.ExecuteReader()
                ' When several customers match, each row overwrites the locals, so the last row
                ' read wins. When no row matches, all of them stay Nothing.
                While dr.Read()

                    Cust_ID_local = dr.Item(0).ToString

                    Cust_Name_Local = dr.Item(1).ToString
                    Cust_Contact_Person = dr.Item(2).ToString
                    Cust_Mail_ID = dr.Item(3).ToString
                    Cust_Contact_ID = dr.Item(4).ToString
                    Cust_Type = dr.Item(5).ToString
                    ' Column order matters: item 1 is C_P_Name, stored in Cust_Name_Local, and
                    ' item 2 is Cust_Name, stored in Cust_Contact_Person; items 3 and 4 are the
                    ' customer e-mail and the contact e-mail.
                    SC_No = dr.Item(6)
                End While

                dr.Close()
            End Using
            cnn1.Close()
        End Using
        ' VB treats Nothing and "" as equal here, so an empty or NULL C_P_Name (DBNull becomes ""
        ' through ToString) falls back to Cust_Name.
        If Cust_Name_Local <> Nothing Then
            Txt_ClientName.Text = Cust_Name_Local
        Else
            Txt_ClientName.Text = Cust_Contact_Person
        End If
        If Cust_Contact_ID <> Nothing Then
            Txt_EmailID.Text = Cust_Contact_ID
        Else
            Txt_EmailID.Text = Cust_Mail_ID
        End If

        ' With no matching row or an empty type, the customer is treated as "PractCA", which is
        ' one of the two values Btn_Send_Mail_Click acts on.
        If Cust_Type = Nothing Then
            Cust_Type = "PractCA"
        End If

    End Sub

    ''' <summary>
    ''' Treats the input as hex ciphertext and decrypts it with a Rijndael symmetric provider keyed
    ''' from pPassword; any exception, such as bad hex or a wrong key, yields Nothing instead of an
    ''' error.
    ''' </summary>
    Private Function DecryprJustMeBoth(ByRef pPassword As String, ByVal pTextToEncrypt As String) As String

        Try

            Dim encrypt As Encryption.Symmetric

            encrypt = New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)

            Dim encryptedData As New WinCAAT.Encryption.Data

            encryptedData.Hex = pTextToEncrypt

            Dim decrypted As Encryption.Data
            decrypted = encrypt.Decrypt(encryptedData, New Encryption.Data(pPassword))

            Return decrypted.Text
        Catch ex As Exception

            Return Nothing

        End Try


    End Function

    ''' <summary>
    ''' Looks the customer up by the serial shown in Txt_16DigitSerialNumber, overwriting
    ''' Txt_EmailID and Cust_ID with the last matching row; with no match both keep their previous
    ''' values.
    ''' </summary>
    Private Sub Load_Customer_Emaild()

        Using cnn As SqlConnection = New SqlConnection(constr)
            cnn.Open()
            Dim SQL_Query As String = Nothing
            SQL_Query = "SELECT Customer_mst.Cust_Email,Customer_Mst.Cust_id " & _
            "FROM [Customer_Mst] Join SerialNoKey_MST_New_Logic on Customer_Mst.Cust_id = " & _
             "SerialNoKey_MST_New_Logic.Cust_id  WHERE SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo"

            Using cmd22 As SqlCommand = New SqlCommand(SQL_Query)
                cmd22.Connection = cnn
                cmd22.Parameters.AddWithValue("@Generated_SerialNo", Txt_16DigitSerialNumber.Text)
                dr = cmd22.ExecuteReader()
                While dr.Read()
                    Txt_EmailID.Text = dr.Item(0).ToString
                    Cust_ID = dr.Item(1).ToString

                End While

                dr.Close()
            End Using
            cnn.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Builds a symbol string for the ticked boxes in a fixed order, followed by "." and SC_No. For
    ''' example, Chk_eCAAT and Chk_sCAAT ticked with SC_No 5 gives "@^.5". Chk_eCAAT and
    ''' Chk_eC_Template both add "@".
    ''' </summary>
    Private Sub Btn_Send_Mail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Send_Mail.Click
        Dim Application_Combination As String = Nothing
        If Chk_eCAAT.Checked = True Then
            Application_Combination = Application_Combination & "@"
        End If
        If Chk_eC_Template.Checked = True Then
            Application_Combination = Application_Combination & "@"
        End If

        If Chk_sCAAT.Checked = True Then
            Application_Combination = Application_Combination & "^"
        End If

        If Chk_eCAAT_Pro.Checked = True Then
            Application_Combination = Application_Combination & "*"
        End If

        If Chk_eC_TemplatePro.Checked = True Then
            Application_Combination = Application_Combination & "("
        End If
        If Chk_sCTemplate.Checked = True Then
            Application_Combination = Application_Combination & "_"
        End If

        Application_Combination = Application_Combination & "." & SC_No

        ' Only "Enterprise" and "PractCA" open the default browser, each with its own param2
        ' value; any other Cust_Type does nothing.
        If Cust_Type = "Enterprise" Then
            Process.Start("http://portal.example/User-Details.aspx?pricing=cd&param2=Ent&param3=" + Application_Combination + "")
        ElseIf Cust_Type = "PractCA" Then
            Process.Start("http://portal.example/User-Details.aspx?pricing=cd&param2=PrCA&param3=" + Application_Combination + "")
        End If
    End Sub

    Private Sub Save_Customer_Request_Details_To_CRM()

        Using cnn As SqlConnection = New SqlConnection(constr)
            cnn.Open()

            Dim IsLic_Renewal As Boolean
            ' True only when no customer ID was found, no serial is shown, and the form title is
            ' the new-license caption. The Boolean is written into the Cust_Type column as the
            ' text "True" or "False".
            If Cust_ID = Nothing And Txt_16DigitSerialNumber.Text = Nothing And Me.Text = "Request for New License" Then
                IsLic_Renewal = True
            Else
                IsLic_Renewal = False
            End If
            If Cust_ID = Nothing Then
                Cust_ID = ""
            End If

            Dim SQL_Query As String = Nothing
            SQL_Query = Nothing
            SQL_Query = "insert into WinProducts_Lic_Renewal_Request_Table " & _
                    "([Cust_id],[Cust_Name],[Cust_EmailId],[Product_Name],[No_of_Lic_Req],[No_of_Days_Req],[Cust_Type],[Requested_Date])" & _
                    " values (@0,@1,@2,'WinCAAT',@3,@4,'" & IsLic_Renewal & "',getdate())"
            Using cmd22 As SqlCommand = New SqlCommand(SQL_Query)

                cmd22.Connection = cnn
                cmd22.Parameters.AddWithValue("@0", Cust_ID)
                cmd22.Parameters.AddWithValue("@1", Txt_ClientName.Text)
                cmd22.Parameters.AddWithValue("@2", Txt_EmailID.Text)
                cmd22.Parameters.AddWithValue("@3", Txt_No_of_Lic.Text)
                cmd22.Parameters.AddWithValue("@4", Cbo_Request_Days.SelectedItem.ToString)
                cmd22.ExecuteNonQuery()

            End Using
            ' The same row is written a second time through Alternate_Server_Connections with
            ' quotes doubled for literal SQL. Failures there are swallowed, so the first insert
            ' stands even if this one fails.
            Try
                SQL_Query = "Insert into WinProducts_Lic_Renewal_Request_Table  " & _
                        "([Cust_id],[Cust_Name],[Cust_EmailId],[Product_Name],[No_of_Lic_Req],[No_of_Days_Req],[Cust_Type],[Requested_Date])" & _
                        " values ('" & Cust_ID.Replace("'", "''") & "','" & Txt_ClientName.Text.Replace("'", "''") & "','" & Txt_EmailID.Text.Replace("'", "''") & "','WinCAAT','" & Txt_No_of_Lic.Text.Replace("'", "''") & "','" & Cbo_Request_Days.SelectedItem.ToString.Replace("'", "''") & "','" & IsLic_Renewal & "',getdate())"
                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(SQL_Query, "WinProducts_Lic_Renewal_Request_Table", False)
            Catch ex As Exception

            End Try
            cnn.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Setting KeyChar to ChrW(0) drops the keystroke; control characters such as Backspace still
    ''' pass, so only digits can be typed.
    ''' </summary>
    Private Sub Txt_No_of_Lic_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_No_of_Lic.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub


    Private Function ValidateEmailId(ByVal emailId As String) As Integer
        'Returns 1 if emailId is a valid email address, 0 if it is not and 2 if it is empty
        Dim emailPattern As New Regex("^[a-zA-Z0-9][\w\.-]{2,28}[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$")
        If (emailId.Length > 0) Then
            If (emailPattern.IsMatch(emailId) = False) Then
                Return 0
            Else

                Return 1
            End If
        Else
            Return 2
        End If
    End Function
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Try

            ' Opens the fixed topic page in the configured help file; any failure to open it is
            ' ignored.
            Help.ShowHelp(Me, Activation_Global_Variables.gReHelpFile, HelpNavigator.Topic, "New_Renew_License.htm")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting Checked on other boxes here re-fires their handlers, and setting Chk_eCAAT.Checked
    ''' re-enters this one. The order of the steps decides which Enabled state remains at the end.
    ''' </summary>
    Private Sub Chk_eCAAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_eCAAT.CheckedChanged
        Try

            If Chk_eCAAT.Checked = True Then
                If Chk_eCAATBI.CheckState = True Or Chk_eCAAT_TS.CheckState = True Then
                    ' OK clears and locks the Chk_eCAATBI and Chk_eCAAT_TS boxes. Cancel unchecks
                    ' Chk_eCAAT, which re-enters this handler through its unchecked branch.
                    If MessageBox.Show("would you like to upgrade to eCAAT Plan ", "CRM", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                        Chk_eCAATBI.Checked = False
                        Chk_eCAAT_TS.Checked = False

                        Chk_eCAATBI.Enabled = False
                        Chk_eCAAT_TS.Enabled = False
                    Else
                        Chk_eCAAT.Checked = False
                        If Chk_eCAATBI.CheckState = True Then
                            Chk_eCAATBI.Checked = True
                            Chk_eCAATBI.Enabled = False
                        Else
                            Chk_eCAATBI.Checked = False
                        End If
                        If Chk_eCAAT_TS.CheckState = True Then
                            Chk_eCAAT_TS.Checked = True
                            Chk_eCAAT_TS.Enabled = False
                        Else
                            Chk_eCAAT_TS.Checked = False
                        End If
                    End If
                Else
                    Chk_eCAATBI.Enabled = False
                    Chk_eCAAT_TS.Enabled = False
                    Chk_eCAATBI.Checked = False
                    Chk_eCAAT_TS.Checked = False

                    Chk_eCAAT_Pro.Enabled = False
                    Chk_eCAAT_Pro.Checked = False
                    Chk_eC_Template.Enabled = True
                End If
                ' Runs after the resets above, so Chk_sCAAT ends up enabled whenever Chk_eCAAT is
                ' ticked.
                Chk_sCAAT.Enabled = True
            Else
                Chk_eCAATBI.Enabled = True
                Chk_eCAAT_TS.Enabled = True
                Chk_eCAAT_Pro.Enabled = True

                Chk_eCAATBI.Checked = False
                Chk_eCAAT_TS.Checked = False
                Chk_eCAAT_Pro.Checked = False


                ' Comes after the resets above because unchecking Chk_eCAATBI or Chk_eCAAT_TS runs
                ' their handlers, which re-enable Chk_sCAAT; disabling it here makes it stay
                ' disabled.
                Chk_sCAAT.Enabled = False
                Chk_sCAAT.Checked = False

                If Chk_eCAATBI.CheckState = True Then
                    Chk_eCAATBI.Checked = True
                    Chk_eCAATBI.Enabled = False
                Else
                    Chk_eCAATBI.Checked = False
                End If
                If Chk_eCAAT_TS.CheckState = True Then
                    Chk_eCAAT_TS.Checked = True
                    Chk_eCAAT_TS.Enabled = False
                Else
                    Chk_eCAAT_TS.Checked = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When Chk_eCAATBI is ticked it clears Chk_sCAAT. If Chk_eCAAT's state matches, it undoes the
    ''' tick, shows a message and exits before the shared block below. Undoing the tick re-enters
    ''' this handler with Checked False.
    ''' </summary>
    Private Sub Chk_Activate_eCAATBI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_eCAATBI.CheckedChanged
        Try


            If Chk_eCAATBI.Checked = True Then
                Chk_sCAAT.Checked = False
                If Chk_eCAAT.CheckState = True Then
                    Chk_eCAATBI.Checked = False

                    MessageBox.Show("Selected Application Can't activate for the serial number", "CRM", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

        Catch ex As Exception

        End Try

        ' Only when both Chk_eCAATBI and Chk_eCAAT_TS are ticked are Chk_eCAAT and Chk_sCAAT
        ' cleared and locked; in every other case both are re-enabled.
        If Chk_eCAATBI.Checked = True And Chk_eCAAT_TS.Checked = True Then
            Chk_eCAAT.Checked = False
            Chk_eCAAT.Enabled = False
            Chk_sCAAT.Checked = False

            Chk_sCAAT.Enabled = False
        Else
            Chk_eCAAT.Enabled = True
            Chk_sCAAT.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the Chk_eCAATBI handler, but also disables Chk_sCAAT when ticked.
    ''' </summary>
    Private Sub Chk_Activate_eCAAT_TS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_eCAAT_TS.CheckedChanged
        Try
            If Chk_eCAAT_TS.Checked = True Then
                Chk_sCAAT.Checked = False
                Chk_sCAAT.Enabled = False
                If Chk_eCAAT.CheckState = True Then
                    Chk_eCAAT_TS.Checked = False

                    MessageBox.Show("Selected Application Can't activate for the serial number", "CRM", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            End If

        Catch ex As Exception

        End Try

        ' The Else branch re-enables Chk_sCAAT, so ticking Chk_eCAAT_TS alone leaves Chk_sCAAT
        ' unticked but enabled again.
        If Chk_eCAATBI.Checked = True And Chk_eCAAT_TS.Checked = True Then
            Chk_eCAAT.Checked = False
            Chk_eCAAT.Enabled = False
            Chk_sCAAT.Checked = False

            Chk_sCAAT.Enabled = False
        Else
            Chk_eCAAT.Enabled = True
            Chk_sCAAT.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Chk_TCAAT and Chk_TCAAT_Pro are mutually exclusive: ticking Chk_TCAAT clears and locks the
    ''' Pro box, and unticking it only unlocks the Pro box without ticking it.
    ''' </summary>
    Private Sub Chk_TCAAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_TCAAT.CheckedChanged
        If Chk_TCAAT.Checked = True Then
            Chk_TCAAT_Pro.Enabled = False
            Chk_TCAAT_Pro.Checked = False
        Else
            Chk_TCAAT_Pro.Enabled = True
        End If
    End Sub

End Class
End Namespace
