Imports Microsoft.Win32
Imports System
Imports System.Text
Imports System.Windows.Forms
Imports System.Object
Imports System.Security.Cryptography
Imports System.Media.SoundPlayer
Imports System.Collections
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


Namespace WinCAAT
Partial Public Class Class_exe_Loading
    Private Shared Sub Send_Email_from_Blocked_System_to_wincer_team(ByVal SerialKey As ArrayList, ByVal Softwares_Removed As String)
        Dim SerialKeys As String = Nothing
        For Each item In SerialKey
            SerialKeys += "," & item
        Next

        Dim frmEmail As String = "sales@solutions.example"
        Dim From_Address As New System.Net.Mail.MailAddress("SELVETEC Solutions4CAs" & " <" + frmEmail + ">")
        Dim emailBody As String = Nothing
        emailBody = emailBody & "Dear Support Team,"
        emailBody = emailBody & "<br /><br />The existing license has been removed from following system as the request to block license was done by autorised user"
        emailBody = emailBody & "<br />The information are provided below."
        emailBody = emailBody & "<br /><br />System Name : " & System.Environment.MachineName & "/" & System.Environment.UserName
        emailBody = emailBody & "<br />Serial Key : " + SerialKeys
        Try
            emailBody = emailBody & "<br />Software Name : " + Softwares_Removed
        Catch ex As Exception

        End Try
        Try
            If (System.Environment.Is64BitOperatingSystem) Then
                emailBody = emailBody + "<br />OS Used: " + My.Computer.Info.OSFullName + ":64bit"
            Else
                emailBody = emailBody + "<br />OS Used : " + My.Computer.Info.OSFullName + ":32bit"
            End If
        Catch ex As Exception
        End Try

        Dim LocalIP As String
        Dim PublicIP As String
        Dim IpAddLocal As String = Nothing
        Try
            Dim strHostName As String = System.Net.Dns.GetHostName()
            Dim iphe As System.Net.IPHostEntry = System.Net.Dns.GetHostByName(strHostName)
            IpAddLocal = iphe.AddressList(0).ToString
            LocalIP = IpAddLocal


        Catch ex As Exception
            LocalIP = ""
        End Try

        Dim pIP As String = Nothing
        Try
            Dim IP As New System.Net.WebClient()
            Dim Addr As String = IP.DownloadString(My.Settings.Public_IP_Url)
            Dim re As Text.RegularExpressions.Regex
            re = New Text.RegularExpressions.Regex("\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}")
            Addr = re.Matches(Addr)(0).ToString
            pIP = Addr
            PublicIP = pIP
        Catch ex As Exception
            PublicIP = ""
        End Try
        Try
            emailBody = emailBody & "<br />Local Ip Address: " + LocalIP
            emailBody = emailBody & "<br />Public IP Address : " + PublicIP
        Catch ex As Exception
        End Try
        Try
            emailBody = emailBody & "<br />Motherboard: " + Sys_MB
            emailBody = emailBody & "<br />Processor Id : " + Sys_PID
            emailBody = emailBody & "<br />Mac Address : " + Sys_Mac
            emailBody = emailBody & "<br />Volume Serial  : " + Sys_vol
            emailBody = emailBody & "<br />Time the registry got deleted  : " + Now
        Catch ex As Exception
        End Try

        emailBody = emailBody + "<br /><br /> Regards"
        emailBody = emailBody + "<br />Team Northwind"

        Try
            Using mail As New System.Net.Mail.MailMessage(frmEmail, "licensing@solutions.example")
                mail.Subject = "un-authorised usage of license "
                mail.Body = emailBody
                mail.IsBodyHtml = True

                Dim smtp As New System.Net.Mail.SmtpClient()
                smtp.Host = My.Settings.Smtp_Host


                smtp.EnableSsl = False
                Dim NetworkCred As New System.Net.NetworkCredential(frmEmail, "<SMTP_PASSWORD>")
                mail.From = From_Address
                mail.CC.Add(New System.Net.Mail.MailAddress("support@solutions.example"))
                smtp.UseDefaultCredentials = True
                smtp.Credentials = NetworkCred
                smtp.Port = My.Settings.Smtp_Port
                smtp.Send(mail)
            End Using

        Catch ex As Exception

        End Try
        WINCER_PF.processThread.Close()
    End Sub
    Private Shared Function Get_type_of_User() As String
        Dim Result As String = Nothing

        Dim gUserPwd As String = "WinCAAT\Java"
        Dim RegKey As Microsoft.Win32.RegistryKey
        RegKey = Registry.CurrentUser.OpenSubKey("Software\" & gUserPwd, True)
        Identify_Loc_Current_User = RegKey.GetValue("UType")
        Identify_Loc_Current_User = DecryprJustMeBoth_Global(gWinPwd, Identify_Loc_Current_User)
        If Identify_Loc_Current_User = 0 Then
            Result = 0
        ElseIf Identify_Loc_Current_User = 1 Then
            Result = 1
        End If
        Return Result
    End Function
    Private Shared Function Check_from_registry_for_Paid_or_Demo_License(ByVal ClientLableId As String) As Boolean
        Dim Code As String = Nothing
        Select Case ClientLableId
            Case "1"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_e", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try
            Case "2"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_T", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try
            Case "3"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_ce", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try

            Case "4"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_IB", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try

            Case "5"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_ST", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try

            Case "6"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CT", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try

            Case "7"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_S", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try

            Case "8"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_eP", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try

            Case "9"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_TP", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try

            Case "10"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CEP", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try


            Case "11"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CTP", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try

            Case "12"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_SCT", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try
            Case "14"
                Try
                    Code = Nothing
                    Dim rKey As Microsoft.Win32.RegistryKey
                    rKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_GSC", True)
                    Code = DecryprJustMeBoth_Global(gWinPwd, rKey.GetValue("DPID"))
                    rKey.Close()
                    If Code = "PAID" Then
                        Return True
                    ElseIf Code = "DEMO" Then
                        Return False
                    ElseIf Code = Nothing Then
                        Return True
                    End If

                Catch ex As Exception
                    Return True
                End Try
        End Select
    End Function
    Private Sub Check_for_the_serial_Key_Has_been_surrendered_for_Current_User_Issue_Logic()

        Try
            Step_1_Fetch_Digit16_From_Registry()

            For i = 0 To Digit16_ArrayList.Count - 1
                _After_Surrendering_Check_for_Modules_Activated_for_Specified_Serial_Number(Digit16_ArrayList(i))
            Next

            For y = 0 To Digit16_Demo_Arraylist.Count - 1
            Next
        Catch ex As Exception
        End Try
    End Sub


    Private Sub _After_Surrendering_Check_for_Modules_Activated_for_Specified_Serial_Number(ByVal _16_Digit_Key As String)
        Dim List_Has_Staus_True As ArrayList = New ArrayList
        Try
            Dim dR As SqlDataReader
            Dim sQuery As String = Nothing
            sQuery = "Select [eCAAT],[TallyMenu],[eC_Template],[eCAAT_BI],[eCAAT_TS],[TC_Template] from SerialNoKey_MST_New_Logic where Generated_SerialNo = @SerialNo" & " and [Activation_Status] = 1"
            Using sCon As New SqlConnection(CRM_Connection_String)
                sCon.Open()
                Using sCmd As New SqlCommand(sQuery, sCon)
                    sCmd.Parameters.AddWithValue("@SerialNo", If(_16_Digit_Key, ""))
                    dR = sCmd.ExecuteReader
                    While dR.Read()
                        If dR(0) = True Then
                            List_Has_Staus_True.Add("SerialNoKey_MST_eCAAT")
                        End If
                        If dR(1) = True Then
                            List_Has_Staus_True.Add("SerialNoKey_MST_TCAAT")
                        End If
                        If dR(2) = True Then
                            List_Has_Staus_True.Add("SerialNoKey_MST_eCTemplate")
                        End If
                        If dR(3) = True Then
                            List_Has_Staus_True.Add("SerialNoKey_MST_eCAAT_BI")
                        End If
                        If dR(4) = True Then
                            List_Has_Staus_True.Add("SerialNoKey_MST_eCAAT_TS")
                        End If
                        If dR(5) = True Then
                            List_Has_Staus_True.Add("SerialNoKey_MST_TCTemplate")
                        End If
                    End While
                    dR.Close()
                End Using
                sCon.Close()
            End Using
            If List_Has_Staus_True.Count > 0 Then
                For i = 0 To List_Has_Staus_True.Count - 1
                    If List_Has_Staus_True(i) = "SerialNoKey_MST_eCAAT" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_eCAAT", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    ElseIf List_Has_Staus_True(i) = "SerialNoKey_MST_TCAAT" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_TCAAT", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    ElseIf List_Has_Staus_True(i) = "SerialNoKey_MST_eCTemplate" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_eCTemplate", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    ElseIf List_Has_Staus_True(i) = "SerialNoKey_MST_eCAAT_BI" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_eCAAT_BI", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    ElseIf List_Has_Staus_True(i) = "SerialNoKey_MST_eCAAT_TS" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_eCAAT_TS", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    ElseIf List_Has_Staus_True(i) = "SerialNoKey_MST_TCTemplate" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_TCTemplate", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
End Namespace
