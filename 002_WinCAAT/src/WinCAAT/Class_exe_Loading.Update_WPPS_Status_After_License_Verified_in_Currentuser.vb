' Records license state for the current user under HKCU Software\WinCAAT\Java, keeping each stored
' value in the form returned by EncryptJustMeBoth_Global with gWinPwd. One helper stores the
' machine MAC joined to a caller-supplied string as the WPPS value. The update method joins
' thirteen product status flags into a comma list. If every flag is False it deletes the WinCAAT
' tree instead. Otherwise it stores the MAC joined to the flag list, the date parts and four
' migration hardware values, taking the date from the shared My_ServerDate.
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Management
Imports System
Imports System.Security.Principal


Namespace WinCAAT
Partial Public Class Class_exe_Loading


    ''' <summary>
    ''' Read only by the update method for its stored day, month and year; DateTime.Now is used only
    ''' if that read throws.
    ''' </summary>
    Private Shared My_ServerDate As DateTime

    ''' <summary>
    ''' Stores MAC@WPPS_Content as the WPPS value. The MAC passes through EncryptJustMeBoth_Global
    ''' once on its own, then again as part of the joined string.
    ''' </summary>
    Private Shared Sub Create_Notepad_file_in_WinCAAT_Location_for_WPPS(ByVal WPPS_Content As String)

        Dim WPPS_MAC As String
        Dim WPPS_MAC_WPPS_Content As String
        Dim CaatSubKeyPath As String
        Dim key As Microsoft.Win32.RegistryKey

        Try
            WPPS_MAC = Nothing
            Dim macAddresses = cHardware.GetMACAddress().Trim().ToString()
            WPPS_MAC = macAddresses


            WPPS_MAC = Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, WPPS_MAC)

        Catch exp As Exception
            ' A single space keeps the later join working when the MAC lookup or its transform
            ' throws.
            WPPS_MAC = " "
        End Try


        WPPS_MAC_WPPS_Content = Nothing

        Try
            ' For a MAC result M and content C, the string is M@C before the second pass.
            WPPS_MAC_WPPS_Content = WPPS_MAC + "@" + WPPS_Content

            WPPS_MAC_WPPS_Content = Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, WPPS_MAC_WPPS_Content)

        Catch exp As Exception

        End Try


        CaatSubKeyPath = "WinCAAT\Java"
        ' The key is opened writable so that SetValue can change it.
        key = Registry.CurrentUser.OpenSubKey("Software\" + CaatSubKeyPath, True)
        key.SetValue("WPPS", WPPS_MAC_WPPS_Content)
        key.Close()


    End Sub

    Private Shared Sub Update_WPPS_Status_After_License_Verified_in_Currentuser()

        Try

            Dim CaatSubKeyPath As String
            Dim key As Microsoft.Win32.RegistryKey
            Dim WPPS As String

            WPPS = Nothing
            CaatSubKeyPath = "WinCAAT\Java"
            key = Registry.CurrentUser.OpenSubKey("Software\" + CaatSubKeyPath, True)
            ' Fixed order of thirteen flags; CStr of a Boolean gives "True" or "False". For
            ' example, if only TCAAT_Status_Server is True, the list starts "False,True,False".
            WPPS = CStr(eCAAT_Status_server) + "," + CStr(TCAAT_Status_Server) + "," + CStr(eC_Template_Status_Server) + "," +
                CStr(eCAAT_BI_Status_server) + "," + CStr(eCAAT_TS_Status_Server) + "," + CStr(TC_Template_Status_Server) + "," +
                CStr(SCAAT_Status_server) + "," + CStr(eCAATPro_Status_server) + "," + CStr(TCAATPro_Status_Server) + "," +
                CStr(eC_TemplatePro_Status_Server) + "," + CStr(TC_TemplatePro_Status_Server) + "," + CStr(SC_Template_Status_Server) + "," + CStr(GSTCAAT_Status_Server)

            ' Only the exact all-False list of thirteen entries takes this branch; any True flag
            ' leads to the store branch.
            If WPPS = "False,False,False,False,False,False,False,False,False,False,False,False,False" Then

                Try
                    ' A value of 1 deletes the tree under HKLM, and only for a process in the
                    ' Administrators role. A value of 0 deletes it under HKCU, and any other value
                    ' deletes nothing. Errors here are swallowed.
                    If Activation_Global_Variables.Identify_Loc_Current_User = 1 Then
                        Dim identity As WindowsIdentity = WindowsIdentity.GetCurrent()

                        Dim principal As WindowsPrincipal = New WindowsPrincipal(identity)

                        Dim isAdmin As Boolean = principal.IsInRole(WindowsBuiltInRole.Administrator)
                        If isAdmin = True Then
                            Registry.LocalMachine.DeleteSubKeyTree("Software\WinCAAT", True)
                        End If
                    ElseIf Activation_Global_Variables.Identify_Loc_Current_User = 0 Then
                        Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)

                    End If
                Catch exp As Exception

                End Try


            Else

                Dim WPPS_MAC As String
                Dim WPPS_MAC_WPPS As String

                WPPS_MAC = Nothing
                Dim macAddresses = cHardware.GetMACAddress().Trim().ToString()
                WPPS_MAC = macAddresses

                ' Here the MAC is not transformed separately; only the whole joined string passes
                ' through EncryptJustMeBoth_Global.
                WPPS_MAC_WPPS = WPPS_MAC + "@" + WPPS

                key.SetValue("WPPS", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, WPPS_MAC_WPPS))

                Dim current_Date_Month_Year As CurrentDate


                Try
                    ' Each date part is kept as a string, for example "7", "3", "2024", before it
                    ' is transformed.
                    current_Date_Month_Year.Day = My_ServerDate.Day.ToString()
                    current_Date_Month_Year.Month = My_ServerDate.Month.ToString()
                    current_Date_Month_Year.Year = My_ServerDate.Year.ToString()

                Catch exp As Exception
                    current_Date_Month_Year.Day = DateTime.Now.Day.ToString()
                    current_Date_Month_Year.Month = DateTime.Now.Month.ToString()
                    current_Date_Month_Year.Year = DateTime.Now.Year.ToString()
                End Try


                ' Each part is transformed on its own and stored under its own value name below.
                current_Date_Month_Year.Day = Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, current_Date_Month_Year.Day)
                current_Date_Month_Year.Month = Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, current_Date_Month_Year.Month)
                current_Date_Month_Year.Year = Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, current_Date_Month_Year.Year)
                key.SetValue("UserSettings", current_Date_Month_Year.Day)
                key.SetValue("operatingsystem", current_Date_Month_Year.Month)
                key.SetValue("GUID", current_Date_Month_Year.Year)

                Try

                    ' If one of these four writes throws, the later ones are skipped, but the key
                    ' is still closed after the catch.
                    key.SetValue("CompID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Migration_System_Mother_Board_DEMO))
                    key.SetValue("FUID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Migration_System_Processor_ID_DEMO))
                    key.SetValue("WID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Migration_System_MAC_Address_DEMO))
                    key.SetValue("RFID", Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Migration_System_VolumeSerial_DEMO))
                Catch exp As Exception

                End Try
                key.Close()

            End If

        Catch exp As Exception

        End Try

    End Sub

End Class
End Namespace
