Imports System.ComponentModel
Imports System.Text
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports System.IO
Imports System.Security
Imports System.Runtime.InteropServices
Imports System.Math
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.String
Imports System.Management
Imports System.Text.RegularExpressions
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Object
Imports System.Net.Mail


Namespace WinCAAT
Partial Public Class Frm_SurrenderLicense
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Surrender_Click(sender As Object, e As EventArgs) Handles Btn_Surrender.Click
        Try
            Dim App_Name As String = Nothing
            Dim obj_Details As String = Nothing
            Dim Skey As String = Nothing
            Dim CustomerID As String = Nothing
            Dim u As Integer = 0
            If Surrender_From_Which_Tab = 1 Then 'eCAAT
                App_Name = "eCAAT"
            ElseIf Surrender_From_Which_Tab = 3 Then 'Auto eCAAT
                App_Name = "Auto eCAAT"
            ElseIf Surrender_From_Which_Tab = 7 Then 'sCAAT
                App_Name = "sCAAT"
            ElseIf Surrender_From_Which_Tab = 8 Then 'eCAAT Pro
                App_Name = "eCAAT Pro"
            ElseIf Surrender_From_Which_Tab = 10 Then 'Auto eCAATPro
                App_Name = "Auto eCAATPro"
            ElseIf Surrender_From_Which_Tab = 12 Then 'Auto S-CAAT
                App_Name = "Auto S-CAAT"
            End If
            If Chk_eCAAT.Checked = False And Chk_ecTemplate.Checked = False And Chk_sCAAT.Checked = False And Chk_eCAAT_Pro.Checked = False And Chk_ecTemplatePro.Checked = False And Chk_sCTemplate.Checked = False Then
                EndProgressBar()
                MessageBox.Show("No modules selected to Surrender", App_Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If MessageBox.Show("Are you sure you want to surrender selected modules? " & vbCrLf & Reg_CustomersCount & " user(s) allocated to use this license in this system. Please click Yes to continue.", App_Name, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                For rr As Integer = 0 To 12
                    If rr = 0 And Chk_eCAAT.Checked = True Then
                        u = u + 1
                        If Surrendering_Logic("SerialNoKey_MST_eCAAT", "Software\WinCAAT\Java_e", "Java_e", "eCAAT", rr) = False Then
                            EndProgressBar()
                            MessageBox.Show("Specified Serial Number " & ControlChars.Quote & Me.Txt_16DigitSerialNumber.Text & ControlChars.Quote & " is not valid.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf rr = 1 And Chk_TCAAT.Checked = True Then
                    ElseIf rr = 2 And Chk_ecTemplate.Checked = True Then
                        u = u + 1
                        If Surrendering_Logic("SerialNoKey_MST_eCTemplate", "Software\WinCAAT\Java_CE", "Java_CE", "Auto eCAAT", rr) = False Then
                            EndProgressBar()
                            MessageBox.Show("Specified Serial Number " & ControlChars.Quote & Me.Txt_16DigitSerialNumber.Text & ControlChars.Quote & " is not valid.", "Auto eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf rr = 3 And Chk_eCAATBI.Checked = True Then
                    ElseIf rr = 4 And Chk_eCAATTS.Checked = True Then
                    ElseIf rr = 5 And Chk_TcTemplate.Checked = True Then
                    ElseIf rr = 6 And Chk_sCAAT.Checked = True Then
                        u = u + 1
                        If Surrendering_Logic("SerialNoKey_MST_sCAAT", "Software\WinCAAT\Java_S", "Java_S", "sCAAT", rr) = False Then
                            EndProgressBar()
                            MessageBox.Show("Specified Serial Number " & ControlChars.Quote & Me.Txt_16DigitSerialNumber.Text & ControlChars.Quote & " is not valid.", "S-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf rr = 7 And Chk_eCAAT_Pro.Checked = True Then 'Added in V 18.2
                        u = u + 1
                        If Surrendering_Logic("SerialNoKey_MST_eCAAT_Pro", "Software\WinCAAT\Java_eP", "Java_eP", "eCAAT Pro", rr) = False Then
                            EndProgressBar()
                            MessageBox.Show("Specified Serial Number " & ControlChars.Quote & Me.Txt_16DigitSerialNumber.Text & ControlChars.Quote & " is not valid.", "eCAAT Pro", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf rr = 8 And Chk_TCAAT_Pro.Checked = True Then 'Added in V 18.2
                    ElseIf rr = 9 And Chk_ecTemplatePro.Checked = True Then
                        u = u + 1
                        If Surrendering_Logic("SerialNoKey_MST_eCTemplate_pro", "Software\WinCAAT\Java_CEP", "Java_CEP", "Auto eCAATPro", rr) = False Then
                            EndProgressBar()
                            MessageBox.Show("Specified Serial Number " & ControlChars.Quote & Me.Txt_16DigitSerialNumber.Text & ControlChars.Quote & " is not valid.", "Auto eCAATPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf rr = 10 And Chk_TcTemplatePro.Checked = True Then
                    ElseIf rr = 11 And Chk_sCTemplate.Checked = True Then
                        u = u + 1
                        If Surrendering_Logic("SerialNoKey_MST_SCTemplate", "Software\WinCAAT\Java_SCT", "Java_SCT", "Auto S-CAAT", rr) = False Then
                            EndProgressBar()
                            MessageBox.Show("Specified Serial Number " & ControlChars.Quote & Me.Txt_16DigitSerialNumber.Text & ControlChars.Quote & " is not valid.", "Auto S-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf rr = 12 And Chk_GSTCAAT.Checked = True Then
                    End If
                Next
                Try 'Added in V 19.1 New Surrender Logic
                    If Modules_Available_for_Skey = u Then
                        Using Connection_on_CRM As New SqlConnection(CRM_Connection_String)
                            Connection_on_CRM.Open()
                            Dim Deleting_from_CRM_table As String = "Delete from Registered_eCAATFamily_Users where Generated_SerialNo = '" & VB.Replace(Global_serialNumber, "'", "''") & "' and Skey_ID = '" & VB.Replace(Reg_Skey, "'", "''") & "' and Cust_ID = '" & VB.Replace(Reg_CustID, "'", "''") & "' "
                            Using Sqlquery_to_CRM As New SqlCommand(Deleting_from_CRM_table)
                                Sqlquery_to_CRM.Connection = Connection_on_CRM
                                Sqlquery_to_CRM.ExecuteNonQuery()
                            End Using
                            Try
                                Insert_Update_Delete_Query_for_Azure_Database(Deleting_from_CRM_table, "Registered_eCAATFamily_Users", False) '##FOR_SQL_TO_SQL_DB SYNC
                            Catch ex As Exception
                            End Try
                            Connection_on_CRM.Close()
                        End Using
                    End If
                Catch ex As Exception
                End Try
                Try
                    Dim appProcesses As Process() = Process.GetProcessesByName("EXCEL")
                    If appProcesses.Length > 0 Then
                        For Each p As Process In appProcesses
                            p.Kill()
                        Next p
                    End If
                Catch ex As Exception
                End Try
                Try
                    If My.Computer.Network.IsAvailable = True Then
                        If Check_With_Server_For_License_Expiry_Date() = True Then
                        End If
                    Else
                        If Offline_verification_for_exe_Logic() = True Then
                        End If
                    End If
                Catch ex As Exception
                End Try
                MessageBox.Show("You have successfully surrendered your license.", App_Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
                If Chk_Open_Excel.Checked = True Then 'Added on 22.Feb.2024
                    Try
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")
                    Catch ex As Exception
                    End Try
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            EndProgressBar()
            ClosegREConnString_CRM()
            Exit Sub
        End Try
        EndProgressBar()
        Me.Close()
    End Sub

    Private Function Surrendering_Logic(ByVal Query_From_Which_Table As String, ByVal Registry_Key_To_Delete As String, ByVal Tree_db_Table_to_Delete As String, ByVal Message_Text As String, ByVal WPPS_Setting As Integer) As Boolean
        OpengREConnString_CRM()
        Dim tReg_SCNum As Integer = 0
        Dim fetchCtGrp_Locale_No As Integer = 0
        Dim Reg_CustID As String = Nothing
        Dim fetchCtGrp_Serial_No As String = Nothing

        gQrySQL = "Select [Generated_SerialNo],[Sc_No],[Cust_ID] from " & Query_From_Which_Table & " where [Generated_SerialNo]=@0 and [Activation_status]=1 and [Surrender_Status] = 0 "
        SQLCmd = New SqlCommand(gQrySQL, SQLDBConn)
        SQLCmd.Parameters.AddWithValue("@0", Global_serialNumber)
        SQLDr = SQLCmd.ExecuteReader
        Do While SQLDr.Read()
            tReg_SCNum = tReg_SCNum + 1
            fetchCtGrp_Serial_No = SQLDr(0)
            fetchCtGrp_Locale_No = SQLDr(1)
            Reg_CustID = SQLDr(2).ToString
        Loop
        SQLDr.Close()
        SQLCmd.Cancel()
        Dim Sys_ADD_IP As String
        Dim Surrender_pub_ip_addr As String
        Dim Sys_Hostname As String
        Dim valuee As String
        Dim ex_Host As Exception
        Try
            Sys_Hostname = System.Net.Dns.GetHostName()
            Sys_ADD_IP = System.Net.Dns.GetHostByName(Sys_Hostname).AddressList(0).ToString()
        Catch ex_Host
            Sys_ADD_IP = ""
        End Try
        Try
            valuee = (New Net.WebClient).DownloadString(My.Settings.Public_IP_Url)
            valuee = (New System.Text.RegularExpressions.Regex("\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}")).Matches(valuee)(0).ToString()
            Surrender_pub_ip_addr = valuee
        Catch
            Surrender_pub_ip_addr = ""
        End Try
        Dim reg As RegistryKey = Nothing
        If tReg_SCNum <> 0 Then
            If fetchCtGrp_Serial_No = Global_serialNumber.TrimStart().TrimEnd() Then
            Else
                Return False
            End If
            gQrySQL = Nothing
            gQrySQL = "Update " & Query_From_Which_Table & " set [Surrender_Status] = 1,[UType] = NULL  where [Sc_No]='" & fetchCtGrp_Locale_No & "' and [Generated_SerialNo] = '" & VB.Replace(Global_serialNumber, "'", "''") & "'"
            SQLCmd = New SqlCommand(gQrySQL, SQLDBConn)
            SQLCmd.ExecuteNonQuery()
            Try ' ## SQL TO SQL IN AZURE DB
                Insert_Update_Delete_Query_for_Azure_Database(gQrySQL, Query_From_Which_Table, False)
            Catch ex As Exception
            End Try
            gQrySQL = Nothing
            gQrySQL = "Insert Into [WinCAAT_TrackSurrender_New_Logic] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Application_Type],[Surrender_Requested_Date],[Reason],[Surrender_Act_Status],[Sur_Sys_Ip_address],[Sur_Pub_Ip_address]) values  ('" & fetchCtGrp_Locale_No & "','" & VB.Replace(Reg_CustID, "'", "''") & "','" & VB.Replace(fetchCtGrp_Serial_No, "'", "''") & "','" & Message_Text & "',DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),'" & VB.Replace(Txt_Reason.Text, "'", "''") & "',0,'" & Sys_ADD_IP & "','" & Surrender_pub_ip_addr & "')"
            SQLCmd = New SqlCommand(gQrySQL, SQLDBConn)
            SQLCmd.ExecuteNonQuery()
            Try
                gQrySQL = "Insert Into [WinCAAT_TrackSurrender_New_Logic] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Application_Type],[Surrender_Requested_Date],[Reason],[Surrender_Act_Status],[Sur_Sys_Ip_address],[Sur_Pub_Ip_address]) values  ('" & fetchCtGrp_Locale_No & "','" & VB.Replace(Reg_CustID, "'", "''") & "','" & VB.Replace(fetchCtGrp_Serial_No, "'", "''") & "','" & Message_Text & "',DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),'" & VB.Replace(Txt_Reason.Text, "'", "''") & "',0,'" & Sys_ADD_IP & "','" & Surrender_pub_ip_addr & "')"
                Insert_Update_Delete_Query_for_Azure_Database(gQrySQL, "WinCAAT_TrackSurrender_New_Logic", False)
            Catch ex As Exception
            End Try
            Dim USRtVal As String = Nothing
            Dim CompIDVal As String = Nothing
            Dim FollowupIDVal As String = Nothing
            Dim RFIDVal As String = Nothing
            Try
                If Type_of_user = 0.0 Then
                    reg = Registry.CurrentUser.OpenSubKey(Registry_Key_To_Delete, True)
                ElseIf Type_of_user = 1.0 Then
                    reg = Registry.LocalMachine.OpenSubKey(Registry_Key_To_Delete, True)
                End If
                USRtVal = reg.GetValue("Yahoo", "0")
                CompIDVal = reg.GetValue("CompID", "0")
                FollowupIDVal = reg.GetValue("FUID", "0")
                RFIDVal = reg.GetValue("RFID", "0")
                reg.Close()
            Catch ex As Exception
                If reg IsNot Nothing Then reg.Close()
            End Try
            Try
                If Type_of_user = 0.0 Then
                    Registry.CurrentUser.DeleteSubKey(Registry_Key_To_Delete, True)
                ElseIf Type_of_user = 1.0 Then
                    Registry.LocalMachine.DeleteSubKey(Registry_Key_To_Delete, True)
                End If
                Update_MicrosoftWave2xl(Tree_db_Table_to_Delete)
            Catch ex As Exception
            End Try
            Try
                Update_WPPS_Status_After_Surrender_Plan(WPPS_Setting)
            Catch ex As Exception
            End Try
            Try
                Delete_Treedb_Details_On_surrender(Tree_db_Table_to_Delete, USRtVal, CompIDVal, FollowupIDVal, RFIDVal)
            Catch ex As Exception
            End Try
            ClosegREConnString_CRM()
            Return True
        Else
            ClosegREConnString_CRM()
            Return False
        End If
    End Function

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If Len(Me.TextBox1.Text) = 3 Then
            TextBox2.Focus()
        Else
        End If
    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        If Len(Me.TextBox2.Text) = 3 Then
            TextBox3.Focus()
        Else
        End If
    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        If Len(Me.TextBox3.Text) = 3 Then
            TextBox4.Focus()
        Else
        End If
    End Sub

    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress
        If Len(Me.TextBox4.Text) = 3 Then
            Txt_Reason.Focus()
        Else
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Clear_Click(sender As Object, e As EventArgs) Handles Btn_Clear.Click
        Me.Txt_ClientName.Text = Nothing
        Me.TextBox1.Text = Nothing : Me.TextBox2.Text = Nothing : Me.TextBox3.Text = Nothing : Me.TextBox4.Text = Nothing
        Me.Txt_16DigitSerialNumber.Text = Nothing
        Me.Txt_Reason.Text = Nothing
    End Sub

    Private Function GetConnectionString_CRM() As String
        Dim TMPConnStr As String = Nothing
        If TMPConnStr = Nothing Then
            TMPConnStr = CRM_Connection_String
            Return TMPConnStr
        Else
            Return TMPConnStr
        End If
    End Function

    Private Sub OpengREConnString_CRM()
        gWinUn_CRM = "crm_user"
        gWinPwd_CRM = "CRM_PASSWORD_PLACEHOLDER"
        SQLDBConn = New SqlConnection
        SQLDBConn.ConnectionString = GetConnectionString_CRM()
        If SQLDBConn.State = ConnectionState.Open Then
            SQLDBConn.Close()
            SQLDBConn.Open()
        ElseIf SQLDBConn.State = ConnectionState.Closed Then
            SQLDBConn.Open()
        End If
    End Sub
    Private Sub ClosegREConnString_CRM()
        If SQLDBConn IsNot Nothing AndAlso SQLDBConn.State = ConnectionState.Open Then
            SQLDBConn.Close()
        End If
    End Sub
    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Dim vals As String = Nothing
        Try
            Dim oSym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)

            Dim oData As New Encryption.Data()
            Dim Key As Encryption.Data
            oData.Hex = pTextToEncrypt
            Key = oSym.Decrypt(oData, New Encryption.Data(gwinpwd))
            vals = Key.Text
        Catch
            vals = Nothing
        End Try
        Return vals
    End Function
    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If
        If pTextToEncrypt.Trim.Length = 0 Then Return String.Empty
        Dim oKey As New Encryption.Data(gwinpwd)
        Dim oSym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Return oSym.Encrypt(New Encryption.Data(pTextToEncrypt), oKey).ToHex()
    End Function

    Private Sub Txt_16DigitSerialNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress

        If Len(Me.Txt_16DigitSerialNumber.Text) = 4 Then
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

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SurrenderLicense.htm")
    End Sub
    Private Sub CreateRegKeys(ByVal gwinpwd As String)
        Try
            Dim extracted As CurrentDate
            extracted.Day = DateTime.Now.Day.ToString
            extracted.Month = DateTime.Now.Month.ToString
            extracted.Year = DateTime.Now.Year.ToString

            extracted.Day = EncryptJustMeBoth(gwinpwd, extracted.Day)
            extracted.Month = EncryptJustMeBoth(gwinpwd, extracted.Month)
            extracted.Year = EncryptJustMeBoth(gwinpwd, extracted.Year)

            Dim Key As Microsoft.Win32.RegistryKey
            Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            Key = Key.CreateSubKey(kstrRegSubKeyName)
            Key.SetValue("UserSettings", extracted.Day)
            Key.SetValue("operatingsystem", extracted.Month)
            Key.SetValue("GUID", extracted.Year)
            Key.SetValue("KAID", "EC0001P131C3A37")
            Key.Close()
        Catch
        End Try
    End Sub
    Private Sub Update_WPPS_Status_After_Surrender_Plan(ByVal App_Type As Integer)
        Dim Key As Microsoft.Win32.RegistryKey
        Try
            Dim Reg_App_Name As String = Nothing
            If Type_of_user = 0.0 Then
                Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & kstrRegSubKeyName, True) ' For local User
            ElseIf Type_of_user = 1.0 Then
                Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & kstrRegSubKeyName, True) ' For AdminUser
            End If
            Reg_App_Name = Key.GetValue("WPPS", "0")
            Reg_App_Name = DecryprJustMeBoth(gWinPwd, Reg_App_Name)
            Dim STR() As String
            STR = Reg_App_Name.Split("@")
            Reg_App_Name = STR(1).ToString
            Dim strs() As String = Reg_App_Name.Split(",")
            Dim count As Integer = strs.Count
            For ii As Integer = 0 To count
                If ii = App_Type Then
                    strs(ii) = False
                End If
            Next
            Dim wpps_values_string As String = strs(0) & "," & strs(1) & "," & strs(2) & "," & strs(3) & "," & strs(4) & "," & strs(5) & "," & strs(6) & "," & strs(7) & "," & strs(8) & "," & strs(9) & "," & strs(10) & "," & strs(11) & "," & strs(12)
            If Surrender_and_Uninstall_function = True Then
            Else
                If wpps_values_string = "False,False,False,False,False,False,False,False,False,False,False,False,False" Then
                Else
                    GoTo Only_Surrender_logic2
                End If
            End If
            Try
                If Type_of_user = 0.0 Then
                    Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                ElseIf Type_of_user = 1.0 Then
                    Registry.LocalMachine.DeleteSubKeyTree("Software\WinCAAT", True)
                    Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                End If
            Catch ex As Exception
            End Try
            Try
                If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb") Then
                    System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb")
                End If
            Catch ex As Exception
                Try
                    System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb")
                Catch ex1 As Exception
                    Dim SQLDBConn As New OleDbConnection
                    SQLDBConn.ConnectionString = GetConnectionStringTree()
                    SQLDBConn.Open()
                    gQrySQL = "Delete * from [LIC]"
                    Dim SQLCmd As New OleDbCommand(gQrySQL, SQLDBConn)
                    SQLCmd.ExecuteNonQuery()
                    SQLCmd.Cancel()
                    SQLDBConn.Close()
                End Try
                EndProgressBar()
            End Try
            Exit Try
Only_Surrender_logic2:
            Dim hw_idnt As String = Nothing
            hw_idnt = cHardware.GetMACAddress().Trim.ToString & "@" & wpps_values_string
            Key.SetValue("WPPS", EncryptJustMeBoth(gWinPwd, hw_idnt))

            Key.Close()
            Try
                Update_WPPS_in_Currentuser(hw_idnt)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
