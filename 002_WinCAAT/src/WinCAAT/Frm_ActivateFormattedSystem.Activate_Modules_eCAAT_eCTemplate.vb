Imports System.Math
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports Microsoft.Win32
Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form




    Private Function Validation_for_Valid_EmailID_Password() As Boolean
        ErrorProvider1.Clear()
        If LCase(Txt_EmailID.Text) = vbNullString Then
            Call EndProgressBar()
            MessageBox.Show("Please enter email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return (False)
        ElseIf Validate_EmailID_Format(LCase(Txt_EmailID.Text)) = False Then
            Call EndProgressBar()
            MessageBox.Show("Please enter Valid email id format", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return (False)
        ElseIf Txt_Password.Text = vbNullString Then
            Call EndProgressBar()
            MessageBox.Show("Please enter Password", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return (False)
        Else
            Dim myConnectionString As String = Activation_Global_Variables.CRM_Connection_String
            Dim strQuery As String = Nothing
            If Reg_EmailID = vbNullString Then
                strQuery = Nothing
                If Reg_EmailID = vbNullString Then
                    Reg_EmailID = LCase(Txt_EmailID.Text)
                    Reg_Password = Txt_Password.Text
                    Using myConnection As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
                        myConnection.Open()
                        strQuery = "Update [SerialNoKey_MST_New_Logic] set [Reg_EmailID] = '" & (LCase(Reg_EmailID)) & "',[Reg_Password] = '" & Replace(Reg_Password, "'", "''") & "' where Generated_SerialNo = '" & Replace(Master_SerialNumber, "'", "''") & "'"
                        Using myCommand As New SqlClient.SqlCommand(strQuery)
                            myCommand.Connection = myConnection
                            myCommand.ExecuteNonQuery()
                        End Using
                        Try
                            Call Insert_Update_Delete_Query_for_Azure_Database(strQuery, "SerialNoKey_MST_New_Logic", False)
                        Catch ex As Exception

                        End Try
                        strQuery = Nothing
                        strQuery = "Insert into Registered_eCAATFamily_Users ([Cust_ID],[Skey_ID],[Generated_SerialNo],[Reg_User_Name],[Reg_EmailID],[Reg_Activated_Date],[Reg_Sys_Name]) values ('" & Cust_ID & "','" & Primary_Key_SC_No & "','" & Replace(Master_SerialNumber, "'", "''") & "','" & Replace(Txt_ClientName.Text, "'", "''") & "','" & LCase(Reg_EmailID) & "',DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),'" & Replace(Environment.UserName, "'", "''") & "')"
                        Using myCommand As New SqlClient.SqlCommand(strQuery)
                            myCommand.Connection = myConnection
                            myCommand.ExecuteNonQuery()
                        End Using

                        Try
                            strQuery = "Insert into Registered_eCAATFamily_Users ([Cust_ID],[Skey_ID],[Generated_SerialNo],[Reg_User_Name],[Reg_EmailID],[Reg_Activated_Date],[Reg_Sys_Name]) values ('" & Cust_ID & "','" & Primary_Key_SC_No & "','" & Replace(Master_SerialNumber, "'", "''") & "','" & Replace(Txt_ClientName.Text, "'", "''") & "','" & LCase(Reg_EmailID) & "',DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),'" & Replace(Environment.UserName, "'", "''") & "')"
                            Call Insert_Update_Delete_Query_for_Azure_Database(strQuery, "Registered_eCAATFamily_Users", False)
                        Catch ex As Exception

                        End Try
                        myConnection.Close()
                    End Using
                End If
            Else
                If LCase(Reg_EmailID) <> LCase(Txt_EmailID.Text) Then
                    MessageBox.Show("Please enter registered email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return (False)
                End If
                If Reg_Password <> Txt_Password.Text Then
                    MessageBox.Show("Please enter valid Password", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return (False)
                End If
            End If
            Return True
        End If
    End Function
    Private Function Validate_EmailID_Format(ByVal EmailID As String) As Boolean
        Dim str As String = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim str_Match As Match = Regex.Match(EmailID, str)
        If str_Match.Success = False Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Activate_Particular_Module_eCAAT()
        Dim Apply_Date As Date
        Dim ActivationDate As String = Nothing
        Dim ActivationSubDate As String = Nothing

        Dim LicenseKey As String = Nothing
        Dim SerialNumber As String = Nothing

        Dim ExpiryDate As Date
        Dim ExpiryDate_after_Server_Update As Date

        Dim strQuery As String = Nothing
        '***********SqlConnection Details For License Query via Server Connection*************
        strQuery = "select SerialNoKey_MST_eCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_eCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = '" & Replace(Master_SerialNumber, "'", "''") & "'"
        Using conn As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
            conn.Open()
            Using MyCMD As New SqlCommand(strQuery, conn)
                Dim mydatareader As SqlDataReader
                mydatareader = MyCMD.ExecuteReader
                While mydatareader.Read
                    Apply_Date = CDate(mydatareader(0))
                    SerialNumber = CStr(mydatareader(1))
                    LicenseKey = CStr(mydatareader(2))
                    ExpiryDate = CDate(mydatareader(3))
                    ExpiryDate_after_Server_Update = CDate(mydatareader(4))
                    ActivationDate = CStr(mydatareader(5))
                    ActivationSubDate = CStr(mydatareader(5))
                End While
                mydatareader.Close()
            End Using
            conn.Close()
        End Using

        If ExpiryDate_after_Server_Update.Date > ExpiryDate.Date Then
            Call WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Check_Actual_Date As Date
        Check_Actual_Date = System.DateTime.Now()
        If Check_Actual_Date.Date <> ExpiryDate_after_Server_Update.Date Then
            Call WINCER_PF.processThread.Close()
            MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim WindowsID As String = Nothing
        Try
            WindowsID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim().ToString())
        Catch e As Exception
            WindowsID = " "
        End Try
        Dim WincatPath As String = "WinCAAT\Java_e"
        Dim key As RegistryKey
        If UserType = "0" Then
            key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        key = key.CreateSubKey(WincatPath)

        Dim xC0001 As String = Nothing
        Dim xE0001 As String = Nothing
        Dim xE0002 As String = Nothing
        Try
            xC0001 = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
        Catch e As Exception
            xC0001 = " "
        End Try
        key.SetValue("CompID", xC0001)
        Try
            xE0001 = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
        Catch e As Exception
            xE0001 = " "
        End Try
        key.SetValue("FUID", xE0001)
        Try
            xE0002 = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch e As Exception
            xE0002 = " "
        End Try
        key.SetValue("RFID", xE0002)
        key.SetValue("WID", WindowsID)

        Dim xDY As String
        Dim xDM As String
        Dim xDD As String
        Try
            xDY = CStr(Apply_Date.Day)
            xDM = CStr(Apply_Date.Month)
            xDD = CStr(Apply_Date.Year)
            xDY = EncryptJustMeBoth(gWinPwd, xDY)
            xDM = EncryptJustMeBoth(gWinPwd, xDM)
            xDD = EncryptJustMeBoth(gWinPwd, xDD)
            key.SetValue("OFID", xDY)
            key.SetValue("MFID", xDM)
            key.SetValue("YFID", xDD)
        Catch e As Exception

        End Try

        Dim YahooENM As String = Nothing
        YahooENM = EncryptJustMeBoth(gWinPwd, SerialNumber)
        key.SetValue("Yahoo", YahooENM)

        Dim UUID As String = Nothing
        UUID = EncryptJustMeBoth(gWinPwd, LicenseKey)
        key.SetValue("UUID", UUID)

        Dim LicenseDigit As String = Nothing
        LicenseDigit = EncryptJustMeBoth(gWinPwd, Master_SerialNumber)
        key.SetValue("Digit16", LicenseDigit)

        Dim MainSID As String = Nothing
        MainSID = EncryptJustMeBoth(gWinPwd, "eCAAT_Active")
        key.SetValue("MAINSID", MainSID)

        Dim LicKey As String = Nothing
        LicKey = EncryptJustMeBoth(gWinPwd, ActivationDate)
        key.SetValue("KLID", LicKey)

        Try
            If CInt(ActivationSubDate) <= 0 Or ActivationSubDate = vbNullString Then
                Check_Actual_Date = System.DateTime.Now()
                Check_Actual_Date = Check_Actual_Date.AddDays(0)
                ActivationDate = Check_Actual_Date.ToString("MM/dd/yyyy")
                ActivationDate = EncryptJustMeBoth(gWinPwd, ActivationDate)
                key.SetValue("LANG", ActivationDate)
            Else
                Dim Catch_ActivateDate As String
                Catch_ActivateDate = Update_Expiry_Date_to_One_Standard_Format_from_Server(CDate(ExpiryDate.Date))
                ActivationDate = EncryptJustMeBoth(gWinPwd, Catch_ActivateDate)
                key.SetValue("LANG", ActivationDate)
            End If
        Catch ex As Exception

        End Try

        Dim DPID As String
        Dim UserId As String
        'Catch userID
        Try
            DPID = EncryptJustMeBoth(gWinPwd, "PAID")
            UserId = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            key.SetValue("USERID", UserId)
            key.SetValue("DPID", DPID)
        Catch ex As Exception

        End Try

        key.Close()
        Dim xQuery As String = Nothing
        Try
            Using xConn2 As New OleDbConnection(GetConnectionStringTree())
                xConn2.Open()
                xQuery = "Insert Into [Java_e] " & "([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MainSID]) values ('" & xC0001.ToString() & "','" & xE0001.ToString() & "','" & xE0002.ToString() & "','" & WindowsID.ToString() & "','" & UserId.ToString() & "','" & xDY.ToString() & "','" & xDM.ToString() & "','" & xDD.ToString() & "','" & YahooENM.ToString() & "','" & UUID.ToString() & "','" & LicKey & "','" & LicenseDigit.ToString() & "','" & MainSID & "')"
                Using xCmd As New OleDbCommand(xQuery, xConn2)
                    xCmd.ExecuteNonQuery()
                End Using
                xConn2.Close()
            End Using
        Catch e As Exception

        End Try
    End Sub
    Private Sub Activate_Particular_Module_eCTemplate()
        Dim Apply_Date As Date
        Dim ActivationDate As String = Nothing
        Dim ActivationSubDate As String = Nothing

        Dim LicenseKey As String = Nothing
        Dim SerialNumber As String = Nothing

        Dim ExpiryDate As Date
        Dim ExpiryDate_after_Server_Update As Date

        Dim strQuery As String = Nothing
        '***********SqlConnection Details For License Query via Server Connection*************
        strQuery = "select SerialNoKey_MST_eCTemplate.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCTemplate.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_eCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = '" & Replace(Master_SerialNumber, "'", "''") & "'"
        Using conn As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
            conn.Open()
            Using MyCMD As New SqlCommand(strQuery, conn)
                Dim mydatareader As SqlDataReader
                mydatareader = MyCMD.ExecuteReader
                While mydatareader.Read
                    Apply_Date = CDate(mydatareader(0))
                    SerialNumber = CStr(mydatareader(1))
                    LicenseKey = CStr(mydatareader(2))
                    ExpiryDate = CDate(mydatareader(3))
                    ExpiryDate_after_Server_Update = CDate(mydatareader(4))
                    ActivationDate = CStr(mydatareader(5))
                    ActivationSubDate = CStr(mydatareader(5))
                End While
                mydatareader.Close()
            End Using
            conn.Close()
        End Using

        If ExpiryDate_after_Server_Update.Date > ExpiryDate.Date Then
            Call WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Check_Actual_Date As Date
        Check_Actual_Date = System.DateTime.Now()
        If Check_Actual_Date.Date <> ExpiryDate_after_Server_Update.Date Then
            Call WINCER_PF.processThread.Close()
            MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim WindowsID As String = Nothing
        Try
            WindowsID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim().ToString())
        Catch e As Exception
            WindowsID = " "
        End Try
        Dim WincatPath As String = "WinCAAT\Java_CE"
        Dim key As RegistryKey
        If UserType = "0" Then
            key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        key = key.CreateSubKey(WincatPath)

        Dim xC0001 As String = Nothing
        Dim xE0001 As String = Nothing
        Dim xE0002 As String = Nothing
        Try
            xC0001 = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
        Catch e As Exception
            xC0001 = " "
        End Try
        key.SetValue("CompID", xC0001)
        Try
            xE0001 = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
        Catch e As Exception
            xE0001 = " "
        End Try
        key.SetValue("FUID", xE0001)
        Try
            xE0002 = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch e As Exception
            xE0002 = " "
        End Try
        key.SetValue("RFID", xE0002)
        key.SetValue("WID", WindowsID)

        Dim xDY As String
        Dim xDM As String
        Dim xDD As String
        Try
            xDY = CStr(Apply_Date.Day)
            xDM = CStr(Apply_Date.Month)
            xDD = CStr(Apply_Date.Year)
            xDY = EncryptJustMeBoth(gWinPwd, xDY)
            xDM = EncryptJustMeBoth(gWinPwd, xDM)
            xDD = EncryptJustMeBoth(gWinPwd, xDD)
            key.SetValue("OFID", xDY)
            key.SetValue("MFID", xDM)
            key.SetValue("YFID", xDD)
        Catch e As Exception

        End Try

        Dim YahooENM As String = Nothing
        YahooENM = EncryptJustMeBoth(gWinPwd, SerialNumber)
        key.SetValue("Yahoo", YahooENM)

        Dim UUID As String = Nothing
        UUID = EncryptJustMeBoth(gWinPwd, LicenseKey)
        key.SetValue("UUID", UUID)

        Dim LicenseDigit As String = Nothing
        LicenseDigit = EncryptJustMeBoth(gWinPwd, Master_SerialNumber)
        key.SetValue("Digit16", LicenseDigit)

        Dim MainSID As String = Nothing
        MainSID = EncryptJustMeBoth(gWinPwd, "eCTemplate_Active")
        key.SetValue("eCTAID", MainSID)

        Dim LicKey As String = Nothing
        LicKey = EncryptJustMeBoth(gWinPwd, ActivationDate)
        key.SetValue("KLID", LicKey)

        Try
            If CInt(ActivationSubDate) <= 0 Or ActivationSubDate = vbNullString Then
                Check_Actual_Date = System.DateTime.Now()
                Check_Actual_Date = Check_Actual_Date.AddDays(0)
                ActivationDate = Check_Actual_Date.ToString("MM/dd/yyyy")
                ActivationDate = EncryptJustMeBoth(gWinPwd, ActivationDate)
                key.SetValue("LANG", ActivationDate)
            Else
                Dim Catch_ActivateDate As String
                Catch_ActivateDate = Update_Expiry_Date_to_One_Standard_Format_from_Server(CDate(ExpiryDate.Date))
                ActivationDate = EncryptJustMeBoth(gWinPwd, Catch_ActivateDate)
                key.SetValue("LANG", ActivationDate)
            End If
        Catch ex As Exception

        End Try

        Dim DPID As String
        Dim UserId As String
        'Catch user name
        Try
            DPID = EncryptJustMeBoth(gWinPwd, "PAID")
            UserId = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            key.SetValue("USERID", UserId)
            key.SetValue("DPID", DPID)
        Catch ex As Exception

        End Try

        key.Close()
        Dim xQuery As String = Nothing
        Try
            Using xConn2 As New OleDbConnection(GetConnectionStringTree())
                xConn2.Open()
                xQuery = "Insert Into [Java_CE] " & "([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[eCTAID]) values ('" & xC0001.ToString() & "','" & xE0001.ToString() & "','" & xE0002.ToString() & "','" & WindowsID.ToString() & "','" & UserId.ToString() & "','" & xDY.ToString() & "','" & xDM.ToString() & "','" & xDD.ToString() & "','" & YahooENM.ToString() & "','" & UUID.ToString() & "','" & LicKey & "','" & LicenseDigit.ToString() & "','" & MainSID & "')"
                Using xCmd As New OleDbCommand(xQuery, xConn2)
                    xCmd.ExecuteNonQuery()
                End Using
                xConn2.Close()
            End Using
        Catch e As Exception

        End Try
    End Sub

End Class
End Namespace
