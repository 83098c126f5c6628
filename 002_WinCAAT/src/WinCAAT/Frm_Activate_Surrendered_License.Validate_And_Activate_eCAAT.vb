Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports PRISAREX_PF
Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    Private Function SQL_Text(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    Private Function Validation_for_Valid_EmailID_Password() As Boolean
        ErrorProvider1.Clear()
        Call STartProgressBar()
        If LCase(Txt_EmailID.Text) = Nothing Then
            Call EndProgressBar()
            MessageBox.Show("Please enter email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        If Validate_EmailID_Format(LCase(Txt_EmailID.Text)) = False Then
            Call EndProgressBar()
            MessageBox.Show("Please enter Valid email id format", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        If Txt_Password.Text = Nothing Then
            Call EndProgressBar()
            MessageBox.Show("Please enter Password", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        If Reg_EmailID = Nothing And Reg_Password = Nothing Then
            Reg_EmailID = LCase(Txt_EmailID.Text)
            Reg_Password = Txt_Password.Text
        Else
            If LCase(Reg_EmailID) <> LCase(Txt_EmailID.Text) Then
                Call EndProgressBar()
                MessageBox.Show("Please enter Valid Emaiid ", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If

            If Reg_Password <> Txt_Password.Text Then
                Call EndProgressBar()
                MessageBox.Show("Please enter registered Password ", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If
        End If

        Dim constring As String = CRM_Connection_String
        Dim Reg_skeyid_Value As String = Nothing
        If LCase(Reg_EmailID) = Nothing Then
            Dim select_Serial_number_query As String = Nothing
            If LCase(Reg_EmailID) = Nothing Then
                Using con_insert_Activation As SqlConnection = New SqlConnection(CRM_Connection_String)
                    con_insert_Activation.Open()
                    select_Serial_number_query = "Update [SerialNoKey_MST_New_Logic] set [Reg_EmailID] = '" & SQL_Text(LCase(Reg_EmailID)) & "',[Reg_Password] = '" & SQL_Text(Reg_Password) & "' where Generated_SerialNo = '" & SQL_Text(Master_serialNumber) & "'"
                    Using cmd As SqlCommand = New SqlCommand(select_Serial_number_query)
                        cmd.Connection = con_insert_Activation
                        cmd.ExecuteNonQuery()
                    End Using
                    Try
                        Call Insert_Update_Delete_Query_for_Azure_Database(select_Serial_number_query, "SerialNoKey_MST_New_Logic", False)
                    Catch ex As Exception
                    End Try


                    con_insert_Activation.Close()
                End Using
            End If

        Else
            If LCase(Reg_EmailID) <> LCase(Txt_EmailID.Text) Then
                Call EndProgressBar()
                MessageBox.Show("Please enter registered email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If
            If Reg_Password <> Txt_Password.Text Then
                Call EndProgressBar()
                MessageBox.Show("Please enter valid Password", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If
        End If

        Call EndProgressBar()
        Return True

    End Function

    Private Function Validate_EmailID_Format(ByVal EmailID As String) As Boolean
        Dim regexPattern As String = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim match As Match = Regex.Match(EmailID, regexPattern)
        If match.Success Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Btn_ActivateSurrender_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ActivateSurrender.Click
        If Validation_for_Valid_EmailID_Password() = False Then
            Call EndProgressBar()
            Exit Sub
        End If
        Call EndProgressBar()
        If Txt_ClientName.Text = Nothing Or Len(Txt_ClientName.Text.Trim) = 0 Then
            MessageBox.Show("Specify Client Name", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Txt_16DigitSerialNumber.Text = Nothing Then
            MessageBox.Show("Specify Serial Number", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Txt_16DigitSerialNumber.Text.Length <> 19 Then
            MessageBox.Show("Specify a correct Serial Number", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Chk_eCAAT.Checked = False And Chk_TCAAT.Checked = False And Chk_ecTemplate.Checked = False And Chk_eCAATBI.Checked = False And Chk_eCAATTS.Checked = False And Chk_TcTemplate.Checked = False And Chk_sCAAT.Checked = False And Chk_eCAAT_Pro.Checked = False And Chk_TCAAT_Pro.Checked = False And Chk_ecTemplate_Pro.Checked = False And Chk_TcTemplate_Pro.Checked = False And Chk_sCAAT_Template.Checked = False And Chk_GST_CAAT.Checked = False Then
            MessageBox.Show("No modules selected to Activate Surrendered license", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        processThread.Show("Activating the surrendered license, please wait")
        Try
            Call Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Catch ex As Exception
        End Try


        For i As Integer = 0 To 12
            ' Activate eCAAT
            If i = 0 And Chk_eCAAT.Checked = True Then
                Call Activate_Particular_Module_eCAAT()
                Call Update_Activated_Details_In_server(0)
            ElseIf i = 1 And Chk_TCAAT.Checked = True Then


            ElseIf i = 2 And Chk_ecTemplate.Checked = True Then
                Call Activate_Particular_Module_eCTemplate()
                Call Update_Activated_Details_In_server(2)
            ElseIf i = 3 And Chk_eCAATBI.Checked = True Then


            ElseIf i = 4 And Chk_eCAATTS.Checked = True Then


            ElseIf i = 5 And Chk_TcTemplate.Checked = True Then


            ElseIf i = 6 And Chk_sCAAT.Checked = True Then
                Call Activate_Particular_Module_SCAAT()
                Call Update_Activated_Details_In_server(6)

            ElseIf i = 7 And Chk_eCAAT_Pro.Checked = True Then
                Call Activate_Particular_Module_eCAAT_Pro()
                Call Update_Activated_Details_In_server(7)
            ElseIf i = 8 And Chk_TCAAT_Pro.Checked = True Then


            ElseIf i = 9 And Chk_ecTemplate_Pro.Checked = True Then
                Call Activate_Particular_Module_eCTemplate_Pro()
                Call Update_Activated_Details_In_server(9)
            ElseIf i = 10 And Chk_TcTemplate_Pro.Checked = True Then


            ElseIf i = 11 And Chk_sCAAT_Template.Checked = True Then
                Call Activate_Particular_Module_SC_Template()
                Call Update_Activated_Details_In_server(11)
            ElseIf i = 12 And Chk_GST_CAAT.Checked = True Then


            End If


        Next

        Try

            Dim Select_Reg_Users_query_Via_software_User As String = Nothing
            Using con_insert_Activation As SqlConnection = New SqlConnection(CRM_Connection_String)
                con_insert_Activation.Open()
                Select_Reg_Users_query_Via_software_User = Nothing
                Select_Reg_Users_query_Via_software_User = "Update [SerialNoKey_MST_New_Logic] set Archive_status = 0 where Sc_No = '" & Reg_SkeyID & "' and Generated_serialNo = '" & SQL_Text(Master_serialNumber) & "' "
                Using cmd As SqlCommand = New SqlCommand(Select_Reg_Users_query_Via_software_User)
                    cmd.Connection = con_insert_Activation
                    cmd.ExecuteNonQuery()
                End Using
                Try
                    Call Insert_Update_Delete_Query_for_Azure_Database(Select_Reg_Users_query_Via_software_User, "SerialNoKey_MST_New_Logic", False)
                Catch ex As Exception
                End Try

                Select_Reg_Users_query_Via_software_User = Nothing
                Select_Reg_Users_query_Via_software_User = "Insert into [Registered_eCAATFamily_Users] ([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) values  ('" & SQL_Text(Reg_CustID) & "','" & Reg_SkeyID & "','" & SQL_Text(Master_serialNumber) & "','" & SQL_Text(Txt_ClientName.Text) & "','" & SQL_Text(LCase(Reg_EmailID)) & "','" & SQL_Text(Environment.MachineName) & "',DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))"
                Using cmd As SqlCommand = New SqlCommand(Select_Reg_Users_query_Via_software_User)
                    cmd.Connection = con_insert_Activation
                    cmd.ExecuteNonQuery()
                End Using

                Try
                    Select_Reg_Users_query_Via_software_User = "Insert into [Registered_eCAATFamily_Users] ([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) values  ('" & SQL_Text(Reg_CustID) & "','" & Reg_SkeyID & "','" & SQL_Text(Master_serialNumber) & "','" & SQL_Text(Txt_ClientName.Text) & "','" & SQL_Text(LCase(Reg_EmailID)) & "','" & SQL_Text(Environment.MachineName) & "',DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()))"
                    Call Insert_Update_Delete_Query_for_Azure_Database(Select_Reg_Users_query_Via_software_User, "Registered_eCAATFamily_Users", False)
                Catch ex As Exception
                End Try


                con_insert_Activation.Close()
            End Using
        Catch ex As Exception
        End Try

        Try
            Call Create_Java_Details_In_Registry_and_Treedb_file()
        Catch ex As Exception
            processThread.Close()
        End Try

        If My.Computer.Network.IsAvailable = True Then
            If Class_exe_Loading.Check_With_Server_For_License_Expiry_Date() = True Then

            End If
        Else
            If Class_exe_Loading.Offline_verification_for_exe_Logic() = True Then

            End If
        End If

        processThread.Close()
        Try
            Dim myProcesses As Process() = Process.GetProcessesByName("EXCEL")
            If myProcesses.Length > 0 Then
                For Each myProcess As Process In myProcesses
                    myProcess.CloseMainWindow()
                Next
            End If
        Catch ex As Exception
        End Try

        MessageBox.Show("Re-activation successful!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        If Chk_Open_Excel.Checked = True Then
            Try


                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Test_Data1.xlsx") Then
                    Call SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                    Call Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "-a")
                Else
                    Call SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                    Call Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")
                End If
            Catch ex As Exception
            End Try
        End If
        Me.Close()

    End Sub

    Private Sub Activate_Particular_Module_eCAAT()
        Dim Reg_Expiry_Date As Date

        Dim Reg_EmailID As String = Nothing
        Dim Reg_UUID As String = Nothing
        Dim Reg_Skey_ID As String = Nothing

        Dim Reg_Expiry_Date_Checking As Date
        Dim Updated_Server_Date As Date
        Dim Reg_KeyID As String = Nothing
        Dim TempLang As String = Nothing
        TempLang = "select SerialNoKey_MST_eCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_eCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo"
        Using con As New SqlConnection(CRM_Connection_String)
            con.Open()
            Using cmd As New SqlCommand(TempLang, con)
                cmd.Parameters.AddWithValue("@Generated_SerialNo", If(Master_serialNumber, ""))
                Dim sdr As SqlDataReader = cmd.ExecuteReader()
                While sdr.Read()
                    Reg_Expiry_Date = sdr(0)
                    Reg_EmailID = sdr(1)
                    Reg_UUID = sdr(2)
                    Reg_Expiry_Date_Checking = sdr(3)
                    Updated_Server_Date = sdr(4)
                    Reg_KeyID = sdr(5)
                    Reg_Skey_ID = sdr(5)
                End While
                sdr.Close()

            End Using
            con.Close()
        End Using


        If Updated_Server_Date.Date > Reg_Expiry_Date_Checking.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Server_Date As Date = Now
        If Server_Date.Date <> Updated_Server_Date.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Retrieve_Date As String
        Dim Encrypt_Serialnumber As String = Nothing
        Dim Encrypt_MainSID As String = Nothing
        Dim Encrypt_User_Name As String = Nothing
        Dim Java_Encrypt_Mac_Address As String

        Try
            Java_Encrypt_Mac_Address = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception
            Java_Encrypt_Mac_Address = " "
        End Try

        Dim jkey As String = "WinCAAT\Java_e"
        Dim regBase As Microsoft.Win32.RegistryKey
        If Reactivate_Type_of_user = 0 Then
            regBase = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf Reactivate_Type_of_user = 1 Then
            regBase = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        regBase = regBase.CreateSubKey(jkey)
        Dim Encrypt_Motherboard As String

        Try
            Encrypt_Motherboard = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
        Catch ex As Exception
            Encrypt_Motherboard = " "
        End Try

        regBase.SetValue("CompID", Encrypt_Motherboard)

        Dim Encrypt_Processor_Id As String

        Try
            Encrypt_Processor_Id = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString)
        Catch ex As Exception
            Encrypt_Processor_Id = " "
        End Try

        regBase.SetValue("FUID", Encrypt_Processor_Id)

        Dim Encrypt_HardDisk_SerialNumber As String

        Try
            Encrypt_HardDisk_SerialNumber = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            Encrypt_HardDisk_SerialNumber = " "
        End Try

        regBase.SetValue("RFID", Encrypt_HardDisk_SerialNumber)
        regBase.SetValue("WID", Java_Encrypt_Mac_Address)

        Dim TempDate As CurrentDate

        Try
            TempDate.Day = Reg_Expiry_Date.Day
            TempDate.Month = Reg_Expiry_Date.Month
            TempDate.Year = Reg_Expiry_Date.Year
            TempDate.Day = EncryptJustMeBoth(gWinPwd, TempDate.Day)
            TempDate.Month = EncryptJustMeBoth(gWinPwd, TempDate.Month)
            TempDate.Year = EncryptJustMeBoth(gWinPwd, TempDate.Year)
            regBase.SetValue("OFID", TempDate.Day)
            regBase.SetValue("MFID", TempDate.Month)
            regBase.SetValue("YFID", TempDate.Year)

        Catch ex As Exception

        End Try
        Dim Encrypt_YahooId As String
        Encrypt_YahooId = EncryptJustMeBoth(gWinPwd, Reg_EmailID)
        regBase.SetValue("Yahoo", Encrypt_YahooId)

        Dim Encrypt_UUID As String
        Encrypt_UUID = EncryptJustMeBoth(gWinPwd, Reg_UUID)
        regBase.SetValue("UUID", Encrypt_UUID)

        Encrypt_Serialnumber = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
        regBase.SetValue("Digit16", Encrypt_Serialnumber)

        Encrypt_MainSID = EncryptJustMeBoth(gWinPwd, "eCAAT_Active")
        regBase.SetValue("MAINSID", Encrypt_MainSID)


        Dim Encrypt_Reg_KeyID As String = EncryptJustMeBoth(gWinPwd, Reg_KeyID)
        regBase.SetValue("KLID", Encrypt_Reg_KeyID)




        Try
            If CInt(Reg_Skey_ID) <= 0 Or Reg_Skey_ID = Nothing Then
                Server_Date = Date.Now.AddDays(0)
                Retrieve_Date = Server_Date.ToString("MM/dd/yyyy")
                Retrieve_Date = EncryptJustMeBoth(gWinPwd, Retrieve_Date)
                regBase.SetValue("LANG", Retrieve_Date)
            Else
                Retrieve_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Reg_Expiry_Date_Checking.Date)
                Retrieve_Date = EncryptJustMeBoth(gWinPwd, Retrieve_Date)
                regBase.SetValue("LANG", Retrieve_Date)
            End If
        Catch ex As Exception
        End Try

        Try
            Dim Encrypt_Access_Modules_DB As String

            Encrypt_Access_Modules_DB = EncryptJustMeBoth(gWinPwd, "PAID")
            Encrypt_User_Name = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            regBase.SetValue("USERID", Encrypt_User_Name)
            regBase.SetValue("DPID", Encrypt_Access_Modules_DB)

        Catch ex As Exception

        End Try
        regBase.Close()


        Dim select_Java_Query As String = Nothing
        Try
            Using con_tree As New OleDbConnection(GetConnectionStringTree())
                con_tree.Open()

                'Insert Java Details
                select_Java_Query = "Insert Into [Java_e] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MainSID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Using cmd As New OleDbCommand(select_Java_Query, con_tree)
                    cmd.Parameters.AddWithValue("@CompID", Encrypt_Motherboard.ToString)
                    cmd.Parameters.AddWithValue("@FUID", Encrypt_Processor_Id.ToString)
                    cmd.Parameters.AddWithValue("@RFID", Encrypt_HardDisk_SerialNumber.ToString)
                    cmd.Parameters.AddWithValue("@WID", Java_Encrypt_Mac_Address.ToString)
                    cmd.Parameters.AddWithValue("@UserId", Encrypt_User_Name.ToString)
                    cmd.Parameters.AddWithValue("@OFID", TempDate.Day.ToString)
                    cmd.Parameters.AddWithValue("@MFID", TempDate.Month.ToString)
                    cmd.Parameters.AddWithValue("@YFID", TempDate.Year.ToString)
                    cmd.Parameters.AddWithValue("@Yahoo", Encrypt_YahooId.ToString)
                    cmd.Parameters.AddWithValue("@UUID", Encrypt_UUID.ToString)
                    cmd.Parameters.AddWithValue("@KLID", If(Encrypt_Reg_KeyID, ""))
                    cmd.Parameters.AddWithValue("@Digit16", Encrypt_Serialnumber.ToString)
                    cmd.Parameters.AddWithValue("@MainSID", If(Encrypt_MainSID, ""))
                    cmd.ExecuteNonQuery()
                End Using
                con_tree.Close()

            End Using

        Catch ex As Exception
        End Try

    End Sub


End Class
End Namespace
