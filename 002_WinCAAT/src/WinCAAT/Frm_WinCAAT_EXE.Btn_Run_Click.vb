' Handles the Run button by taking one of three paths, tested in order: the enable panel (when
' Grp_Solution_Usability_Enable_WinCAAT is visible), the normal options window, or pending
' activation. The enable path closes Excel after the user agrees and launches the eCAAT installer
' or VSTO manifest under pfFolderPath. It then either opens Excel through a generated batch file
' or rebuilds the form. The options path turns the checked radio button into an option string and
' passes it to Check_For_Selected_options_in_All_Cases_Passed_Open_Normal_Window. The activation
' path classifies the serial key, opens the matching activation form modally, then exits the
' application.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Management
Imports PRISAREX_PF

Namespace WinCAAT
Partial Public Class Frm_WinCAAT_EXE
    Inherits System.Windows.Forms.Form



    Private Sub Btn_Run_Click(sender As Object, e As EventArgs) Handles Btn_Run.Click
        ' Only the first true condition runs, so while the enable panel is visible the other two
        ' flags are never read.
        If Grp_Solution_Usability_Enable_WinCAAT.Visible = True Then
            Try
                ' GetProcessesByName takes the name without ".exe"; an empty array means Excel is
                ' not running and no prompt appears.
                Dim processList As Process() = Process.GetProcessesByName("EXCEL")
                If processList.Length > 0 Then

                    If MessageBox.Show("Please save your work and close Excel before continuing. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        For Each prs As Process In processList
                            ' Kill ends Excel without saving, which is why the prompt asks the
                            ' user to save first; a failed Kill jumps to the Catch at the end of
                            ' this branch.
                            prs.Kill()
                        Next
                    Else
                        Exit Sub
                    End If

                End If
                processThread.Show("Applying Changes...Please Wait")


                ' When eCAAT is not yet installed for this user account, it is installed from the
                ' Program Files copy; otherwise it is only re-enabled if its load state calls for
                ' it.
                If eCAAT_Installed_in_user_account_or_Not = False Then
                    EndPrb()
                    Dim eCAAT_Version_in_RegistryKey As String = Nothing
                    ' For example, a version "a.b" becomes "eCAAT_a_b", the folder name checked
                    ' under Application Files.
                    eCAAT_Version_in_RegistryKey = myVersion.Replace(".", "_")
                    eCAAT_Version_in_RegistryKey = "eCAAT_" & eCAAT_Version_in_RegistryKey
                    ' Setup.exe is tried before the .vsto manifest, and both need the versioned
                    ' folder; because "And" is used rather than "AndAlso", both checks are always
                    ' evaluated.
                    If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\Setup.exe") And Directory.Exists(pfFolderPath + "\PRISAREX\eCAAT\Application Files\" & eCAAT_Version_in_RegistryKey & "") Then
                        Call_VSTO_File_With_the_help_of_exe(pfFolderPath + "\PRISAREX\eCAAT\Setup.exe")
                    ElseIf File.Exists(pfFolderPath + "\PRISAREX\eCAAT\eCAAT.vsto") And Directory.Exists(pfFolderPath + "\PRISAREX\eCAAT\Application Files\" & eCAAT_Version_in_RegistryKey & "") Then
                        Call_VSTO_File_With_the_help_of_exe(pfFolderPath + "\PRISAREX\eCAAT\eCAAT.vsto")
                    Else
                        ' If the file or the versioned folder is missing, the user is told and the
                        ' form closes without installing.
                        MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndPrb()
                        Me.Close()
                        Exit Sub
                    End If



                    ' The install flag is read again after the launch, so Excel opens only if the
                    ' flag has since become True and the other three prerequisites also hold.
                    If License_exists_in_Registry = True And DotNet_Framework_status = True And Visual_Studio_tools_office = True And eCAAT_Installed_in_user_account_or_Not = True Then
                        ' The batch file is generated first and then run from WNC_Files with an
                        ' empty argument string, before the form closes.
                        Generate_Bat_Files("Opn_XL.bat")
                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Opn_XL.bat", "")
                        EndPrb()
                        Me.Close()
                    Else
                        EndPrb()
                        ' Otherwise the form rebuilds itself in place by clearing its controls,
                        ' re-creating them and rerunning the Load handler on the fresh controls.
                        Me.Controls.Clear()
                        InitializeComponent()
                        Frm_WinCAAT_EXE_Load(Me, New EventArgs)
                    End If

                ElseIf eCAAT_Load_Behavior <> "3" Or Resiliency_Status = False Then
                    EndPrb()
                    Enable_eCAAT_Module_with_Bat_Files()
                End If
            Catch ex As Exception
                EndPrb()
                ' Any exception in this branch, including a failed Kill or install launch, ends
                ' here and its message is shown.
                MessageBox.Show("The changes could not be applied." & vbNewLine & ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        ElseIf All_Cases_Passed_Open_Normal_Window = True Then
            ' At most one option string is chosen, following the order of these checks; if no
            ' button matches, Nothing is passed on.
            Dim Selcted_option As String = Nothing
            If RB_Open_Excel.Checked = True Then
                Selcted_option = "RB_Open_Excel"
            ElseIf RB_Excel_Admin_Mode.Checked = True Then
                Selcted_option = "RB_Excel_Admin_Mode"
            ElseIf RB_Check_Updates.Checked = True Then
                Selcted_option = "RB_Check_Updates"
            ElseIf RB_ViewRelNotes.Checked = True Then
                Selcted_option = "RB_ViewRelNotes"

            ElseIf RB_Open_Cust_Portal.Checked = True Then
                Selcted_option = "RB_Open_Cust_Portal"
            ElseIf RB_Remove_Win_Software.Checked = True Then
                ' This radio button has two possible captions, and the option depends on its exact
                ' text; any other caption leaves Selcted_option as Nothing.
                If RB_Remove_Win_Software.Text = "Enable / Disable WinCAAT Software from MS Excel" Then
                    Selcted_option = "Show_Enable_Disable_Form"

                ElseIf RB_Remove_Win_Software.Text = "Disable WinCAAT software from MS Excel" Then
                    Selcted_option = "RB_Remove_Win_Software"

                End If
            ElseIf RB_Uninstall_Win_Software.Checked = True Then
                Selcted_option = "RB_Uninstall_Win_Software"

            ElseIf RB_Surrender_and_Uninstall_Win_Software.Checked = True Then

                ' Surrender and uninstall need admin rights; without them the application offers
                ' to restart itself elevated.
                Dim isAdmin As Boolean
                isAdmin = Check_for_Admin_Mode()
                If isAdmin = True Then
                Else
                    Dim Confirm_Troubleshooter_as_Admin_service As DialogResult

                    Confirm_Troubleshooter_as_Admin_service = MessageBox.Show("You need admin rights to perform this action, WinCAAT troubleshooter will restart with admin rights." & vbNewLine & "Do you want to continue?",
                                                                  "WinCAAT Troubleshooter", MessageBoxButtons.YesNo)


                    If Confirm_Troubleshooter_as_Admin_service = DialogResult.Yes Then
                    Else
                        Exit Sub
                    End If

                    ' Application.Exit only asks the message loops to end and then returns, so the
                    ' elevated copy below is still started.
                    Application.Exit()
                    Dim proc1 As Process = Nothing

                    Dim procStartInfo1 As New ProcessStartInfo()
                    ' The elevated copy starts from a fixed ProgramData path, not from
                    ' pfFolderPath; the "runas" verb with UseShellExecute raises the elevation
                    ' prompt.
                    procStartInfo1.FileName = "C:\ProgramData\PRISAREX\eCAAT\WinCAAT.exe"
                    procStartInfo1.Verb = "runas"
                    procStartInfo1.Arguments = ""
                    procStartInfo1.WindowStyle = ProcessWindowStyle.Normal
                    procStartInfo1.UseShellExecute = True
                    proc1 = Process.Start(procStartInfo1)


                    Exit Sub
                End If

                Selcted_option = "Surrender_Uninstall_software"
            End If

            processThread.Show("Applying Changes...Please Wait")
            Check_For_Selected_options_in_All_Cases_Passed_Open_Normal_Window(Selcted_option)

        ElseIf Only_Activation_Process_Is_Pending = True Then
            ' This is the same Excel prompt as the first path, but here a failed Kill is caught
            ' locally.
            Dim processList1 As Process() = Process.GetProcessesByName("EXCEL")
            If processList1.Length > 0 Then
                ' The OS name is read before the Try so that the Catch can test it.
                Dim serveros As String = My.Computer.Info.OSFullName
                Try
                    If MessageBox.Show("Please save your work and close Excel before continuing. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        For Each prs As Process In processList1
                            prs.Kill()
                        Next
                    Else
                        Exit Sub
                    End If

                Catch ex As Exception
                    ' On an OS whose name contains "Server" or "Virtual", a failed Kill is ignored
                    ' and activation goes on; elsewhere it stops the click.
                    If serveros.Contains("Server") Or serveros.Contains("Virtual") Then
                    Else
                        MessageBox.Show("Excel could not be closed." & vbNewLine & ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End Try

            End If
            If My.Computer.Network.IsAvailable = True Then

                ' Comparing with Nothing is also True for an empty text box, because VB treats
                ' Nothing as "" in string comparisons.
                If Txt_ClientName.Text = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please enter Client name", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' "0" means current user and "1" means all users; if neither is checked, UserType
                ' stays Nothing.
                Dim UserType As String = Nothing
                If Rb_Current_User.Checked = True Then
                    UserType = "0"
                ElseIf Rb_All_Users.Checked = True Then
                    UserType = "1"
                End If

                processThread.Show("Verifying License...Please Wait")
                Dim Function_Return_value As String = Nothing
                Try


                    ' The returned string selects which activation form opens; any value not
                    ' matched below falls into the formatted-system case.
                    Function_Return_value = check_for_the_SerialKey_Belongs_to_Which_Group()
                    EndPrb()
                    If Function_Return_value = "New_Paid_License" Then
                        Dim thanks As New frmactivation
                        thanks.txtGKClientName.Text = Txt_ClientName.Text
                        thanks.Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text
                        ' For a multi-user license, the child form selects the same license entry
                        ' and locks it; if nothing is selected, ToString throws inside the Try and
                        ' the combo box stays enabled.
                        If One_License_with_Multiple_User = True Then
                            Try
                                thanks.Cbo_Multiple_License_list.SelectedIndex = thanks.Cbo_Multiple_License_list.FindString(Cbo_Multiple_License_list.SelectedItem.ToString)
                                thanks.Cbo_Multiple_License_list.Enabled = False
                            Catch ex As Exception
                            End Try
                        End If
                        thanks.Txt_16DigitSerialNumber.Enabled = False
                        thanks.Btn_Verify_SerialNumber.Enabled = False
                        thanks.UserType = UserType
                        ' The value 2 marks the license as paid.
                        Check_for_Demo_Paid_License = 2 ' for paid License
                        thanks.TabControl1.SelectedIndex = 1
                        thanks.Navigating_From_exe = True
                        ' This form hides while the child dialog runs modally, and the whole
                        ' application exits once the dialog closes.
                        Me.Hide()
                        thanks.ShowDialog()
                        thanks.Activate()
                        Application.Exit()
                        Exit Sub
                    ElseIf Function_Return_value = "New_Demo_License" Then
                        ' Demo licenses are always activated for the current user (UserType 0
                        ' below), so choosing all users first needs the user's consent.
                        If Rb_All_Users.Checked = True Then
                            Dim Stoppred_For_Demo_License As DialogResult = MessageBox.Show("Demo Licenses can only be activated for the Current User." & vbNewLine & "Click YES to activate the license for this user.", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                            If Stoppred_For_Demo_License = DialogResult.Yes Then
                            Else
                                Exit Sub
                            End If

                        End If

                        Dim thanks As New Frm_Activate_Demo_License
                        thanks.Txt_ClientName.Text = Txt_ClientName.Text
                        thanks.Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text
                        thanks.UserType = 0
                        thanks.Navigating_From_exe = True
                        Me.Hide()
                        thanks.ShowDialog()
                        Application.Exit()
                        Exit Sub
                    ElseIf Function_Return_value = "reactivate_Surrendered_License" Then
                        Dim Activate_Surrendered_License_frm As New Frm_Activate_Surrendered_License
                        Activate_Surrendered_License_frm.Txt_ClientName.Text = Txt_ClientName.Text
                        Activate_Surrendered_License_frm.Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text

                        If One_License_with_Multiple_User = True Then
                            Try
                                Activate_Surrendered_License_frm.Cbo_Multiple_License_list.SelectedIndex = Activate_Surrendered_License_frm.Cbo_Multiple_License_list.FindString(Cbo_Multiple_License_list.SelectedItem.ToString)
                                Activate_Surrendered_License_frm.Cbo_Multiple_License_list.Enabled = False
                            Catch ex As Exception
                            End Try
                        End If
                        Activate_Surrendered_License_frm.Reactivate_Type_of_user = UserType
                        Activate_Surrendered_License_frm.Txt_16DigitSerialNumber.Enabled = False
                        Activate_Surrendered_License_frm.Btn_Verify_serialNumber.Enabled = False
                        Activate_Surrendered_License_frm.Navigating_From_exe = True
                        Me.Hide()
                        Activate_Surrendered_License_frm.ShowDialog()
                        Application.Exit()
                        Exit Sub
                    ElseIf Function_Return_value = "Invalid_SerialNo" Then
                        MessageBox.Show("Invalid serial number. Please contact WinCAAT Support Team.", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        ' Any other result, including Nothing, is treated as a reactivation after
                        ' a formatted system.
                        Function_Return_value = "Formatted_System"
                        Dim Activate_Formatted_License_frm As New Frm_ActivateFormattedSystem
                        Activate_Formatted_License_frm.Txt_ClientName.Text = Txt_ClientName.Text
                        Activate_Formatted_License_frm.Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text
                        If One_License_with_Multiple_User = True Then
                            Try
                                ' This form receives the selected license as text through
                                ' Nav_Combobox_value, not as a combo box index.
                                Activate_Formatted_License_frm.Nav_Combobox_value = Cbo_Multiple_License_list.SelectedItem.ToString
                            Catch ex As Exception
                            End Try
                        End If
                        Activate_Formatted_License_frm.UserType = UserType
                        Activate_Formatted_License_frm.Navigating_From_exe = True
                        Me.Hide()
                        Activate_Formatted_License_frm.ShowDialog()

                        Application.Exit()
                        Exit Sub
                    End If

                Catch ex As Exception
                    ' Exceptions from classifying the key or from the child forms only close the
                    ' progress window, and no message is shown.
                    EndPrb()

                End Try

            Else
                EndProgressBar()
                ' Without a network connection, activation is not attempted.
                MessageBox.Show("Please check your internet connection!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        End If
    End Sub
End Class
End Namespace
