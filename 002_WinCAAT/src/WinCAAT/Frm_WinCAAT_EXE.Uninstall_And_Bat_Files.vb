Imports System.IO
Imports System.Security.Principal
Imports Microsoft.Win32
Imports WinCAAT.Activation_Global_Variables
Imports PRISAREX_PF.processThread

Namespace WinCAAT
Partial Public Class Frm_WinCAAT_EXE
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Uninstall_Click(sender As Object, e As EventArgs) Handles Btn_Uninstall.Click
        If Check_for_Admin_Mode() = False Then
            If MessageBox.Show("You need admin rights to perform this action, WinCAAT troubleshooter will restart with admin rights." + vbCrLf + "Do you want to continue?", "WinCAAT Troubleshooter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Application.Exit()
                Dim Form As Diagnostics.Process = Nothing
                Dim Start As New Diagnostics.ProcessStartInfo
                Start.FileName = "C:\ProgramData\PRISAREX\eCAAT\WinCAAT.exe"
                Start.Verb = "runas"
                Start.Arguments = ""
                Start.WindowStyle = ProcessWindowStyle.Normal
                Start.UseShellExecute = True
                Form = Process.Start(Start)
            Else
                If Environment.Is64BitOperatingSystem = True Then
                    Generate_Bat_Files("UnI_WNS_64.bat")
                Else
                    Generate_Bat_Files("UnI_WNS_32.bat")
                End If
                Try
                    Dim excelProcesses() = Process.GetProcessesByName("EXCEL")
                    If excelProcesses.Length > 0 Then
                        If MessageBox.Show("Please save your work and close Excel before continuing. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                            For Each excelProcess In excelProcesses
                                excelProcess.Kill()
                            Next
                            If Environment.Is64BitOperatingSystem = True Then
                                If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat") Then
                                    Wait_For_Process_to_Complete(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat", "")
                                End If
                            Else
                                If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat") Then
                                    Wait_For_Process_to_Complete(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat", "")
                                End If
                            End If
                            EndPrb()
                            Me.Close()
                        Else
                            Exit Sub
                        End If
                    Else
                        If Environment.Is64BitOperatingSystem = True Then
                            If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat") Then
                                Wait_For_Process_to_Complete(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat", "")
                            End If
                        Else
                            If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat") Then
                                Wait_For_Process_to_Complete(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat", "")
                            End If
                        End If
                        EndPrb()
                        Me.Close()
                    End If
                Catch ex As Exception
                    MessageBox.Show("The uninstall could not be completed: " + ex.Message, "WinCAAT Troubleshooter")
                End Try
            End If

            Exit Sub
        Else
            If Environment.Is64BitOperatingSystem = True Then
                Generate_Bat_Files("UnI_WNS_64.bat")
            Else
                Generate_Bat_Files("UnI_WNS_32.bat")
            End If
            Try
                Dim excelProcesses() = Process.GetProcessesByName("EXCEL")
                If excelProcesses.Length > 0 Then
                    If MessageBox.Show("Please save your work and close Excel before continuing. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        For Each excelProcess In excelProcesses
                            excelProcess.Kill()
                        Next
                        If Environment.Is64BitOperatingSystem = True Then
                            If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat") Then
                                Wait_For_Process_to_Complete(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat", "")
                            End If
                        Else
                            If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat") Then
                                Wait_For_Process_to_Complete(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat", "")
                            End If
                        End If
                        EndPrb()
                        Me.Close()
                    Else
                        Exit Sub
                    End If
                Else
                    If Environment.Is64BitOperatingSystem = True Then
                        If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat") Then
                            Wait_For_Process_to_Complete(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat", "")
                        End If
                    Else
                        If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat") Then
                            Wait_For_Process_to_Complete(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat", "")
                        End If
                    End If
                    EndPrb()
                    Me.Close()
                End If
            Catch ex As Exception
                MessageBox.Show("The uninstall could not be completed: " + ex.Message, "WinCAAT Troubleshooter")
            End Try
        End If

    End Sub
    Private Sub Enable_eCAAT_Module_with_Bat_Files()
        Dim Bat_File_name As String = Nothing
        Bat_File_name = "Ena_eS.bat"
        Generate_Bat_Files(Bat_File_name)
        If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\Ena_eS.bat") Then
            Wait_For_Process_to_Complete(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\Ena_eS.bat", "")
            If DotNet_Framework_status And Visual_Studio_tools_office And eCAAT_Installed_in_user_account_or_Not And License_exists_in_Registry Then
                Generate_Bat_Files("Opn_XL.bat")
                Wait_For_Process_to_Complete(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\Opn_XL.bat", "")
                EndProgressBar()
                Application.Exit()
            Else
                Controls.Clear()
                InitializeComponent()
                Frm_WinCAAT_EXE_Load(Me, New EventArgs)
            End If

        End If
    End Sub
    Private Sub Call_VSTO_File_With_the_help_of_exe(ByVal File As String)
        PRISAREX_PF.processThread.Show("Please click Install in the window that opens...")
        Try
            Dim VSTO_Process As New Process()
            Try

                With VSTO_Process.StartInfo
                    .UseShellExecute = True
                    .FileName = File
                End With
                VSTO_Process.Start()
                VSTO_Process.WaitForExit()
            Catch ex As Exception
            End Try
            Dim i As Integer = 0
            Dim updatekey As RegistryKey
            Do
                updatekey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\Excel\Addins\eCAAT", False)
                If i > 30 Then
                    EndPrb()
                    MessageBox.Show("Could not verify whether WinCAAT software was added to Excel. Please re-open WinCAAT Troubleshooter.")
                    Me.Close()
                    Exit Sub
                End If
                Dim excelProcesses() = Process.GetProcessesByName("VSTOInstaller")
                If excelProcesses.Length > 0 Then

                    If updatekey IsNot Nothing Then
                        eCAAT_Installed_in_user_account_or_Not = True
                        eCAAT_Load_Behavior = CStr(updatekey.GetValue("LoadBehavior"))
                        updatekey.Close()
                        Exit Do
                    End If
                    Threading.Thread.Sleep(1000)
                    i = i + 1
                Else
                    If updatekey IsNot Nothing Then
                        eCAAT_Load_Behavior = CStr(updatekey.GetValue("LoadBehavior"))
                        If eCAAT_Load_Behavior IsNot Nothing Then
                            eCAAT_Installed_in_user_account_or_Not = True
                        End If
                        updatekey.Close()
                    End If
                    EndPrb()
                    Exit Sub

                End If
            Loop
            EndPrb()
        Catch ex As Exception
            EndPrb()
        End Try
        EndPrb()
    End Sub
    Private Sub Generate_Bat_Files(filename As String)
        Try
            If Directory.Exists(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files") Then
                ' Get all files within the directory
                Dim files = Directory.GetFiles(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files")

                ' Iterate through each file and delete it
                For Each batFile As String In files
                    File.Delete(batFile)
                Next
            Else
                Try
                    Directory.CreateDirectory(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files")
                    GiveFUllPermissionsToFolder(pfFolderPath + "\PRISAREX", Environment.UserDomainName & "\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath + "\PRISAREX\eCAAT", Environment.UserDomainName & "\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files", Environment.UserDomainName & "\" & Environment.UserName)
                Catch ex As Exception
                End Try
            End If
            Select Case filename
                Case "Ena_eS.bat"
                    SavefromResources_BatFile(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\" + filename, My.Resources.Ena_eS)
                Case "Opn_XL.bat"
                    SavefromResources_BatFile(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\" + filename, My.Resources.Opn_XL)
                Case "Dsbl_Rmv_WNS.bat"
                    SavefromResources_BatFile(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\" + filename, My.Resources.Dsbl_Rmv_WNS)
                Case "UnI_WNS_32.bat"
                    SavefromResources_BatFile(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\" + filename, My.Resources.UnI_WNS_32)
                Case "UnI_WNS_64.bat"
                    SavefromResources_BatFile(pfFolderPath + "\PRISAREX\eCAAT\WNC_Files\" + filename, My.Resources.UnI_WNS_64)
            End Select
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Open_Excel_In_Admin_Mode()
        Dim Open_Excel As New Process()
        Try
            With Open_Excel.StartInfo
                .UseShellExecute = True
                .Verb = "runas"
                .FileName = "Excel.exe"
            End With
            Open_Excel.Start()
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Rb_Current_User_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Current_User.Click, Rb_Current_User.CheckedChanged
        If Rb_Current_User.Checked = True Then
            Grp_Lic_Parameters.Enabled = True
        End If
    End Sub

    Private Sub Rb_All_Users_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_All_Users.CheckedChanged
        If Rb_All_Users.Checked = True Then
            Dim identity As WindowsIdentity = WindowsIdentity.GetCurrent()
            Dim principal As New WindowsPrincipal(identity)
            Dim AdminCheck As Boolean = principal.IsInRole(WindowsBuiltInRole.Administrator)
            If AdminCheck = False Then
                If MessageBox.Show("You need admin rights to perform this action, WinCAAT troubleshooter will restart with admin rights." + vbCrLf + "Do you want to continue?", "WinCAAT Troubleshooter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Application.Exit()
                    Dim Form As Diagnostics.Process = Nothing
                    Dim Start As New Diagnostics.ProcessStartInfo
                    Start.FileName = "C:\ProgramData\PRISAREX\eCAAT\WinCAAT.exe"
                    Start.Verb = "runas"
                    Start.Arguments = ""
                    Start.WindowStyle = ProcessWindowStyle.Normal
                    Start.UseShellExecute = True
                    Form = Process.Start(Start)
                Else
                    Rb_Current_User.Checked = True
                End If
            Else
                Grp_Lic_Parameters.Enabled = True
            End If
        End If
    End Sub

    Private Sub Txt_16DigitSerialNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress
        If e.KeyChar = Convert.ToChar(8) Then
            Exit Sub
        End If
        If Len(Txt_16DigitSerialNumber.Text) = 4 Then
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
End Class
End Namespace
