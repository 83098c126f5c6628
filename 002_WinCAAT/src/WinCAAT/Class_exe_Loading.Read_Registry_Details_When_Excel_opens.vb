' Checks the per-user registry license record when Excel opens and turns it into a list of module
' flags. Read_Registry_Details_When_Excel_opens opens HKCU\Software\WinCAAT\Java, decrypts the
' stored WPPS, UType and three date parts with gWinPwd, and compares the stored date with today.
' When the date differs, it runs a back-dating check and passes the stored flag list to
' License_Verified_For_the_Day_Logic_with_all_Modules. It then reads thirteen Is*_New_Logic
' globals back into the comma list held in WPPS_To_write_in_Registry and writes that list out.
' Offline_verification_for_exe_Logic blanks UserSettings, runs that reader and reports whether any
' flag came back True, while several failure paths delete the whole HKCU\Software\WinCAAT tree.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Management
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Namespace WinCAAT
Partial Public Class Class_exe_Loading
    ''' <summary>
    ''' Comma-separated list of thirteen True/False flags in a fixed module order. It is shared, so
    ''' Offline_verification_for_exe_Logic reads whatever the last run left here, and it is rebuilt
    ''' only on the branch where the stored date differs from today.
    ''' </summary>
    Private Shared WPPS_To_write_in_Registry As String
    ''' <summary>
    ''' Hardware identifiers filled by Get_System_requirements_DEMO; each one holds a single space
    ''' rather than Nothing when its lookup fails.
    ''' </summary>
    Private Shared Migration_System_MAC_Address_DEMO As String
    Private Shared Migration_System_Mother_Board_DEMO As String
    Private Shared Migration_System_Processor_ID_DEMO As String
    Private Shared Migration_System_VolumeSerial_DEMO As String

    ''' <summary>
    ''' Starts the eCAAT.vsto file under pfFolderPath through Process.Start; any failure, such as a
    ''' missing file, is swallowed, so the caller never sees it.
    ''' </summary>
    Private Shared Sub Call_VSTO_File_With_the_help_of_exe()
        Try
            Dim startInfo = New ProcessStartInfo()

            startInfo.FileName = Activation_Global_Variables.pfFolderPath + "\PRISAREX\eCAAT\eCAAT.vsto"
            Process.Start(startInfo)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each identifier is read in its own Try, so one failing lookup does not stop the others. MAC
    ''' and motherboard values are trimmed, processor and volume values are not, and the volume
    ''' serial is always taken from drive C.
    ''' </summary>
    Private Shared Sub Get_System_requirements_DEMO()
        Try
            Migration_System_MAC_Address_DEMO = cHardware.GetMACAddress.Trim().ToString()
        Catch ex As Exception
            Migration_System_MAC_Address_DEMO = " "
        End Try
        Try
            Migration_System_Mother_Board_DEMO = cHardware.GetMotherBoardID.Trim().ToString()
        Catch ex As Exception
            Migration_System_Mother_Board_DEMO = " "
        End Try
        Try
            Migration_System_Processor_ID_DEMO = cHardware.GetProcessorId.ToString()
        Catch ex As Exception
            Migration_System_Processor_ID_DEMO = " "
        End Try
        Try
            Migration_System_VolumeSerial_DEMO = cHardware.GetVolumeSerial("C").ToString()
        Catch ex As Exception
            Migration_System_VolumeSerial_DEMO = " "
        End Try
    End Sub
    ''' <summary>
    ''' Nearly every stage sits in an empty Catch, so the method ends silently on failure and
    ''' callers learn the outcome only through the globals and WPPS_To_write_in_Registry.
    ''' </summary>
    Private Shared Sub Read_Registry_Details_When_Excel_opens()
        Try
            Try
                Try
                    If Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java") Is Nothing Then
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            Dim Production_Executing_Location_Current_User As Boolean = False
            Dim LicnesedFunctionality_RegName As String = "WinCAAT\Java"

            Dim intial_value As [String] = Nothing
            Dim intial_value_operatingsystem As [String] = Nothing
            Dim intial_value_guid As [String] = Nothing
            Try
                ' Opened writable. When the per-user Java key is absent, "0" is written through
                ' Create_Notepad_file_in_WinCAAT_Location_for_WPPS and nothing else runs.
                Dim subkey2 As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & LicnesedFunctionality_RegName, True)

                If subkey2 Is Nothing Then
                    Create_Notepad_file_in_WinCAAT_Location_for_WPPS("0")
                    Exit Sub
                End If

                ' The values named UserSettings, operatingsystem and GUID hold the encrypted day,
                ' month and year of the last check, as their later decryption into
                ' CurrentDateCheck shows.
                Dim RegNameValue As Object = subkey2.GetValue("UserSettings")
                intial_value = CStr(subkey2.GetValue("UserSettings"))
                intial_value_operatingsystem = CStr(subkey2.GetValue("operatingsystem"))
                intial_value_guid = CStr(subkey2.GetValue("GUID"))
                ' WPPS and UType are stored encrypted and are replaced in the globals by their
                ' decrypted text, both with the gWinPwd key. UType must decrypt to a number
                ' because the check below passes it to CDbl.
                WinCAAT.Activation_Global_Variables.Login_Check_WPPS = CStr(subkey2.GetValue("WPPS"))
                WinCAAT.Activation_Global_Variables.Login_Check_WPPS = DecryprJustMeBoth_Global(WinCAAT.Activation_Global_Variables.gWinPwd, WinCAAT.Activation_Global_Variables.Login_Check_WPPS)
                WinCAAT.Activation_Global_Variables.Identify_Loc_Current_User = CStr(subkey2.GetValue("UType"))
                WinCAAT.Activation_Global_Variables.Identify_Loc_Current_User = DecryprJustMeBoth_Global(WinCAAT.Activation_Global_Variables.gWinPwd, WinCAAT.Activation_Global_Variables.Identify_Loc_Current_User)
                Try
                    ' True only when UType is 1, the machine-wide key is absent and the per-user
                    ' WinCAAT tree was just deleted. In that case every process named EXCEL is
                    ' killed, then WinCAAT.bat is extracted from resources and run to completion.
                    ' A non-numeric UType throws inside the check and lands in the empty Catch,
                    ' which skips all of this.
                    If Check_for_Local_Machine_registry_Deleted_by_the_User_And_Still_Data_Available_in_Currentuser() Then
                        Try
                            Dim Processes As Process() = Process.GetProcessesByName("EXCEL")

                            If Processes.Length > 0 Then

                                For Each P As Process In Processes
                                    P.Kill()
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            SavefromResources_BatFile(Activation_Global_Variables.pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                            Wait_For_Process_to_Complete(Activation_Global_Variables.pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception
                End Try
                ' These decrypted date parts are compared as numbers below, so non-numeric text
                ' makes CDbl throw and the outer Catch ends the method silently.
                Dim LocalMachineDetails As CurrentDateCheck
                LocalMachineDetails.Day = DecryprJustMeBoth_Global(WinCAAT.Activation_Global_Variables.gWinPwd, intial_value)
                LocalMachineDetails.Month = DecryprJustMeBoth_Global(WinCAAT.Activation_Global_Variables.gWinPwd, intial_value_operatingsystem)
                LocalMachineDetails.Year = DecryprJustMeBoth_Global(WinCAAT.Activation_Global_Variables.gWinPwd, intial_value_guid)
                ' VB string equality treats Nothing and an empty string alike, so an empty or
                ' missing decrypted WPPS also wipes the whole WinCAAT tree and ends the run.
                If WinCAAT.Activation_Global_Variables.Login_Check_WPPS = Nothing Then
                    Try

                        Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                    Catch ex As Exception

                    End Try
                    Exit Sub
                End If
                Try
                    Get_System_requirements_DEMO()
                Catch ex As Exception
                End Try
                ' Same-day case: all three stored parts must equal today's day, month and year,
                ' and because And does not short-circuit, every CDbl runs. For example, a stored
                ' day of 7 with today's day 8 falls to the Else branch even when month and year
                ' match. Both KAID branches use Exit Try, which leaves the Try opened before the
                ' key was read and so skips the flag rebuild. A missing KAID value makes ToString
                ' throw, which ends in the same outer Catch.
                If (CDbl(LocalMachineDetails.Day) = Now.Day And CDbl(LocalMachineDetails.Month) = Now.Month And CDbl(LocalMachineDetails.Year) = Now.Year) = True Then
                    Notify_Remaining_Days = 0
                    If subkey2.GetValue("KAID").ToString() = "KAID_PLACEHOLDER" Then
                        Exit Try
                    ElseIf subkey2.GetValue("KAID").ToString() IsNot Nothing Then
                        Exit Try
                    End If
                Else
                    Try
                        Dim curr_Day As CurrentDateCheck
                        ' curr_Day receives the same decrypted values as LocalMachineDetails.
                        curr_Day.Day = DecryprJustMeBoth_Global(WinCAAT.Activation_Global_Variables.gWinPwd, intial_value)
                        curr_Day.Month = DecryprJustMeBoth_Global(WinCAAT.Activation_Global_Variables.gWinPwd, intial_value_operatingsystem)
                        curr_Day.Year = DecryprJustMeBoth_Global(WinCAAT.Activation_Global_Variables.gWinPwd, intial_value_guid)

                        '   Check for Backdated

                        If Local_Check_For_Back_Dated_Validations(curr_Day.Day, curr_Day.Month, curr_Day.Year) = True Then
                            ' A detected back-date deletes the WinCAAT tree and shows a notice,
                            ' but execution continues with the rest of this branch.
                            Try
                                Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                            Catch ex As Exception

                            End Try
                            MessageBox.Show("Back-dating of system date detected! Please re-activate your license using Same System function/ or WinCAAT Troubleshooter", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        Try
                            ' Runs after the back-date check; any failure it raises is ignored.
                            Step_1_Fetch_System_Requirements_From_Registry_DEMO()
                        Catch ex As Exception
                        End Try

                        ' The decrypted WPPS is expected as text, then an @, then the flag list.
                        ' With no @, the index 1 access throws and the enclosing Catch skips
                        ' everything that follows, including the network check.
                        Dim splitto_Encode_Print As String() = WinCAAT.Activation_Global_Variables.Login_Check_WPPS.Split("@"c)

                        ' Thirteen False values mean no module is licensed, so the tree is removed
                        ' and the run ends without rebuilding WPPS_To_write_in_Registry.
                        If splitto_Encode_Print(1).ToString() = "False,False,False,False,False,False,False,False,False,False,False,False,False" Then
                            Try
                                Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                            Catch ex As Exception

                            End Try
                            Exit Sub
                        Else
                            Try

                                If splitto_Encode_Print(1).ToString() IsNot Nothing Then

                                    ' The flag list goes to
                                    ' License_Verified_For_the_Day_Logic_with_all_Modules, and its
                                    ' results are read back from the Is*_New_Logic globals below.
                                    ' Trigger.bat is only written out here, not run.
                                    License_Verified_For_the_Day_Logic_with_all_Modules(splitto_Encode_Print(1).ToString())

                                    Try
                                        SavefromResources_BatFile(Activation_Global_Variables.pfFolderPath + "\PRISAREX\eCAAT\Trigger.bat", My.Resources.Trigger)
                                    Catch ex As Exception

                                    End Try
                                End If

                            Catch ex As Exception
                            End Try
                        End If
                        ' The list is rebuilt starting from Nothing, and VB concatenation treats
                        ' Nothing as empty, so the first append yields "True," or "False,". The
                        ' order is eCAAT, TCAAT, eCTemplate, eCAATBI, eCAATTS, TCTemplate, sCAAT,
                        ' eCAATPro, TCAATPro, eCTemplatePro, TCTemplatePro, SCTemplate, GSTCAAT.
                        ' It must keep matching the thirteen-False string checked above and in
                        ' Offline_verification_for_exe_Logic.
                        WPPS_To_write_in_Registry = Nothing
                        Try

                            If Not WinCAAT.Activation_Global_Variables.IseCAATLicensed_New_Logic Then

                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                            Else
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                            End If


                            If Not WinCAAT.Activation_Global_Variables.IsTCAATLicensed_New_Logic Then
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                            Else
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                            End If

                            If Not WinCAAT.Activation_Global_Variables.IseCTemplateLicensed_New_Logic Then
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                            Else
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                            End If

                            If Not WinCAAT.Activation_Global_Variables.IseCAATBILicensed_New_Logic Then
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                            Else
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                            End If

                            If Not WinCAAT.Activation_Global_Variables.IseCAATTSLicensed_New_Logic Then
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                            Else
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                            End If

                            If Not WinCAAT.Activation_Global_Variables.IsTCTemplateLicensed_New_Logic Then
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                            Else
                                WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                            End If

                            ' From sCAAT onward each flag sits in its own Try, so an exception
                            ' there drops only that entry and shortens the list.
                            Try
                                If Not WinCAAT.Activation_Global_Variables.IssCAATLicensed_New_Logic Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                                End If

                            Catch ex As Exception

                            End Try


                            Try

                                If Not WinCAAT.Activation_Global_Variables.IseCAATProLicensed_New_Logic Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                If Not WinCAAT.Activation_Global_Variables.IsTCAATProLicensed_New_Logic Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                If Not WinCAAT.Activation_Global_Variables.IseCTemplateProLicensed_New_Logic Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                If Not WinCAAT.Activation_Global_Variables.IsTCTemplateProLicensed_New_Logic Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                If Not WinCAAT.Activation_Global_Variables.IsSCTemplateLicensed_New_Logic Then

                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                If Not WinCAAT.Activation_Global_Variables.IsGSTCAATLicensed_New_Logic Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(False, String) + ","
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry + CType(True, String) + ","
                                End If
                            Catch ex As Exception

                            End Try

                            ' The trailing comma is removed before writing. With only eCAAT
                            ' licensed, the written text is True followed by twelve ",False"
                            ' entries.
                            Create_Notepad_file_in_WinCAAT_Location_for_WPPS(WPPS_To_write_in_Registry.TrimEnd(","c))
                        Catch ex As Exception
                        End Try

                        Try
                            ' Gone_through_with_Server_process is set to True only when a network
                            ' is available; nothing in this method clears it.
                            If My.Computer.Network.IsAvailable Then
                                Gone_through_with_Server_process = True
                            End If
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                End If
                subkey2.Close()
            Catch ex As Exception
            End Try
        Catch
        End Try
        Try
            If Gone_through_with_Server_process = False Then Exit Sub
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Forces a full re-read: it removes END if present, blanks UserSettings (the stored day),
    ''' closes the key, then runs Read_Registry_Details_When_Excel_opens and inspects the shared
    ''' flag list that run leaves. It returns False when the per-user key is absent, when all
    ''' thirteen flags are False, or on any exception, including TrimEnd on a list that is still
    ''' Nothing because the reader exited early. Otherwise it returns True.
    ''' </summary>
    Public Shared Function Offline_verification_for_exe_Logic() As Boolean
        Try
            Dim final_Check As [String] = Nothing
            Dim LicnesedFunctionality_RegName As String = "WinCAAT\Java"
            Dim subkey2 = Registry.CurrentUser.OpenSubKey("Software\" & LicnesedFunctionality_RegName, True)
            If subkey2 IsNot Nothing Then
                Try
                    ' Deleting a value that does not exist throws, hence the empty Catch.
                    subkey2.DeleteValue("END")
                Catch
                End Try
                subkey2.SetValue("UserSettings", "")
                subkey2.Close()
                Read_Registry_Details_When_Excel_opens()
                final_Check = WPPS_To_write_in_Registry.TrimEnd(","c)
                If final_Check = "False,False,False,False,False,False,False,False,False,False,False,False,False" Then Return False
                Return True
            End If
            Return False
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the decrypted UType equals 1, the machine-wide WinCAAT\Java key
    ''' cannot be opened, and the whole per-user WinCAAT tree is deleted without error. A UType of 1
    ''' with the machine key present returns False. Any other numeric UType reaches End Function
    ''' without a Return and yields the default False. A non-numeric UType makes CDbl throw to the
    ''' caller.
    ''' </summary>
    Private Shared Function Check_for_Local_Machine_registry_Deleted_by_the_User_And_Still_Data_Available_in_Currentuser() As Boolean

        Dim LicnesedFunctionality_RegName As String = "WinCAAT\Java"
        Dim subkey_local = Registry.LocalMachine.OpenSubKey("Software\" & LicnesedFunctionality_RegName, False)

        If CDbl(Activation_Global_Variables.Identify_Loc_Current_User) = 1 Then
            'CurrentUser
            If subkey_local Is Nothing Then
                Dim subkey As RegistryKey
                Dim exe_RegKey As String = "WinCAAT"
                Try
                    subkey = Registry.CurrentUser.OpenSubKey("Software\" & exe_RegKey, True)

                    ' DeleteSubKeyTree with True throws when the tree is missing or cannot be
                    ' removed, and that case returns False.
                    Registry.CurrentUser.DeleteSubKeyTree("Software\" & exe_RegKey, True)
                    Check_for_Local_Machine_registry_Deleted_by_the_User_And_Still_Data_Available_in_Currentuser = True
                Catch
                    Return False
                End Try
                Return True
            Else
                Return False
            End If
        Else
        End If
    End Function
End Class
End Namespace
