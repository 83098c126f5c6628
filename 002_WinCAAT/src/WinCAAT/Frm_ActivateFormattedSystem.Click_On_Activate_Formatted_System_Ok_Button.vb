' Handlers on the activation form that re-activate licences already recorded on the server for
' this machine, after a system has been formatted. The caption of the Btn_ActivateSurrender button
' picks the path: "Validate" runs two validation steps, and "Re-activate" goes on to a SQL lookup.
' That lookup matches the stored hardware values and serial number against every module table,
' then activates each module it finds. After that it updates the registry and server records,
' checks the licence and optionally relaunches via a batch file. A separate routine removes
' leftover registry keys, and a checkbox toggles password masking.
Imports Microsoft.Win32
Imports System
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.IO
Imports System.Diagnostics


Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Removes two registry keys under HKLM at three locations each: directly under Software and at
    ''' two Office ClickToRun virtualised paths. Each location has its own Try with an empty Catch,
    ''' so a missing key or missing rights at one location does not stop the attempts at the others.
    ''' Writing under LocalMachine normally needs elevated rights; without them each delete throws
    ''' and is silently skipped.
    ''' </summary>
    Private Sub Delete_Microsoft_Wave_Folders_From_Local_Machine()

        '>>>HKEY_LOCAL_MACHINE\Software\MicrosoftWave3XL
        Try
            Dim Reg1 As Microsoft.Win32.RegistryKey
            Dim Reg1subkey As String = "MicrosoftWave3XL"
            Reg1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" + Reg1subkey, True)
            ' With throwOnMissingSubKey True, DeleteSubKeyTree throws when the key is absent, and
            ' that exception is swallowed by the empty Catch below.
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\" + Reg1subkey, True)
        Catch ex As Exception

        End Try
        '>>>HKEY_LOCAL_MACHINE\Software\Microsoft\Office\ClickToRun\Registry\Machine\Software\Wow6432Node\MicrosoftWave3XL

        Try
            Dim Reg1 As Microsoft.Win32.RegistryKey
            Dim Reg1subkey As String = "MicrosoftWave3XL"
            Reg1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Office\ClickToRun\Registry\Machine\Software\Wow6432Node\" + Reg1subkey, True)
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\Microsoft\Office\ClickToRun\Registry\Machine\Software\Wow6432Node\" + Reg1subkey, True)
        Catch ex As Exception

        End Try

        '>>>HKEY_LOCAL_MACHINE\Software\Microsoft\Office\ClickToRun\Registry\Machine\Software\MicrosoftWave3XL

        Try
            Dim Reg1 As Microsoft.Win32.RegistryKey
            Dim Reg1subkey As String = "MicrosoftWave3XL"
            Reg1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Office\ClickToRun\Registry\Machine\Software\" + Reg1subkey, True)
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\Microsoft\Office\ClickToRun\Registry\Machine\Software\" + Reg1subkey, True)
        Catch ex As Exception

        End Try

        '>>>HKEY_LOCAL_MACHINE\Software\MicrosoftWave2XL
        Try
            Dim Reg1 As Microsoft.Win32.RegistryKey
            Dim Reg1subkey As String = "MicrosoftWave2XL"
            Reg1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" + Reg1subkey, True)
            ' DeleteSubKey, unlike the DeleteSubKeyTree used for the first key, removes the key
            ' only when it has no child keys; a key with children throws and is left in place by
            ' the empty Catch.
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\" + Reg1subkey, True)
        Catch ex As Exception

        End Try
        '>>>HKEY_LOCAL_MACHINE\Software\Microsoft\Office\ClickToRun\Registry\Machine\Software\Wow6432Node\MicrosoftWave2XL


        Try
            Dim Reg1 As Microsoft.Win32.RegistryKey
            Dim Reg1subkey As String = "MicrosoftWave2XL"
            Reg1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Office\ClickToRun\Registry\Machine\Software\Wow6432Node\" + Reg1subkey, True)
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\Microsoft\Office\ClickToRun\Registry\Machine\Software\Wow6432Node\" + Reg1subkey, True)

        Catch ex As Exception

        End Try

        '>>>HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Office\ClickToRun\REGISTRY\MACHINE\Software\MicrosoftWave2XL


        Try
            Dim Reg1 As Microsoft.Win32.RegistryKey
            Dim Reg1subkey As String = "MicrosoftWave2XL"
            Reg1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Office\ClickToRun\REGISTRY\MACHINE\Software\" + Reg1subkey, True)
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("SOFTWARE\Microsoft\Office\ClickToRun\REGISTRY\MACHINE\Software\" + Reg1subkey, True)

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Flips the masking of Txt_Password and relabels the checkbox with the action the next click
    ''' will perform.
    ''' </summary>
    Private Sub Chk_Show_Hide_password_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_Show_Hide_password.CheckedChanged
        If Chk_Show_Hide_password.CheckState = CheckState.Checked Then
            Me.Txt_Password.PasswordChar = ""
            ' UseSystemPasswordChar takes precedence over PasswordChar in WinForms, so turning it
            ' off is what actually reveals the text.
            Me.Txt_Password.UseSystemPasswordChar = False
            Me.Chk_Show_Hide_password.Text = "Hide Password"

        Else
            Me.Txt_Password.PasswordChar = "*"
            ' With UseSystemPasswordChar True the system mask glyph is shown instead of the "*"
            ' set just above.
            Me.Txt_Password.UseSystemPasswordChar = True
            Me.Chk_Show_Hide_password.Text = "Show Password"

        End If
    End Sub

    ''' <summary>
    ''' Entry point for the OK button, chosen by the button's current caption; any caption other
    ''' than the two tested here does nothing. On the re-activate path each failed check ends the
    ''' progress indicator, shows a message and exits before the server is contacted.
    ''' </summary>
    Public Sub Click_On_Activate_Formatted_System_Ok_Button()

        If Btn_ActivateSurrender.Text = "Validate" Then
            'Validation Starts
            Call STartProgressBar()
            ' If the first validation step fails, the second one never runs; the progress bar is
            ' ended on both outcomes.
            If _1st_Step_of_Validation() = False Then
                Call EndProgressBar()
                Exit Sub
            End If

            _2nd_step_of_validation()
            Call EndProgressBar()

        ElseIf Btn_ActivateSurrender.Text = "Re-activate" Then

            If Validation_for_Valid_EmailID_Password() = False Then
                Call EndProgressBar()
                Exit Sub
            End If

            ' These two calls run before the client name and serial number are checked, so they
            ' take effect even when a later check rejects the input.
            Call Check_Microsoft_Wave_3xl_SubKey_available()

            Try
                Call Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
            Catch ex As Exception

            End Try

            ' Rejects a name that is Nothing or only whitespace; Or evaluates both sides, and
            ' Nothing.Trim is never reached because the Text property of a TextBox returns an
            ' empty string rather than Nothing.
            If Txt_ClientName.Text = Nothing Or Len(Txt_ClientName.Text.Trim()) = 0 Then
                Call EndProgressBar()
                MessageBox.Show("Specify the Client Name", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub

            End If
            If Txt_16DigitSerialNumber.Text = Nothing Then
                Call EndProgressBar()

                MessageBox.Show("Specify the Serial Number", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The raw length must be exactly 19 characters. Surrounding spaces count, so a
            ' 19-character value padded with a space (20) is rejected, as is an 18-character
            ' value.
            If Txt_16DigitSerialNumber.Text.Length <> 19 Then
                Call EndProgressBar()

                MessageBox.Show("Specify a correct Serial Number", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub

            End If
            Try
                ' Network.IsAvailable reports only that some network connection is up, not that
                ' the server is reachable; a reachable-network-but-no-server case fails later at
                ' con.Open.
                If My.Computer.Network.IsAvailable = True Then
                Else
                    Call EndProgressBar()
                    MessageBox.Show("There is no internet connection. Internet connection is required.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            Catch ex As Exception
                MessageBox.Show("There is no internet connection. Internet connection is required.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try


            ' A wait dialog is shown from here on, and the later exit paths at the empty-result
            ' check, the success path and the outer Catch each close it.
            PRISAREX_PF.processThread.Show("Activating the Same System, Please Wait")

            Call Migration_From_eCAAT_to_eCAAT_Family.Check_for_Modules_Activated_for_Specified_Serial_Number(Master_SerialNumber)
            Dim query As String = Nothing
            Dim Modules_serial_available As New ArrayList()
            Dim rd As SqlClient.SqlDataReader

            ' UNION ALL over 13 module tables, each tagged with a literal module label. A row
            ' qualifies only when all four hardware values and the serial number match, it is
            ' activated (1), and it is neither surrendered nor archived (both 0). UNION ALL keeps
            ' duplicates, so two matching rows in one table give that label twice.
            query = "select 'eCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'TCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCAAT where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'eCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCTemplate where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'eCAAT BI' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_BI where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'eCAAT TS' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_TS where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'TCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCTemplate where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'SCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_sCAAT where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'eCAAT_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_Pro where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'TCAAT_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCAAT_Pro where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'eCTemplate_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCTemplate_pro where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'TCTemplate_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCTemplate_pro where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'SCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_SCTemplate where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'GSTCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_GMS where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_serialNo and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0"
            Using con As New SqlClient.SqlConnection(CRM_Connection_String)
                con.Open()

                Using cmd = New SqlClient.SqlCommand(query, con)
                    ' If(x, "") substitutes an empty string for Nothing so every parameter carries
                    ' a value when the command executes.
                    cmd.Parameters.AddWithValue("@Mother_Board", If(System_Mother_Board, ""))
                    cmd.Parameters.AddWithValue("@Processor_ID", If(System_Processor_ID, ""))
                    cmd.Parameters.AddWithValue("@MAC_Address", If(System_MAC_Address, ""))
                    cmd.Parameters.AddWithValue("@Volume_Serial", If(System_VolumeSerial, ""))
                    cmd.Parameters.AddWithValue("@Generated_serialNo", If(Master_SerialNumber, ""))
                    rd = cmd.ExecuteReader()

                    ' Collects every label, but Primary_Key_SC_No and Cust_ID are overwritten per
                    ' row. With no ORDER BY, the values left after the loop come from whichever
                    ' row the server returns last, e.g. with three matches only the third row's
                    ' Sc_No and CUST_ID remain.
                    While rd.Read()
                        Modules_serial_available.Add(rd(0))
                        Primary_Key_SC_No = rd(1).ToString
                        Cust_ID = rd(2).ToString
                    End While
                    rd.Close()
                End Using
                con.Close()
            End Using

            Try
                ' One message covers every reason for an empty result (not activated, surrendered,
                ' archived, wrong serial, different hardware), since the query cannot tell them
                ' apart.
                If Modules_serial_available.Count = 0 Then
                    Call PRISAREX_PF.processThread.Close()

                    MessageBox.Show("Previous installations of WinCAAT Products have not been detected on this system or license has not been activated yet or is surrendered or already active or invalid serial number entered.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub

                Else
                    Dim regkey As Microsoft.Win32.RegistryKey
                    Try
                        ' UserType "0" works under CurrentUser and "1" under LocalMachine. The
                        ' fixed Software\WinCAAT tree is deleted only when all ten
                        ' Java_*_Registry_Available flags are False, and any registry failure is
                        ' swallowed so activation continues.
                        If UserType = "0" Then
                            regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + kstrRegSubKeyName, True)
                            If Java_Registry_Available = False And Java_e_Registry_Available = False And Java_T_Registry_Available = False And Java_CE_Registry_Available = False And Java_IB_Registry_Available = False And Java_ST_Registry_Available = False And Java_CT_Registry_Available = False And Java_S_Registry_Available = False And Java_eP_Registry_Available = False And Java_TP_Registry_Available = False Then
                                Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                            End If
                        ElseIf UserType = "1" Then
                            regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" + kstrRegSubKeyName, True)
                            If Java_Registry_Available = False And Java_e_Registry_Available = False And Java_T_Registry_Available = False And Java_CE_Registry_Available = False And Java_IB_Registry_Available = False And Java_ST_Registry_Available = False And Java_CT_Registry_Available = False And Java_S_Registry_Available = False And Java_eP_Registry_Available = False And Java_TP_Registry_Available = False Then
                                Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\WinCAAT", True)
                            End If
                        End If

                    Catch ex As Exception

                    End Try
                    ' Dispatches each returned label by exact, case-sensitive comparison. Six
                    ' labels call an activation routine: eCAAT, eCTemplate, SCAAT, eCAAT_Pro,
                    ' eCTemplate_Pro and SCTemplate. The other listed labels, and any unlisted
                    ' one, match an empty branch or nothing and are skipped. A duplicated label
                    ' runs its routine once per occurrence.
                    For i As Integer = 0 To Modules_serial_available.Count - 1
                        If Modules_serial_available(i).ToString = "eCAAT" Then
                            Call Activate_Particular_Module_eCAAT()
                        ElseIf Modules_serial_available(i).ToString = "TCAAT" Then
                        ElseIf Modules_serial_available(i).ToString = "eCTemplate" Then
                            Call Activate_Particular_Module_eCTemplate()
                        ElseIf Modules_serial_available(i).ToString = "eCAAT BI" Then
                        ElseIf Modules_serial_available(i).ToString = "eCAAT TS" Then
                        ElseIf Modules_serial_available(i).ToString = "TCTemplate" Then
                        ElseIf Modules_serial_available(i).ToString = "SCAAT" Then
                            Call Activate_Particular_Module_sCAAT()
                        ElseIf Modules_serial_available(i).ToString = "eCAAT_Pro" Then
                            Call Activate_Particular_Module_eCAAT_Pro()
                        ElseIf Modules_serial_available(i).ToString = "TCAAT_Pro" Then
                        ElseIf Modules_serial_available(i).ToString = "eCTemplate_Pro" Then
                            Call Activate_Particular_Module_eCTemplate_Pro()
                        ElseIf Modules_serial_available(i).ToString = "TCTemplate_Pro" Then
                        ElseIf Modules_serial_available(i).ToString = "SCTemplate" Then
                            Call Activate_Particular_Module_SC_Template()
                        ElseIf Modules_serial_available(i).ToString = "GSTCAAT" Then
                        End If
                    Next

                    Try
                        ' Receives the whole label list, including labels that had no activation
                        ' call above; failures are swallowed so the remaining steps still run.
                        Call Insert_Activated_Details_In_server_Recover_Format_Track(Modules_serial_available)

                    Catch ex As Exception

                    End Try
                    Try
                        If Modules_serial_available.Count > 0 Then
                            Call Create_Java_Details_In_Registry_and_Treedb_file(Modules_serial_available)
                        End If

                    Catch ex As Exception

                    End Try


                    ' Runs only for UserType "1", after the registry and tree-file details have
                    ' been written above.
                    If UserType = "1" Then
                        Call Migration_From_eCAAT_to_eCAAT_Family.CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
                    End If
                    ' Network availability is read again here rather than reused from the earlier
                    ' check, choosing between the server expiry check and the offline check.
                    ' Neither returned Boolean changes what this method does next.
                    If My.Computer.Network.IsAvailable = True Then


                        If Class_exe_Loading.Check_With_Server_For_License_Expiry_Date() = True Then

                        End If

                    Else

                        If Class_exe_Loading.Offline_verification_for_exe_Logic() = True Then

                        End If
                    End If

                    ' The wait dialog is closed before the EXCEL processes are asked to close and
                    ' the success message appears.
                    Call PRISAREX_PF.processThread.Close()
                    '********************Close excel Before starting
                    Try
                        ' Every running EXCEL process is asked to close, including instances
                        ' unrelated to the add-in; Excel offers to save unsaved workbooks.
                        Dim excelProcesses() As Process = Process.GetProcessesByName("EXCEL")

                        If excelProcesses.Length > 0 Then
                            For Each p As Process In excelProcesses
                                ' CloseMainWindow only posts a close request and returns at once;
                                ' it does not wait for the process to exit, and a process without
                                ' a main window is not affected.
                                p.CloseMainWindow()
                            Next

                        End If

                    Catch ex As Exception

                    End Try
                    ' Reaching this message does not depend on the results of the activation
                    ' calls, server insert or licence check above, since their failures are
                    ' swallowed or ignored.
                    MessageBox.Show("Re-activation successful!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


                    If Chk_Open_Excel.Checked = True Then

                        Try
                            ' The test data file decides whether "-a" is passed.
                            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Test_Data1.xlsx") Then
                                ' Both branches write the same batch file from the embedded
                                ' resource before running it; only the argument passed differs,
                                ' "-a" here and an empty string below.
                                Call SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                                Call Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "-a")
                            Else
                                Call SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                                Call Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")
                            End If
                        Catch ex As Exception
                        End Try

                    End If
                    ' The form closes on the success path whether or not the batch launch
                    ' succeeded, because launch errors are swallowed just above.
                    Close()
                End If
            Catch ex As Exception
                ' Errors raised from the module count check through Close that are not caught
                ' inside are caught here. Only the wait dialog is closed; no message is shown and
                ' the form stays open.
                Call PRISAREX_PF.processThread.Close()
            End Try
        End If


    End Sub

End Class
End Namespace
