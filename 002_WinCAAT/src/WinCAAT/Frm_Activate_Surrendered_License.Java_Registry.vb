Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Management
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form


#Region "Java Registry"
    Private Sub Create_Java_Details_In_Registry_and_Treedb_file()
        Dim DescryptGWinPwd As String = Nothing
        Dim values() As String
        Dim values1() As String
        Dim key_Read As RegistryKey = Nothing
        Try
            Dim subKey_Read = "WinCAAT\Java"
            If (Reactivate_Type_of_user = 0) Then
                key_Read = Registry.CurrentUser.OpenSubKey("Software\" & subKey_Read, True)
            ElseIf (Reactivate_Type_of_user = 1) Then
                key_Read = Registry.LocalMachine.OpenSubKey("Software\" & subKey_Read, True)
            End If

            DescryptGWinPwd = DecryprJustMeBoth(gWinPwd, key_Read.GetValue("WPPS"))

            values = DescryptGWinPwd.Split("@"c)
            values1 = values(1).Split(","c)

        Catch ex As Exception

        End Try

        Dim GeCAAT_Java As Boolean = False
        Dim PTCAAT_Java As Boolean = False
        Dim ecTemplate_Java As Boolean = False
        Dim aCAAT_Java As Boolean = False
        Dim Comparision_Java As Boolean = False
        Dim aCAAT_Offline_Java As Boolean = False
        Dim sCAAT_Java As Boolean = False
        Dim eCAAT_Pro_Java As Boolean = False
        Dim ePort_Pro_Java As Boolean = False
        Dim ecTemplate_Pro_Java As Boolean = False
        Dim CMAAT_Pro_Java As Boolean = False
        Dim sCAAT_Template_Java As Boolean = False
        Dim TCAAT_2_0_Java As Boolean = False

        Dim Feature_String_Java As String = Nothing
        Dim Typeofuser As Integer = Nothing

        If DescryptGWinPwd <> Nothing Then
            If Chk_eCAAT.Checked = True Then
                GeCAAT_Java = True
            Else
                Try
                    GeCAAT_Java = values1(0).ToString()
                Catch ex As Exception

                End Try
            End If
            '*******************************************
            If Chk_ecTemplate.Checked = True Then
                ecTemplate_Java = True
            Else
                Try
                    ecTemplate_Java = values1(2).ToString()
                Catch ex As Exception

                End Try
            End If

            '*******************************************

            If Chk_sCAAT.Checked = True Then
                sCAAT_Java = True
            Else
                Try
                    sCAAT_Java = values1(6).ToString()
                Catch ex As Exception

                End Try
            End If

            '*******************************************
            If Chk_eCAAT_Pro.Checked = True Then
                eCAAT_Pro_Java = True
            Else
                Try
                    eCAAT_Pro_Java = values1(7).ToString()
                Catch ex As Exception

                End Try
            End If
            '*********************************************
            If Chk_ecTemplate_Pro.Checked = True Then
                ecTemplate_Pro_Java = True
            Else
                Try
                    ecTemplate_Pro_Java = values1(9).ToString()
                Catch ex As Exception

                End Try
            End If
            '**********************************************************
            If Chk_sCAAT_Template.Checked = True Then
                sCAAT_Template_Java = True
            Else
                Try
                    sCAAT_Template_Java = values1(11).ToString()
                Catch ex As Exception

                End Try
            End If
            '*************************************************************

            Typeofuser = 2

        Else
            If Chk_eCAAT.Checked = True Then
                GeCAAT_Java = True
            End If

            If Chk_ecTemplate.Checked = True Then
                ecTemplate_Java = True
            End If
            If Chk_sCAAT.Checked = True Then
                sCAAT_Java = True
            End If
            If Chk_eCAAT_Pro.Checked = True Then
                eCAAT_Pro_Java = True
            End If
            If Chk_ecTemplate_Pro.Checked = True Then
                ecTemplate_Pro_Java = True
            End If
            If Chk_sCAAT_Template.Checked = True Then
                sCAAT_Template_Java = True
            End If

            Typeofuser = 1
        End If


        Feature_String_Java = GeCAAT_Java & "," & PTCAAT_Java & "," & ecTemplate_Java & "," & aCAAT_Java & "," & Comparision_Java & "," & aCAAT_Offline_Java & "," & sCAAT_Java & "," & eCAAT_Pro_Java & "," & ePort_Pro_Java & "," & ecTemplate_Pro_Java & "," & CMAAT_Pro_Java & "," & sCAAT_Template_Java & "," & TCAAT_2_0_Java
        '****************************      Java Registry Update Starts here()
        Dim getMACAddEncrypt_Java As String = Nothing
        Try
            getMACAddEncrypt_Java = cHardware.GetMACAddress.ToString & "@" & Feature_String_Java
            getMACAddEncrypt_Java = EncryptJustMeBoth(gWinPwd, getMACAddEncrypt_Java)
        Catch ex As Exception

        End Try

        Dim WID_Java As String = Nothing
        Dim subKey = "WinCAAT\Java"
        Dim key As RegistryKey = Nothing
        If (Reactivate_Type_of_user = 0) Then
            key = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf (Reactivate_Type_of_user = 1) Then
            key = Registry.LocalMachine.OpenSubKey("Software", True)
        End If


        Try
            key = key.CreateSubKey(subKey)
        Catch ex As Exception
            If (Reactivate_Type_of_user = 0) Then
                key = Registry.CurrentUser.OpenSubKey("Software\" & subKey, True)
                key.SetValue("UType", EncryptJustMeBoth(gWinPwd, CStr(0)))
            ElseIf (Reactivate_Type_of_user = 1) Then
                key = Registry.LocalMachine.OpenSubKey("Software\" & subKey, True)
                key.SetValue("UType", EncryptJustMeBoth(gWinPwd, CStr(1)))
            End If

        End Try
        Dim CompID_Java As String = Nothing
        Try
            CompID_Java = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
        Catch ex As Exception
            CompID_Java = " "
        End Try
        key.SetValue("CompID", CompID_Java)

        Dim FUID_Java As String = Nothing
        Try
            FUID_Java = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString)
        Catch ex As Exception
            FUID_Java = " "
        End Try

        key.SetValue("FUID", FUID_Java)


        Dim VolumeSerial_Java As String = Nothing
        Try
            VolumeSerial_Java = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            VolumeSerial_Java = " "
        End Try
        key.SetValue("RFID", VolumeSerial_Java)


        Try
            WID_Java = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception

        End Try
        key.SetValue("WID", WID_Java)

        key.SetValue("KAID", "L23I56E467CV")

        Try
            Dim GetSystemdate As CurrentDate
            GetSystemdate.Day = Date.Now.Day.ToString
            GetSystemdate.Month = Date.Now.Month.ToString
            GetSystemdate.Year = Date.Now.Year.ToString

            GetSystemdate.Day = EncryptJustMeBoth(gWinPwd, GetSystemdate.Day)
            GetSystemdate.Month = EncryptJustMeBoth(gWinPwd, GetSystemdate.Month)
            GetSystemdate.Year = EncryptJustMeBoth(gWinPwd, GetSystemdate.Year)

            key.SetValue("UserSettings", GetSystemdate.Day)
            ''************************************************************************
            key.SetValue("operatingsystem", GetSystemdate.Month)
            ''************************************************************************
            key.SetValue("GUID", GetSystemdate.Year)

        Catch ex As Exception

        End Try

        Try
            key.SetValue("WPPS", getMACAddEncrypt_Java)
        Catch ex As Exception

        End Try
        Try
            Change_END_Value_After_Activation_Functions()
        Catch ex As Exception

        End Try
        '**********    Update UType in Registry
        If (Reactivate_Type_of_user = 0) Then
            key.SetValue("UType", EncryptJustMeBoth(gWinPwd, CStr(0)))
        ElseIf (Reactivate_Type_of_user = 1) Then
            key.SetValue("UType", EncryptJustMeBoth(gWinPwd, CStr(1)))
        End If

        '************    If user is 1 Delete the Key in Current user and Create using Local Machine Value    *********************
        If (Reactivate_Type_of_user = 1) Then
            Try
                Registry.CurrentUser.DeleteSubKey("Software\WinCAAT\Java", True)
                CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
            Catch ex As Exception
                CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
            End Try
        End If
        '##################################################################################################################################

        Dim Command_Java As String = Nothing

        Try
            Using con As New System.Data.OleDb.OleDbConnection(GetConnectionStringTree)
                con.Open()

                If Typeofuser = 1 Then
                    Command_Java = "Insert into [JAVA] (" & "[CompID]," & "[FUID]," & "[RFID]," & "[WID]," & "[WPPS]" & ") values (?,?,?,?,?)"

                ElseIf Typeofuser = 2 Then
                    Command_Java = "Update [JAVA] set [CompID] = ?, " & "[FUID] = ?," & "[RFID] = ?," & "[WID] = ?," & "[WPPS] = ? "
                End If

                Using cmd As New System.Data.OleDb.OleDbCommand(Command_Java, con)
                    cmd.Parameters.AddWithValue("@CompID", CompID_Java.Trim.ToString)
                    cmd.Parameters.AddWithValue("@FUID", FUID_Java.Trim.ToString)
                    cmd.Parameters.AddWithValue("@RFID", VolumeSerial_Java.Trim.ToString)
                    cmd.Parameters.AddWithValue("@WID", WID_Java.Trim.ToString)
                    cmd.Parameters.AddWithValue("@WPPS", getMACAddEncrypt_Java.ToString)
                    cmd.ExecuteNonQuery()
                End Using

                con.Close()
            End Using
        Catch ex As Exception

        End Try
        '*************        Registry Key Java Updation Completed()                 ***********************
    End Sub
    Private Shared Sub CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
        Dim subKey = "WinCAAT\Java"
        Try

            Dim registry As Microsoft.Win32.RegistryKey
            Dim User_RegisterLocalID1 = "WinCAAT\Java"
            Dim C1 As String = Nothing
            Dim C2 As String = Nothing
            Dim C3 As String = Nothing
            Dim C4 As String = Nothing
            Dim C5 As String = Nothing

            '*****************     Reading                               ****************************

            registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & User_RegisterLocalID1, False)

            C1 = registry.GetValue("UserSettings")
            C2 = registry.GetValue("operatingsystem")
            C3 = registry.GetValue("GUID")
            C4 = registry.GetValue("WPPS")
            C5 = registry.GetValue("UType")
            registry.Close()


            '*****************     Writing                               ****************************

            Dim registry_java As Microsoft.Win32.RegistryKey
            registry_java = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\" & subKey)
            registry_java.SetValue("UserSettings", C1)
            registry_java.SetValue("operatingsystem", C2)
            registry_java.SetValue("GUID", C3)
            registry_java.SetValue("WPPS", C4)
            registry_java.SetValue("UType", C5)
            registry_java.Close()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Change_END_Value_After_Activation_Functions()
        '****************************      Changing END Value after Activation Starts here    **************

        Dim getValue As String = Nothing
        Dim getValue_Temp As String = Nothing
        Dim values() As String
        Dim values1() As String
        Dim values_Temp() As String
        Dim values1_Temp() As String

        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", True)
        Try
            getValue = key.GetValue("END", 0)
        Catch ex As Exception

        End Try

        Try
            getValue_Temp = key.GetValue("WPPS", 0)

        Catch ex As Exception

        End Try

        Try
            If getValue <> Nothing Then

                Try
                    getValue = DecryprJustMeBoth_Global(gWinPwd, getValue)
                    values1 = getValue.Split("@"c)
                    getValue = values1(1).ToString
                    values = getValue.Split(","c)

                Catch ex As Exception
                    key.DeleteValue("END")
                    Exit Sub
                End Try
                Try
                    getValue_Temp = DecryprJustMeBoth_Global(gWinPwd, getValue_Temp)
                    values1_Temp = getValue_Temp.Split("@"c)
                    getValue_Temp = values1_Temp(1).ToString
                    values_Temp = getValue_Temp.Split(","c)

                Catch ex As Exception

                End Try

                Dim geCAAT As Boolean = False
                Dim eCAAT_2_7_Upgrade As Boolean = False
                Dim ecTemplate As Boolean = False
                Dim ecTemplate_2_7_Upgrade As Boolean = False
                Dim sCAAT As Boolean = False
                Dim ePort As Boolean = False
                Dim SID_eCAAT As Boolean = False
                Dim eCAAT_Pro As Boolean = False
                Dim ePort_Pro As Boolean = False
                Dim ecTemplate_Pro As Boolean = False
                Dim CMAAT_Pro As Boolean = False
                Dim sCAAT_Template As Boolean = False
                Dim SID_eCAAT_Pro As Boolean = False

                Dim Feature_String As String = Nothing

                If CBool(values_Temp(0)) Then
                    If CBool(values(0)) Then
                        geCAAT = True
                    Else
                        If Chk_eCAAT.Checked = True Then
                            geCAAT = True
                        End If
                    End If
                End If

                If CBool(values_Temp(2)) Then
                    If CBool(values(2)) Then
                        ecTemplate = True
                    Else
                        If Chk_ecTemplate.Checked = True Then
                            ecTemplate = True
                        End If
                    End If
                End If
                If CBool(values_Temp(6)) Then
                    If CBool(values(6)) Then
                        sCAAT = True
                    Else
                        If Chk_sCAAT.Checked = True Then
                            sCAAT = True
                        End If
                    End If
                End If
                If CBool(values_Temp(7)) Then
                    If CBool(values(7)) Then
                        eCAAT_Pro = True
                    Else
                        If Chk_eCAAT_Pro.Checked = True Then
                            eCAAT_Pro = True
                        End If
                    End If
                End If
                '*****************************************************************************
                If CBool(values_Temp(9)) Then
                    If CBool(values(9)) Then
                        ecTemplate_Pro = True
                    Else
                        If Chk_ecTemplate_Pro.Checked = True Then
                            ecTemplate_Pro = True
                        End If
                    End If
                End If
                If CBool(values_Temp(11)) Then
                    If CBool(values(11)) Then
                        sCAAT_Template = True
                    Else
                        If Chk_sCAAT_Template.Checked = True Then
                            sCAAT_Template = True
                        End If
                    End If
                End If
                Feature_String = geCAAT & "," & eCAAT_2_7_Upgrade & "," & ecTemplate & "," & ecTemplate_2_7_Upgrade & "," & SID_eCAAT & "," & ePort & "," & sCAAT & "," & eCAAT_Pro & "," & ePort_Pro & "," & ecTemplate_Pro & "," & CMAAT_Pro & "," & sCAAT_Template & "," & SID_eCAAT_Pro

                Dim gecEncryptMAC As String = Nothing
                gecEncryptMAC = cHardware.GetMACAddress.Trim.ToString & "@" & Feature_String
                gecEncryptMAC = EncryptJustMeBoth_Global(gWinPwd, gecEncryptMAC)

                key.SetValue("END", gecEncryptMAC)
                key.Close()
            End If

        Catch ex As Exception
            key.DeleteValue("END")
        End Try

        '****************************      Changing END Value after Activation Ends here    **************
    End Sub

    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim WithKeyto3DES As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim WithKeyto3DESver As New Encryption.Data
            WithKeyto3DESver.Hex = pTextToEncrypt
            Dim gwinpwd_SymmetricKey As Encryption.Data
            gwinpwd_SymmetricKey = WithKeyto3DES.Decrypt(WithKeyto3DESver, New Encryption.Data(gwinpwd))
            Return gwinpwd_SymmetricKey.Text
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If
        If pTextToEncrypt.Trim.Length = 0 Then Return String.Empty
        Dim valuetoencrypt As New Encryption.Data(gwinpwd)
        Dim WithKeyto3DES As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim WithKeyto3DESver As Encryption.Data
        WithKeyto3DESver = WithKeyto3DES.Encrypt(New Encryption.Data(pTextToEncrypt), valuetoencrypt)
        Return WithKeyto3DESver.ToHex
    End Function

#End Region

    Private Sub Chk_eCAAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_eCAAT.CheckedChanged
        If Chk_eCAAT.Checked = True Then

            '***********            Validation process                   ********************************
            Dim query As String = Nothing
            Dim reader As System.Data.SqlClient.SqlDataReader
            Dim No_of_Days_License As String = Nothing
            Dim Activation_GeneratedDate As Date
            Dim SerialNo_NumericKey As String = Nothing

            Dim Expiry_date As Date
            Dim Current_Date As Date

            query = "select SerialNoKey_MST_eCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@MinutesToAdd,GETDATE()) from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_eCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
            Dim License_Found As Boolean = False
            Using connection As New SqlConnection(CRM_Connection_String)
                connection.Open()
                Using command As New SqlCommand(query, connection)
                    command.Parameters.AddWithValue("@MinutesToAdd", Time_2_add_For_server)
                    command.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                    reader = command.ExecuteReader()
                    While reader.Read()
                        Activation_GeneratedDate = reader(0)
                        SerialNo_NumericKey = reader(1)
                        No_of_Days_License = reader(2)
                        Expiry_date = reader(3)
                        Current_Date = reader(4)
                        License_Found = True
                    End While
                    reader.Close()
                End Using
                connection.Close()
            End Using



            If Not License_Found OrElse Current_Date.Date > Expiry_date.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_eCAAT.Checked = False
                Exit Sub
            End If
            If DateAndTime.Now.Date <> Current_Date.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_eCAAT.Checked = False
                Exit Sub
            End If

            '*************           Validation Process Ends here       ******************************************

        Else

        End If
    End Sub

    Private Sub Chk_TCAAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_TCAAT.CheckedChanged
        If Chk_TCAAT.Checked = True Then

            '***********            Validation process                   ********************************
            Dim query As String = Nothing
            Dim reader As System.Data.SqlClient.SqlDataReader
            Dim No_of_Days_License As String = Nothing
            Dim Activation_GeneratedDate As Date
            Dim SerialNo_NumericKey As String = Nothing

            Dim Expiry_date As Date
            Dim Current_Date As Date

            query = "select SerialNoKey_MST_TCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@MinutesToAdd,GETDATE()) from SerialNoKey_MST_TCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_TCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
            Dim License_Found As Boolean = False
            Using connection As New SqlConnection(CRM_Connection_String)
                connection.Open()
                Using command As New SqlCommand(query, connection)
                    command.Parameters.AddWithValue("@MinutesToAdd", Time_2_add_For_server)
                    command.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                    reader = command.ExecuteReader()
                    While reader.Read()
                        Activation_GeneratedDate = reader(0)
                        SerialNo_NumericKey = reader(1)
                        No_of_Days_License = reader(2)
                        Expiry_date = reader(3)
                        Current_Date = reader(4)
                        License_Found = True
                    End While
                    reader.Close()
                End Using
                connection.Close()
            End Using

            If Not License_Found OrElse Current_Date.Date > Expiry_date.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_TCAAT.Checked = False
                Exit Sub
            End If
            If DateAndTime.Now.Date <> Current_Date.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_TCAAT.Checked = False
                Exit Sub
            End If


        Else

        End If
    End Sub
End Class
End Namespace
