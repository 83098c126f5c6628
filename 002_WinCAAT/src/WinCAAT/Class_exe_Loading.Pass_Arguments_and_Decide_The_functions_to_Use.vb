Imports System.IO
Imports System.ComponentModel
Imports Microsoft.Win32
Imports PRISAREX_PF

Namespace WinCAAT
Partial Public Class Class_exe_Loading


#Region "Code for exe editor"

    Private Shared Sub Pass_Arguments_and_Decide_The_functions_to_Use(arg_1 As String, arg_2 As String, arg_3 As String)
        Try
            Try
                frmactivation.Set_My_Version()
            Catch ex As Exception

            End Try

            If arg_1 = "Read_Registry_for_the_Day" Then

                my_Reg_Display_Version = arg_2.ToString()

                If Compare_Version_Parts(arg_2, myVersion) < 0 Then
                    If MessageBox.Show("WinCAAT software has not installed correctly. Excel needs to close to complete installation." & vbCrLf & "Click YES to close Excel and open WinCAAT Troubleshooter" & vbCrLf & "or Click NO to update later", "WinCAAT", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        Try
                            Dim excelProcesses As Process() = Process.GetProcessesByName("EXCEL")
                            If (excelProcesses.Length > 0) Then
                                ' Close other excel instances if open any
                                For Each p As Process In excelProcesses
                                    p.Kill()
                                Next
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            Dim Frm_Mismatch_VSTO As New Frm_Mismatch_VSTO()
                            Frm_Mismatch_VSTO.Lbl_VSTO_Old_Version.Text = "Version to be removed : " & my_Reg_Display_Version
                            Frm_Mismatch_VSTO.Lbl_VSTO_New_Version.Text = "Version to be installed : " & myVersion
                            Frm_Mismatch_VSTO.ShowDialog()
                        Catch ex As Exception

                        End Try

                    Else
                        Read_Registry_Details_When_Excel_opens()
                    End If

                Else
                    Read_Registry_Details_When_Excel_opens()
                End If


                'This is for checking the 'Update ready' reg key for enabling alert msg
                Try
                    Dim UPDS_Value As String = Nothing
                    Dim substf As String = "WinCAAT\Java"
                    Dim keyf As Microsoft.Win32.RegistryKey
                    keyf = Registry.CurrentUser.OpenSubKey("Software\" & substf, True)
                    UPDS_Value = CStr(keyf.GetValue("UPDS", "0"))
                    keyf.Close()

                    If UPDS_Value = "0" Then
                        ' No update ready
                        Try
                            Save_Notification_settings(14)

                            If My.Computer.Network.IsAvailable = True Then

                                Try
                                    Dim Frm_Doc_List As New Frm_Documents_Available_on_server
                                    Frm_Doc_List.Navigating_from_Ribbon_Menu_Updates_Btn = False
                                    Frm_Doc_List.Check_for_Latest_Updates_Available_on_server()
                                Catch ex As Exception
                                End Try

                            End If
                        Catch ex As Exception
                        End Try
                    Else
                        ' update ready
                        Dim dStr As String = Nothing
                        Dim Arry_Str As String()

                        dStr = DecryprJustMeBoth_Global(gWinPwd, UPDS_Value)
                        Arry_Str = dStr.Split(New Char() {"~"c})

                        If Len(Arry_Str(0)) < 8 Then
                            Save_Notification_settings(14)
                        End If
                    End If
                Catch ex As Exception

                End Try

                'This is to show notifications to the user about the expiry of the license when opening the WinCAAT software
                Try
                    If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Trigger.bat") Then
                        If Notify_Remaining_Days = 2 Then
                            Dim Frm_Notify As New Frm_Notify
                            Frm_Notify.NotifyIcon1.Visible = True
                            Frm_Notify.NotifyIcon1.Icon = System.Drawing.SystemIcons.Application
                            Frm_Notify.NotifyIcon1.ShowBalloonTip(30000, "WinCAAT Software", "License expired, Please click here to send the feedback about the product", ToolTipIcon.Info)
                        ElseIf Notify_Remaining_Days = 1 Then
                            Dim Frm_Notify As New Frm_Notify
                            Frm_Notify.NotifyIcon1.Visible = True
                            Frm_Notify.NotifyIcon1.Icon = System.Drawing.SystemIcons.Application
                            Dim str As String = Nothing
                            If Not Notify_dictionary.Count = 0 Then
                                For Each De As KeyValuePair(Of String, Integer) In Notify_dictionary
                                    str &= De.Key & " License will expire in " & De.Value & " days" & vbNewLine
                                Next
                                Frm_Notify.NotifyIcon1.ShowBalloonTip(30000, "WinCAAT Software", str, ToolTipIcon.Info)
                            End If

                        ElseIf Notify_Remaining_Days = 0 Then
                        End If

                        File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Trigger.bat")
                    End If
                Catch ex As Exception

                End Try


                Dim WPPS_Value As String = Nothing
                Dim subst As String = "WinCAAT\Java"
                Dim key As Microsoft.Win32.RegistryKey
                key = Registry.CurrentUser.OpenSubKey("Software\" & subst, True)
                WPPS_Value = CStr(key.GetValue("WPPS", "0"))
                key.Close()

                Try
                    Dim strFileName As String = pfFolderPath & "\PRISAREX\eCAAT\Regenerate.ini"

                    Dim fs As FileStream = Nothing

                    If Not File.Exists(strFileName) Then
                        fs = File.Create(strFileName)
                        Using (fs)
                        End Using
                    End If

                    If File.Exists(strFileName) Then
                        Using sw As StreamWriter = New StreamWriter(strFileName)
                            sw.Write(WPPS_Value)
                        End Using
                    End If
                Catch ex As Exception
                End Try

            ElseIf arg_1 = "frmactivation_MU" Then

                'Here... when After 30 days, we are clicking the Frm_Activate_Demo_License button in the pop-up form, the control from the exe editor will flow to functions in ThisAddin class under exe editor and the arguments will be passed.
                'Based on the argumnets passed and checking the internet connection, the button click event of the Frm_Activate_Demo_License Form will be processed.

                If My.Computer.Network.IsAvailable = True Then
                    Try
                        Dim Frm_activate_Demo_Paid_License As New frmactivation
                        Frm_activate_Demo_Paid_License.UserType = 1
                        Check_for_Demo_Paid_License = 2 'Paid New license
                        Frm_activate_Demo_Paid_License.TabControl1.TabPages(2).Enabled = False
                        Frm_activate_Demo_Paid_License.TabControl1.TabPages(3).Enabled = False
                        Frm_activate_Demo_Paid_License.TabControl1.SelectedIndex = 1
                        Frm_activate_Demo_Paid_License.ShowDialog()
                        Frm_activate_Demo_Paid_License.Activate()
                    Catch ex As Exception
                    End Try
                Else
                    MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf arg_1 = "frmactivation_SU" Then

                'Here... when After 30 days, we are clicking the Frm_Activate_Demo_License button in the pop-up form, the control from the exe editor will flow to functions in ThisAddin class under exe editor and the arguments will be passed.
                'Based on the argumnets passed and checking the internet connection, the button click event of the Frm_Activate_Demo_License Form will be processed.

                If My.Computer.Network.IsAvailable = True Then
                    Try
                        Dim Frm_activate_Demo_Paid_License As New frmactivation
                        Frm_activate_Demo_Paid_License.UserType = 0
                        Check_for_Demo_Paid_License = 2 'Paid New license
                        Frm_activate_Demo_Paid_License.TabControl1.TabPages(2).Enabled = False
                        Frm_activate_Demo_Paid_License.TabControl1.TabPages(3).Enabled = False
                        Frm_activate_Demo_Paid_License.TabControl1.SelectedIndex = 1
                        Frm_activate_Demo_Paid_License.ShowDialog()
                        Frm_activate_Demo_Paid_License.Activate()

                    Catch ex As Exception
                    End Try
                Else
                    MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf arg_1 = "Frm_Activate_Demo_License" Then

                'Here... when After 30 days, we are clicking the Frm_Activate_Demo_License button in the pop-up form, the control from the exe editor will flow to functions in ThisAddin class under exe editor and the arguments will be passed.
                'Based on the argumnets passed and checking the internet connection, the button click event of the Frm_Activate_Demo_License Form will be processed.

                If My.Computer.Network.IsAvailable = True Then

                    Try

                        ''Here... we are designing the Activate_Demo_License form LOgic.
                        Dim Frm_Activate_Demo_License As New Frm_Activate_Demo_License
                        Frm_Activate_Demo_License.UserType = 0
                        Frm_Activate_Demo_License.Navigating_From_exe = False
                        Frm_Activate_Demo_License.ShowDialog()
                        Frm_Activate_Demo_License.Activate()
                    Catch ex As Exception
                    End Try
                Else
                    MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf arg_1 = "Frm_SurrenderLicense" Then

                ''Here... Based on the user type(Multi_User & Sinlge_User), we are allowing the user to be able to Surrender button click event and be able to process the next steps.
                If arg_2 = "0" Then

                    ''Here... we are checking whether the user's Key had been installed or not with the help of registry values. Based on the tag values from the registry values, we are allowing the user to be able to click on the Surrender button and be able to process the next steps.
                    Dim Result_Of_Reg_check As Boolean = Check_from_registry_for_Paid_or_Demo_License(arg_3)
                    If Result_Of_Reg_check = False Then
                        MessageBox.Show("You don't have access to this menu", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Application.Exit()
                        Exit Sub
                    End If

                    ''Here... we are checking the internet connection and only when there will be an Internet connection, the next steps will be processed.
                    ' Check Internet Connection
                    If My.Computer.Network.IsAvailable = True Then

                        Try
                            Dim Frm_Surrender As New Frm_SurrenderLicense
                            Frm_Surrender.Surrender_From_Which_Tab = arg_3
                            Frm_Surrender.Type_of_user = 0

                            Frm_Surrender.BringToFront()
                            Frm_Surrender.ShowDialog()
                            Frm_Surrender.Activate()
                        Catch ex As Exception

                        End Try

                    Else
                        MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    ''Here... For Single User, we are checking the Internet and processing the navigation of the Surrender form.
                ElseIf arg_2 = "1" Then

                    'Check whether registration form issued before or not based on tag value
                    Dim Result_Of_Reg_check As Boolean = Check_from_registry_for_Paid_or_Demo_License(arg_3)
                    If Result_Of_Reg_check = False Then
                        MessageBox.Show("You don't have access to this menu", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Application.Exit()
                        Exit Sub
                    End If

                    ' Check Internet Connection
                    If My.Computer.Network.IsAvailable = True Then
                        Try

                            Dim Frm_Surrender As New Frm_SurrenderLicense
                            Frm_Surrender.Surrender_From_Which_Tab = arg_3
                            Frm_Surrender.Type_of_user = 1

                            Frm_Surrender.BringToFront()
                            Frm_Surrender.ShowDialog()
                            Frm_Surrender.Activate()
                        Catch ex As Exception

                        End Try

                    Else
                        MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

            ElseIf arg_1 = "Frm_Activate_Surrendered_License" Then
                ''Here... Checking the internet connection and then processing the next steps.
                If My.Computer.Network.IsAvailable = True Then
                    Try
                        'Here... based on the Type of User(Multi User & Single User), we are deciding what type of form should be navigated to and show the corresponding form.
                        Dim Frm_ReActivate_Surrendered_License As New Frm_Activate_Surrendered_License
                        Frm_ReActivate_Surrendered_License.Reactivate_Type_of_user = arg_2
                        Frm_ReActivate_Surrendered_License.ShowDialog()
                        Frm_ReActivate_Surrendered_License.Activate()
                    Catch ex As Exception
                    End Try
                Else
                    MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf arg_1 = "Frm_ActivateFormattedSystem_MU" Then

                If My.Computer.Network.IsAvailable = True Then
                    Try
                        Dim Frm_ActivateFormattedSystem As New Frm_ActivateFormattedSystem
                        Frm_ActivateFormattedSystem.UserType = arg_2
                        Frm_ActivateFormattedSystem.ShowDialog()
                        Frm_ActivateFormattedSystem.Activate()
                    Catch ex As Exception
                    End Try
                Else
                    MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


            ElseIf arg_1 = "Frm_ActivateFormattedSystem_SU" Then

                If My.Computer.Network.IsAvailable = True Then
                    Try
                        Dim Frm_ActivateFormattedSystem As New Frm_ActivateFormattedSystem
                        Frm_ActivateFormattedSystem.UserType = arg_2
                        Frm_ActivateFormattedSystem.ShowDialog()
                        Frm_ActivateFormattedSystem.Activate()
                    Catch ex As Exception
                    End Try
                Else
                    MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


            ElseIf arg_1 = "FrmUs" Then
                'This if for SingleUser Or Multi_User as type of user is 1 for singel and 0 for ADD-IN Multi_User
                Try
                    'Here.. checking the type of User and able to give the correct Change settings and Detailed reg info
                    If Get_type_of_User() = 0 Then 'Multi user
                        Dim FrmUs As New FrmUs
                        FrmUs.AboutUs_From_Which_Tab = arg_2
                        FrmUs.Type_of_user = 0
                        FrmUs.ShowDialog()
                        FrmUs.Activate()
                    ElseIf Get_type_of_User() = 1 Then ' Single user
                        Dim FrmUs As New FrmUs
                        FrmUs.AboutUs_From_Which_Tab = arg_2
                        FrmUs.Type_of_user = 1
                        FrmUs.ShowDialog()
                        FrmUs.Activate()
                    End If

                Catch ex As Exception
                    Dim FrmUs As New FrmUs
                    FrmUs.ShowDialog()
                    FrmUs.Activate()
                End Try

            ElseIf arg_1 = "Frm_UpgradePlans" Then

                ''Here...Checking the arguments and then launching the respective form based on the type of User(Multi_USer and Signle_User)
                If arg_2 = "0" Then

                    ''Here... Multi User
                    ' Check Internet Connection
                    If My.Computer.Network.IsAvailable = True Then
                        Try
                            Dim Frm_UpgradePlans As New Frm_UpgradePlans
                            Frm_UpgradePlans.RibbonTab_Selected = arg_3
                            Frm_UpgradePlans.Type_of_user_Plan = 0
                            Frm_UpgradePlans.ShowDialog()
                            Frm_UpgradePlans.Activate()
                        Catch ex As Exception
                        End Try

                    Else
                        MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                ElseIf arg_2 = "1" Then

                    ' Check Internet Connection
                    If My.Computer.Network.IsAvailable = True Then
                        Try
                            Dim Frm_UpgradePlans As New Frm_UpgradePlans
                            Frm_UpgradePlans.RibbonTab_Selected = arg_3
                            Frm_UpgradePlans.Type_of_user_Plan = 1
                            Frm_UpgradePlans.ShowDialog()
                            Frm_UpgradePlans.Activate()
                        Catch ex As Exception
                        End Try

                    Else
                        MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

            ElseIf arg_1 = "Frm_Renewal_Lic" Then

                ''Here... Checking the internet connection and based on the user type(Multi_User & Single_User) processing the renewal form.
                ' Check Internet Connection
                If My.Computer.Network.IsAvailable = True Then
                    ''Here... Checking the type of User(Multi_User & Single_User) then processing the Renewal Form related to Multi_User & Single_User.
                    If arg_2 = "Nothing" Then
                        Dim Frm_Renewal_Lic As New Frm_Renewal_Lic
                        Frm_Renewal_Lic.RibbonTab_Selected_For_Lic_Renewal = arg_3
                        Frm_Renewal_Lic.Renewal_User_Type = "Nothing"
                        Frm_Renewal_Lic.ShowDialog()
                        Frm_Renewal_Lic.Activate()
                    ElseIf arg_2 = "0" Then
                        Dim Frm_Renewal_Lic As New Frm_Renewal_Lic
                        Frm_Renewal_Lic.RibbonTab_Selected_For_Lic_Renewal = arg_3
                        Frm_Renewal_Lic.Renewal_User_Type = "0"
                        Frm_Renewal_Lic.ShowDialog()
                        Frm_Renewal_Lic.Activate()
                    ElseIf arg_2 = "1" Then
                        Dim Frm_Renewal_Lic As New Frm_Renewal_Lic
                        Frm_Renewal_Lic.RibbonTab_Selected_For_Lic_Renewal = arg_3
                        Frm_Renewal_Lic.Renewal_User_Type = "1"
                        Frm_Renewal_Lic.ShowDialog()
                        Frm_Renewal_Lic.Activate()
                    End If
                Else
                    MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


                ''Here...Based on the server date, user has been forced to enter into the software which indicates the verification after 15 days.
            ElseIf arg_1 = "WinCAAT_Sch_Verification" Then

                ' Check Internet Connection for Server verification.
                If My.Computer.Network.IsAvailable = True Then

                    Try
                        Check_for_Which_CRM_Connection_String_to_Use()

                        Dim Result_Flag_for_Tag_Value As Boolean = Check_With_Server_For_License_Expiry_Date()
                        If Result_Flag_for_Tag_Value = False Then
                            ''Here...This is offline verification for checking the system time correctly without manipulating the date.
                            Offline_verification_for_exe_Logic()
                        End If

                    Catch ex As Exception

                        ''Here... This is offline verification for checking the system time correctly without manipulating the date.
                        Try
                            Offline_verification_for_exe_Logic()
                        Catch ex1 As Exception
                        End Try
                    End Try

                    'Here we are deleting the UPDS(update) registry key on the 1st day of the month
                    Try
                        Dim Cur_date As DateTime = DateTime.Now
                        If Cur_date.Day = 1 Then
                            Dim substf As String = "WinCAAT\Java"
                            Dim keyf As Microsoft.Win32.RegistryKey
                            keyf = Registry.CurrentUser.OpenSubKey("Software\" & substf, True)
                            keyf.DeleteValue("UPDS", False)
                            keyf.Close()
                        End If
                    Catch ex As Exception
                    End Try

                Else
                    ''This is offline verification for checking the system time correctly without manipulating the date.
                    Offline_verification_for_exe_Logic()
                End If

            ElseIf arg_1 = "Call_Renewal_From_WinCAAT_Exe" Then

                Try
                    If LCase(arg_3) = False Then
                        If My.Computer.Network.IsAvailable = True Then
                            processThread.Show("validating your renewal details ...Please Wait")
                            Try
                                Check_for_Which_CRM_Connection_String_to_Use()
                                Check_for_Server_connection()

                                If Blocked_from_server = True Then
                                    Block_Firewall_Make_UserSettings_For_todays_Date()
                                    Call EndProgressBar()
                                    Exit Sub
                                End If

                                Dim result_Flag_for_Tag_Value_A As Boolean = Check_With_Server_For_License_Expiry_Date()

                                If result_Flag_for_Tag_Value_A = True Then
                                    Call EndProgressBar()
                                    ''Here... asking user to close Excel and re-open it to get the latest updates
                                    If MessageBox.Show("Validation completed. excel will be closed and re-open now. Click Ok to continue") = DialogResult.OK Then
                                        Try
                                            Dim excelProcesses As Process() = Process.GetProcessesByName("EXCEL")
                                            For Each p As Process In excelProcesses
                                                p.Kill()
                                            Next
                                        Catch ex As Exception
                                        End Try
                                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")
                                    End If

                                Else
                                    Call EndProgressBar()
                                End If

                            Catch ex As Exception
                                Call EndProgressBar()
                            End Try
                        End If
                    End If
                Catch ex As Exception
                End Try

            ElseIf arg_1 = "Check_For_Updates_From_Ribbon" Then

                ''Here...if the navigation is from Ribbon_Menu to check for the updates then we have to check the internet connection and then process
                If My.Computer.Network.IsAvailable = True Then
                    Dim Frm_Doc_List As New Frm_Documents_Available_on_server
                    Frm_Doc_List.Navigating_from_Ribbon_Menu_Updates_Btn = True
                    Frm_Doc_List.Check_for_Latest_Updates_Available_on_server()
                Else
                    MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf arg_1 = "Check_For_Updates_From_Addin" Then

                ''Here...if the navigation is from the Addin to check for the updates then we have to check the internet connection and then process
                If My.Computer.Network.IsAvailable = True Then
                    Dim Frm_Doc_List As New Frm_Documents_Available_on_server
                    Frm_Doc_List.Navigating_from_Ribbon_Menu_Updates_Btn = False
                    Frm_Doc_List.Check_for_Latest_Updates_Available_on_server()
                End If


            ElseIf arg_1 = "Frm_Add_User_Account" Then

                ''Here ....First we are checking for indication on the server and if indication is there then we are checking with the number of users and then processing and addition of new user and be able process
                If My.Computer.Network.IsAvailable Then
                    Dim indication As Boolean = Check_for_Multiple_User_or_Not()
                    If indication = False Then
                        MessageBox.Show("Access denied. WinCAAT software has been installed in single user mode", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    If MessageBox.Show("Please save your work and open a blank workbook before continuing. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        Dim Frm_Add_User_Account As New Frm_Add_User_Account
                        Frm_Add_User_Account.ShowDialog()
                    Else
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


            ElseIf arg_1 = "Frm_New_Update_Registration" Then

                ''Here... Based on the type of user(Multi_User & Single_User), we are checking the internet connection and launching New_Reg_form
                If My.Computer.Network.IsAvailable Then
                    If arg_2 = "0" Then
                        'Multi user
                        ' Check Internet Connection
                        If My.Computer.Network.IsAvailable = True Then
                            Dim Frm_New_Update_Registration As New Frm_New_Update_Registration
                            Frm_New_Update_Registration.Register_From_Which_Tab = arg_3
                            Frm_New_Update_Registration.Type_of_user = 0
                            Frm_New_Update_Registration.ShowDialog()
                            Frm_New_Update_Registration.Activate()
                        Else
                            MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    ElseIf arg_2 = "1" Then
                        'Single user
                        ' Check Internet Connection
                        If My.Computer.Network.IsAvailable = True Then
                            Dim Frm_New_Update_Registration As New Frm_New_Update_Registration
                            Frm_New_Update_Registration.Register_From_Which_Tab = arg_3
                            Frm_New_Update_Registration.Type_of_user = 1
                            Frm_New_Update_Registration.ShowDialog()
                            Frm_New_Update_Registration.Activate()
                        Else
                            MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    End If
                Else
                    MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf arg_1 = "Frm_Customize_Tabs" Then

                If arg_2 = "1" Then
                    Try
                        Shell("cmd.exe /C """ & pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Enable_Disable_Software.bat"" -b", AppWinStyle.MinimizedFocus)
                    Catch ex As Exception
                    End Try

                ElseIf arg_2 = "Nothing" Then
                    'Calling System command for Add-ins
                    SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                    Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")

                ElseIf arg_2 = "Remove_WinCAAT_From_Excel" Then
                    ''Here... This will remove the Addin from the Excel
                    Try
                        Dim excelProcesses As Process() = Process.GetProcessesByName("EXCEL")
                        If (excelProcesses.Length > 0) Then
                            ' Close other excel instances if open any
                            If MessageBox.Show("Please save your work and close Excel before continuing. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                                For Each p As Process In excelProcesses
                                    p.Kill()
                                Next

                                'This code is used to delete the files in the folder
                                If Directory.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files") Then
                                    Dim Files_in_Folder As String() = Directory.GetFiles(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files")
                                    For Each File_Path As String In Files_in_Folder
                                        File.Delete(File_Path)
                                    Next
                                Else
                                    Try
                                        Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files")
                                        GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX", Environment.UserDomainName & "\" & Environment.UserName)
                                        GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", Environment.UserDomainName & "\" & Environment.UserName)
                                        GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files", Environment.UserDomainName & "\" & Environment.UserName)
                                    Catch ex As Exception
                                    End Try
                                End If

                                SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat", My.Resources.Dsbl_Rmv_WNS)
                                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat") Then
                                    Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat", "")
                                End If

                            Else
                                Exit Sub
                            End If
                        Else
                            SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat", My.Resources.Dsbl_Rmv_WNS)
                            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat") Then
                                Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat", "")
                            End If
                        End If
                        Call EndPrb()
                    Catch ex As Exception
                        Call EndPrb()
                        MessageBox.Show("WinCAAT could not be removed from Excel: " & ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    System.Diagnostics.Process.Start("EXCEL.EXE", arg_2)
                End If

            ElseIf arg_1 = "MisMatch_Trouble_shooter" Then
                'This code is used to navigate to the another form
                Dim Frm_Mismatch_VSTO As New Frm_Mismatch_VSTO
                Frm_Mismatch_VSTO.ShowDialog()


            ElseIf arg_1 = "Tally_Bit_RegODBC_Issue" Then
                ''Here... First, we are checking whether there is a Tally installaion or not
                ''Here... Aprt from that checking the Tally.ini file path and replacing the Server port number.

                Dim Tally_DirectoryPath As String = Nothing
                Dim Frm_Tally_Check = New Frm_Tally_Check
                Frm_Tally_Check.My_Excel_Bit_architecture = arg_2
                processThread.Show("Troubleshooting WinCAAT software...Please Wait")

                Try
                    Tally_DirectoryPath = Checking_for_Tally_Installed_Location()
                    If Tally_DirectoryPath IsNot Nothing Then
                        Check_Tally_Ini_file_and_replace_Port_Number_to_Nine_zero(Tally_DirectoryPath)
                        Call EndProgressBar()
                        Frm_Tally_Check.Got_Tally_Installed_Location = True
                        Frm_Tally_Check.Txt_Selectedpath.Text = Tally_DirectoryPath
                        Frm_Tally_Check.ShowDialog()
                    Else
                        Call EndProgressBar()
                        Frm_Tally_Check.Got_Tally_Installed_Location = False
                        Frm_Tally_Check.ShowDialog()
                    End If

                Catch ex As Exception
                    Call EndProgressBar()
                    Frm_Tally_Check.Got_Tally_Installed_Location = False
                    Frm_Tally_Check.ShowDialog()
                End Try

            ElseIf arg_1 = "From_WinCAATSuite_To_Activation_Form" Then

                ''Here... Based on the type of Lic, we are passing the multi values and autofilled the values in the Activation Form and launching the form.
                Dim args As String() = System.Environment.GetCommandLineArgs()

                If args(2).ToString() = "PAID" Then
                    ''Here... For the Paid type of licence from website, we are autofilling the values in the Form.

                    'Paid new license
                    If My.Computer.Network.IsAvailable = True Then
                        Try
                            Dim Frm_activate_Demo_Paid_License As New frmactivation
                            Check_for_Demo_Paid_License = 2 'Paid New license
                            'Here we are checking that client has got multiple license or single license
                            If args(3).ToString.Contains("@") Then
                                Dim subs As String() = args(3).ToString.Split("@"c)
                                Frm_activate_Demo_Paid_License.Txt_16DigitSerialNumber.Text = subs(0).ToString
                                Frm_activate_Demo_Paid_License.Cbo_Multiple_License_list.Items.Add("@" & subs(1).ToString)
                                Frm_activate_Demo_Paid_License.Cbo_Multiple_License_list.SelectedIndex = 0
                            Else
                                Frm_activate_Demo_Paid_License.Txt_16DigitSerialNumber.Text = args(3).ToString
                            End If
                            Frm_activate_Demo_Paid_License.txtGKClientName.Text = args(4).ToString
                            Frm_activate_Demo_Paid_License.UserType = args(5).ToString
                            If args(6).ToString = "New" Then
                                Frm_activate_Demo_Paid_License.Rb_New_Registration.Checked = True
                            ElseIf args(6).ToString = "Existing" Then
                                Frm_activate_Demo_Paid_License.Rb_Existing_Registration.Checked = True
                            End If
                            Frm_activate_Demo_Paid_License.Txt_EmailID.Text = args(7).ToString
                            Frm_activate_Demo_Paid_License.Txt_Password.Text = args(8).ToString
                            Frm_activate_Demo_Paid_License.txt_Reenter_Reg_Password.Text = args(8).ToString
                            Frm_activate_Demo_Paid_License.Chk_Open_Excel.Checked = False
                            'Here, we are hiding the message box which shows the users with correct Lic found.
                            Hide_Msg_box_for_Combo_Offer = True
                            Frm_activate_Demo_Paid_License.Activation_from_WinCAAT_Suite_Installer_comboPack_Logic()

                        Catch ex As Exception

                        End Try
                    Else
                        MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If


                ElseIf args(2).ToString() = "DEMO" Then
                    ''Here...For Demo versio, we are autofilling the values of the form.
                    If My.Computer.Network.IsAvailable = True Then
                        Try
                            Dim Frm_Activate_Demo_License As New Frm_Activate_Demo_License
                            Frm_Activate_Demo_License.UserType = 0
                            Frm_Activate_Demo_License.Navigating_From_exe = False
                            Frm_Activate_Demo_License.Txt_ClientName.Text = args(4).ToString
                            Frm_Activate_Demo_License.Txt_16DigitSerialNumber.Text = args(3).ToString
                            Frm_Activate_Demo_License.Txt_EmailID.Text = args(7).ToString
                            Frm_Activate_Demo_License.Chk_Open_Excel.Checked = False
                            'Here, we are hiding the message box which shows the users with correct Lic found.
                            Hide_Msg_box_for_Combo_Offer = True
                            Frm_Activate_Demo_License.WinCAAT_Suite_Combo_Activation_for_Demo_License()
                            Frm_Activate_Demo_License.Click_On_Activate_Formatted_System_Ok_Button()
                        Catch ex As Exception

                        End Try
                    Else
                        MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

            ElseIf arg_1 = "From_WinCAATSuite_To_ReactivateSurrender_Form" Then

                ''Here .. Based on the type of Lic and able to surrender the Lic. By autofilling the values Here we are checking whether the cleint has surrendered the Lic or not and processing it further.
                Dim args As String() = System.Environment.GetCommandLineArgs()

                If args(2).ToString() = "PAID" Then
                    If My.Computer.Network.IsAvailable = True Then
                        Try
                            Dim Frm_ReActivate_Surrendered_License As New Frm_Activate_Surrendered_License
                            'Here we are checking that client has got multiple license or single license
                            If args(3).ToString.Contains("@") Then
                                Dim subs As String() = args(3).ToString.Split("@"c)
                                Frm_ReActivate_Surrendered_License.Txt_16DigitSerialNumber.Text = subs(0).ToString
                                Frm_ReActivate_Surrendered_License.Cbo_Multiple_License_list.Items.Add("@" & subs(1).ToString)
                                Frm_ReActivate_Surrendered_License.Cbo_Multiple_License_list.SelectedIndex = 0
                            Else
                                Frm_ReActivate_Surrendered_License.Txt_16DigitSerialNumber.Text = args(3).ToString
                            End If
                            Frm_ReActivate_Surrendered_License.Txt_ClientName.Text = args(4).ToString
                            Frm_ReActivate_Surrendered_License.Reactivate_Type_of_user = args(5).ToString
                            Frm_ReActivate_Surrendered_License.Txt_EmailID.Text = args(7).ToString
                            Frm_ReActivate_Surrendered_License.Txt_Password.Text = args(8).ToString
                            Frm_ReActivate_Surrendered_License.Chk_Open_Excel.Checked = False
                            'Here, we are hiding the message box which shows the users with correct Lic found.
                            Hide_Msg_box_for_Combo_Offer = True
                            Frm_ReActivate_Surrendered_License.From_WinCAATSuite_To_ReactivateSurrender_Form()


                        Catch ex As Exception

                        End Try
                    Else
                        MessageBox.Show("No internet!", "eCAAT Suite", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

            ElseIf arg_1 = "From_WinCAATSuite_To_ActivateFormatted_Form" Then

                ''Here... By autofilling the values here with only Lic value and process,
                Dim args As String() = System.Environment.GetCommandLineArgs()

                If args(2).ToString() = "PAID" Then
                    'Paid new license
                    If My.Computer.Network.IsAvailable = True Then
                        Try
                            Dim Frm_ActivateFormattedSystem As New Frm_ActivateFormattedSystem
                            Frm_ActivateFormattedSystem.Txt_16DigitSerialNumber.Text = args(3).ToString
                            Frm_ActivateFormattedSystem.Txt_ClientName.Text = args(4).ToString

                            Frm_ActivateFormattedSystem.UserType = args(5).ToString
                            Frm_ActivateFormattedSystem.Txt_EmailID.Text = args(7).ToString
                            Frm_ActivateFormattedSystem.Txt_Password.Text = args(8).ToString
                            Frm_ActivateFormattedSystem.Chk_Open_Excel.Checked = False
                            'Here, we are hiding the message box which shows the users with correct Lic found.
                            Hide_Msg_box_for_Combo_Offer = True
                            Frm_ActivateFormattedSystem.Migration_of_WinCAAT_To_eCAATSuite(args(3).ToString)

                        Catch ex As Exception

                        End Try
                    Else
                        MessageBox.Show("No internet!", "eCAAT Suite", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Shared Function Compare_Version_Parts(a As String, b As String) As Integer
        Dim pa As String() = a.Split("."c)
        Dim pb As String() = b.Split("."c)
        For i As Integer = 0 To Math.Max(pa.Length, pb.Length) - 1
            Dim va As Integer = If(i < pa.Length, CInt(pa(i)), 0)
            Dim vb As Integer = If(i < pb.Length, CInt(pb(i)), 0)
            If va <> vb Then Return va.CompareTo(vb)
        Next
        Return 0
    End Function

#End Region

End Class
End Namespace
