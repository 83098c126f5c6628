Imports Microsoft.Win32

Namespace WinCAAT
Partial Public Class Class_exe_Loading

    ''' <summary>
    ''' Demo licence moved to partly changed hardware (Frm_Main_Licensing holds the older copy):
    ''' for the licence key and each module key (Java, Java_e, _T, _ce, _IB, _ST) whose stored ids
    ''' match exactly three of this system's four ids, the stored ids are replaced by this system's;
    ''' in the Java key the WPPS value then gets this system's MAC address in front of its flags.
    ''' Needs Get_System_requirements_DEMO to have run. HKLM keys open read-only, so for all-users
    ''' installs the writes fail and nothing changes, as in the older copy.
    ''' </summary>
    Private Shared Sub Step_1_Fetch_System_Requirements_From_Registry_DEMO()
        Available_Registry_Folders.Clear()
        For Each keyName As String In {"Java", "Java_e", "Java_T", "Java_ce", "Java_IB", "Java_ST"}
            Try
                Dim regKey As RegistryKey = Nothing
                If Identify_Loc_Current_User = 0 Then
                    regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\" & keyName, True)
                ElseIf Identify_Loc_Current_User = 1 Then
                    regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\" & keyName, False)
                End If
                Dim Cnt_i As Integer = 0
                If DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("CompID")) = Migration_System_Mother_Board_DEMO Then Cnt_i += 1
                If DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("FUID")) = Migration_System_Processor_ID_DEMO Then Cnt_i += 1
                If DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("WID")) = Migration_System_MAC_Address_DEMO Then Cnt_i += 1
                If DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("RFID")) = Migration_System_VolumeSerial_DEMO Then Cnt_i += 1
                If Cnt_i = 3 Then
                    Try
                        Dim WPPS_Data As String = Nothing
                        If keyName = "Java" Then
                            Dim WPPS_Reg As String = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("WPPS", "0"))
                            WPPS_Data = cHardware.GetMACAddress.Trim & "@" & WPPS_Reg.Split("@"c)(1)
                        End If
                        regKey.SetValue("CompID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                        regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                        regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                        regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))
                        If WPPS_Data IsNot Nothing Then regKey.SetValue("WPPS", EncryptJustMeBoth_Global(gWinPwd, WPPS_Data))
                    Catch ex As Exception
                    End Try
                End If
                regKey.Close()
            Catch ex As Exception
            End Try
        Next
    End Sub

End Class
End Namespace
