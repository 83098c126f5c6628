Imports System.ComponentModel
Imports System.IO
Imports System.IO.File
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security
Imports System.Threading
Imports System.Windows
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry
Imports System.Management
Imports PRISAREX_PF

Namespace WinCAAT
Partial Public Class Frm_WinCAAT_EXE
    Inherits System.Windows.Forms.Form

    Private Sub Frm_WinCAAT_EXE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        processThread.Show("Troubleshooting WinCAAT software...Please Wait")

        If My.Computer.Network.IsAvailable = True Then

            Try
                Class_exe_Loading.Check_for_Server_connection()
            Catch ex As Exception

            End Try

            If Blocked_from_server = False Then

                If Class_exe_Loading.Check_With_Server_For_License_Expiry_Date = True Then
                    License_exists_in_Registry = True
                    Update_Solutions_Box_Based_on_status("Licensed", True)
                Else
                    License_exists_in_Registry = False
                    Update_Solutions_Box_Based_on_status("Licensed", False)
                End If

            Else

                If Class_exe_Loading.Offline_verification_for_exe_Logic = True Then
                    License_exists_in_Registry = True
                    Update_Solutions_Box_Based_on_status("Licensed", True)
                Else
                    Update_Solutions_Box_Based_on_status("Licensed", False)
                End If

                If Blocked_from_server = True Then

                    lbl_No_Internet_license.Text = "Anti-virus/ firewall has blocked WinCAAT software / No internet"
                    lbl_No_Internet_license.Visible = True
                    lbl_blocked_case_3.Visible = True
                    lbl_blocked_case_3.Text = "Anti-virus/ firewall has blocked WinCAAT software / No internet"
                    Label3.Visible = False

                    RB_Remove_Win_Software.Enabled = True
                    RB_Open_Excel.Enabled = True
                    RB_Check_Updates.Enabled = False
                    RB_ViewRelNotes.Enabled = True
                    RB_Excel_Admin_Mode.Enabled = False
                    RB_Open_Cust_Portal.Enabled = False
                    RB_Uninstall_Win_Software.Enabled = True
                    Btn_Close.Enabled = False

                    Class_exe_Loading.Block_Firewall_Make_UserSettings_For_todays_Date()

                End If
            End If

        Else

            If Class_exe_Loading.Offline_verification_for_exe_Logic = True Then
                License_exists_in_Registry = True
                Update_Solutions_Box_Based_on_status("Licensed", True)
            Else
                Update_Solutions_Box_Based_on_status("Licensed", False)
            End If
        End If

        Form_Load_Events_2nd_Step()

        '//Calling while loading form 
        All_Cases_Passed_Execute_Common_Functions()

        Try
            Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files")
            GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files", Environment.UserDomainName & "\" & Environment.UserName)

        Catch ex As Exception

        End Try

        If Check_for_Admin_Mode() = True Then
            Me.Text = "WinCAAT Troubleshooter (Admin Mode)" & " - " & myVersion
        Else
            Me.Text = "WinCAAT Troubleshooter" & " - " & myVersion
        End If

        'Deleting unwanted files and folders
        Try
            Delete_Unwanted_files_folders_from_Different_Locations()
        Catch ex As Exception

        End Try

        '//Used this to check if it is connecting to wincaat server to check for updates or not or if WPPS environment exists or not
        Try
            If All_Cases_Passed_Open_Normal_Window = True Then

                If Read_from_registry_WPPS_Currentuser() = True Then
                    RB_Remove_Win_Software.Text = "Enable / Disable WinCAAT Software from MS Excel"
                Else
                    RB_Remove_Win_Software.Text = "Disable WinCAAT software from MS Excel"
                End If

                If My.Computer.Network.IsAvailable = True Then
                    Check_For_Selected_options_in_All_Cases_Passed_Open_Normal_Window("Check_EXE_Load_Updates")
                End If

            End If
        Catch ex As Exception

        End Try


        Me.BringToFront()

    End Sub

    Private Sub Form_Load_Events_2nd_Step()

        'Checking if .net frmework is installed in Registry
        Dim key As RegistryKey = LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", False)
        If key IsNot Nothing Then
            DotNet_Framework_status = True
            DotNet_In_Sys_Location = True
            key.Close()
            Update_Solutions_Box_Based_on_status("DotNet_Framework", True)
        Else
            Update_Solutions_Box_Based_on_status("DotNet_Framework", False)
        End If

        'Checking if .net frmework is installed in Registry

        'checking for VSTO tools for office from Registry
        If Environment.Is64BitOperatingSystem Then
            key = LocalMachine.OpenSubKey("SOFTWARE\WOW6432Node\Microsoft\VSTO Runtime Setup\v4R", False)
        Else
            key = LocalMachine.OpenSubKey("SOFTWARE\Microsoft\VSTO Runtime Setup\v4R", False)
        End If

        If key IsNot Nothing Then
            Visual_Studio_tools_office = True
            VSTO_In_Sys_Location = True
            key.Close()
            Update_Solutions_Box_Based_on_status("VSTO_Tools_for_Office", True)
        Else
            Update_Solutions_Box_Based_on_status("VSTO_Tools_for_Office", False)
        End If
        'checking for VSTO tools for office from Registr

        key = CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Uninstall\13D4A3A2165BD138DE6449D1E3FD15D71629657792906D79119D1108BC400454", False)

        If key IsNot Nothing Then

            Dim Machine_value As String = Nothing
            Machine_value = key.GetValue("DisplayName")

            If LCase(Machine_value) = LCase("eCAAT") Then

                eCAAT_Installed_in_user_account_or_Not = True
                Update_Solutions_Box_Based_on_status("eCAAT_2_Excel", True)

            End If

            key.Close()

            '//Checking for Load Behaviour
            Try
                key = CurrentUser.OpenSubKey("Software\Microsoft\Office\Excel\Addins\eCAAT", False)
                eCAAT_Load_Behavior = key.GetValue("LoadBehavior")
                key.Close()
            Catch ex As Exception

            End Try

            '//Checking for Load Behaviour


            Dim OFF12_Check As Boolean = False
            Dim OFF14_Check As Boolean = False
            Dim OFF16_Check As Boolean = False
            Dim OFF18_Check As Boolean = False


            key = CurrentUser.OpenSubKey("Software\Microsoft\Office\12.0\Excel\Resiliency\DisabledItems", False)
            If Not key Is Nothing Then

                OFF12_Check = True
                key.Close()

            End If

            key = CurrentUser.OpenSubKey("Software\Microsoft\Office\14.0\Excel\Resiliency\DisabledItems", False)
            If Not key Is Nothing Then

                OFF14_Check = True
                key.Close()

            End If

            key = CurrentUser.OpenSubKey("Software\Microsoft\Office\15.0\Excel\Resiliency\DisabledItems", False)
            If Not key Is Nothing Then

                OFF16_Check = True
                key.Close()

            End If

            key = CurrentUser.OpenSubKey("Software\Microsoft\Office\16.0\Excel\Resiliency\DisabledItems", False)
            If Not key Is Nothing Then

                OFF18_Check = True
                key.Close()

            End If

            If eCAAT_Load_Behavior = "3" And OFF12_Check = False And OFF14_Check = False And OFF16_Check = False And OFF18_Check = False Then
                Resiliency_Status = True
                Update_Solutions_Box_Based_on_status("eCAAT_Enabled", True)
            Else
                Resiliency_Status = False
                Update_Solutions_Box_Based_on_status("eCAAT_Enabled", False)
            End If

        Else
            Update_Solutions_Box_Based_on_status("eCAAT_2_Excel", False)
        End If

        EndPrb()

    End Sub

    Private Sub Update_Solutions_Box_Based_on_status(ByVal App_Installation As String, ByVal Status As Boolean)

        Dim AppStatus_color As Color = Color.Black
        Dim Regular_Font As New Font("Arial", 10, FontStyle.Regular)
        Dim Underline_font As New Font("Arial", 10, FontStyle.Underline)
        Dim Bold_Font As New Font("Arial", 11, FontStyle.Bold)

        Dim Marks_status As String = Nothing

        If Status = True Then
            AppStatus_color = Color.Blue
            Marks_status = " ✔"
        ElseIf Status = False Then
            AppStatus_color = Color.Red
            Marks_status = ""
        End If


        Select Case App_Installation
            Case "DotNet_Framework"

                lbl_DotNet_Framework.ForeColor = AppStatus_color
                lbl_DotNet_Framework.Text = lbl_DotNet_Framework.Text + " " + Marks_status

                If Status = True Then
                    lbl_DotNet_Framework.Font = Regular_Font
                Else
                    lbl_DotNet_Framework.Text = ".NET Framework not installed..."
                    lbl_DotNet_Framework.Font = Underline_font
                    Grp_GP1.Font = Bold_Font

                    TabControl1.TabPages.RemoveAt(3)
                    TabControl1.TabPages.RemoveAt(2)
                    TabControl1.TabPages.RemoveAt(1)

                    TabControl1.SelectedIndex = 0
                    Grp_Solution_Supporting_Softwares.Visible = True

                    Label1.Text = "Solution : download and install WinCAAT Supporting files"

                    DotNet_In_Sys_Location = False
                    Check_For_Dot_NetFramework_VSTO_for_office_folder_in_our_Location()
                End If

            Case "VSTO_Tools_for_Office"

                Lbl_Visual_studio_tools_for_office.ForeColor = AppStatus_color
                Lbl_Visual_studio_tools_for_office.Text = Lbl_Visual_studio_tools_for_office.Text + " " + Marks_status

                If Status = True Then
                    Lbl_Visual_studio_tools_for_office.Font = Regular_Font
                ElseIf Status = False Then
                    Lbl_Visual_studio_tools_for_office.Font = Underline_font
                    Lbl_Visual_studio_tools_for_office.Text = "VSTO Tools not installed..."
                    Grp_GP1.Font = Bold_Font

                    Try

                        TabControl1.TabPages.RemoveAt(3)
                        TabControl1.TabPages.RemoveAt(2)
                        TabControl1.TabPages.RemoveAt(1)

                        TabControl1.SelectedIndex = 0

                    Catch ex As Exception

                    End Try

                    Grp_Solution_Supporting_Softwares.Visible = True

                    VSTO_In_Sys_Location = False
                    Check_For_Dot_NetFramework_VSTO_for_office_folder_in_our_Location()
                End If


            Case "eCAAT_2_Excel"

                Lbl_WinCAAT_2_Excel.ForeColor = AppStatus_color
                Lbl_WinCAAT_2_Excel.Text = Lbl_WinCAAT_2_Excel.Text + " " + Marks_status

                If Status = True Then
                    Lbl_WinCAAT_2_Excel.Font = Regular_Font
                ElseIf Status = False Then
                    Lbl_WinCAAT_2_Excel.Font = Underline_font
                    Lbl_WinCAAT_2_Excel.Text = "WinCAAT not added to Excel..."
                    Btn_Uninstall.Visible = True
                    Lbl_WinCAAT_enabled.Visible = False

                    If Grp_Solution_Supporting_Softwares.Visible = True Then
                        Grp_Solution_Usability_Enable_WinCAAT.Visible = False
                        Grp_GP2.Visible = False
                        Grp_Gp3.Visible = False
                    Else
                        Try
                            TabControl1.TabPages.RemoveAt(3)
                            TabControl1.TabPages.RemoveAt(2)
                            TabControl1.TabPages.RemoveAt(0)

                            TabControl1.SelectedIndex = 0
                        Catch ex As Exception

                        End Try


                        Grp_Solution_Usability_Enable_WinCAAT.Visible = True

                        Label2.Text = "Solution : Add WinCAAT Software to excel"
                        Lbl_Enable_WinCAAT_Run.Text = "Click Ok button to add WinCAAT software to Excel"
                        Grp_GP2.Font = Bold_Font
                    End If
                End If

            Case "eCAAT_Enabled"

                Lbl_WinCAAT_enabled.ForeColor = AppStatus_color
                Lbl_WinCAAT_enabled.Text = Lbl_WinCAAT_enabled.Text + " " + Marks_status

                If Status = True Then
                    Lbl_WinCAAT_enabled.Font = Regular_Font
                ElseIf Status = False Then
                    Lbl_WinCAAT_enabled.Font = Underline_font
                    Lbl_WinCAAT_enabled.Text = "WinCAAT software is disabled..."

                    If Grp_Solution_Supporting_Softwares.Visible = True Then
                        Grp_Solution_Usability_Enable_WinCAAT.Visible = False
                        Grp_GP2.Visible = False
                        Grp_Gp3.Visible = False
                    Else
                        Try
                            TabControl1.TabPages.RemoveAt(3)
                            TabControl1.TabPages.RemoveAt(2)
                            TabControl1.TabPages.RemoveAt(0)

                            TabControl1.SelectedIndex = 0
                        Catch ex As Exception

                        End Try

                        Grp_Solution_Usability_Enable_WinCAAT.Visible = True

                        Label2.Text = "Solution : Click run button to enable WinCAAT software"
                        Lbl_Enable_WinCAAT_Run.Text = "Click Ok button to enable WinCAAT software"
                        Grp_GP2.Font = Bold_Font
                    End If
                End If

            Case "Licensed"

                Lbl_WinCAAT_Licensed.ForeColor = AppStatus_color

                If Status = True Then
                    Lbl_WinCAAT_Licensed.Text = "License is valid! ✔"
                    Label3.Text = "No issues found! ✔"
                    Lbl_WinCAAT_Licensed.Font = Regular_Font

                ElseIf Status = False Then
                    Lbl_WinCAAT_Licensed.Text = "Activation Pending..."
                    Lbl_WinCAAT_Licensed.Font = Underline_font
                    Grp_Gp3.Font = Bold_Font

                    Btn_Uninstall.Visible = True

                    If Not My.Computer.Network.IsAvailable Then
                        lbl_No_Internet_license.Visible = True
                        lbl_blocked_case_3.Visible = True
                        Label3.Visible = False
                        lbl_No_Internet_license.Text = "No internet!"
                        lbl_blocked_case_3.Text = "No internet!"

                    End If

                End If

            Case "NoInternet"

                Grp_Gp3.Visible = False

            Case Else

        End Select


    End Sub

    Private Sub Check_For_Dot_NetFramework_VSTO_for_office_folder_in_our_Location()

        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\dotNetFx40_Full_x86_x64.exe") Then
            DotNet_In_Sys_Location = True
        End If


        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\vstor_redist.exe") Then
            VSTO_In_Sys_Location = True
        End If

        If DotNet_In_Sys_Location = True And VSTO_In_Sys_Location = True Then

            Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder.Text = "Supporting software to run WinCAAT software is missing," & vbNewLine & " click the below button to install them."
            Btn_Run.Enabled = False
            Btn_Install.Visible = True
            Exit Sub
        End If

        If DotNet_In_Sys_Location = False And VSTO_In_Sys_Location = False Then
            Btn_Download_dotNet_VSTO_Both.Visible = True
            Btn_Run.Visible = False
        ElseIf DotNet_In_Sys_Location = False Then
            Btn_Download_dotNet_VSTO_Both.Visible = True
            Btn_Download_dotNet_VSTO_Both.Text = "Download .NET Framework"
            Btn_Run.Visible = False
        ElseIf VSTO_In_Sys_Location = False Then
            Btn_Download_dotNet_VSTO_Both.Visible = True
            Btn_Download_dotNet_VSTO_Both.Text = "Download VSTO Tools"
            Btn_Run.Visible = False
        End If
    End Sub

    Private Sub Btn_Download_dotNet_VSTO_Both_Click(sender As Object, e As EventArgs) Handles Btn_Download_dotNet_VSTO_Both.Click

        If DotNet_In_Sys_Location = False And VSTO_In_Sys_Location = False Then

            Dim Urls() As String

            Urls = {"https://www.microsoft.com/en-in/download/details.aspx?id=17718", "https://www.microsoft.com/en-us/download/details.aspx?id=48217"}

            Dim i As Integer
            For i = 0 To 1
                Process.Start(Urls(i))
                Thread.Sleep(1000)
            Next


        ElseIf DotNet_In_Sys_Location = False Then
            Process.Start("https://www.microsoft.com/en-in/download/details.aspx?id=17718")
        ElseIf VSTO_In_Sys_Location = False Then
            Process.Start("https://www.microsoft.com/en-us/download/details.aspx?id=48217")
        End If
    End Sub

    Private Sub Btn_download_MSAccess_Click(sender As Object, e As EventArgs) Handles Btn_download_MSAccess.Click
        Process.Start("https://www.microsoft.com/en-us/download/details.aspx?id=13255")
    End Sub

    Private Sub All_Cases_Passed_Execute_Common_Functions()

        If DotNet_Framework_status = True And Visual_Studio_tools_office = True And eCAAT_Installed_in_user_account_or_Not = True And eCAAT_Load_Behavior = "3" And Resiliency_Status = True Then

            If License_exists_in_Registry = True Then

                TabControl1.TabPages.RemoveAt(3)
                TabControl1.TabPages.RemoveAt(1)
                TabControl1.TabPages.RemoveAt(0)

                TabControl1.SelectedIndex = 0

                All_Cases_Passed_Open_Normal_Window = True
                Read_Registry_for_Release_Notes()

            Else

                If Lbl_WinCAAT_Licensed.Text = "Activation Pending..." Then

                    TabControl1.TabPages.RemoveAt(2)
                    TabControl1.TabPages.RemoveAt(1)
                    TabControl1.TabPages.RemoveAt(0)

                    TabControl1.SelectedIndex = 0

                    Only_Activation_Process_Is_Pending = True
                    Btn_Run.Text = "Verify serial no."

                Else 'Due to any conflicts with registry Licensed tab is not showing opening the window directly

                    Dim Key_Path_Debugger As String
                    Key_Path_Debugger = "WinCAAT" + "\" + "Java"

                    Dim key As RegistryKey = CurrentUser.OpenSubKey("Software" + "\" + Key_Path_Debugger, True)

                    If Not key Is Nothing Then

                        TabControl1.TabPages.RemoveAt(3)
                        TabControl1.TabPages.RemoveAt(1)
                        TabControl1.TabPages.RemoveAt(0)

                        TabControl1.SelectedIndex = 0
                        All_Cases_Passed_Open_Normal_Window = True

                        key.Close()

                    End If

                End If
            End If

        End If

    End Sub

    Private Sub Btn_Install_Click(sender As Object, e As EventArgs) Handles Btn_Install.Click

        processThread.Show("Waiting for supporting software to finish installation....")

        If DotNet_Framework_status = False And Visual_Studio_tools_office = False Then

            For i As Integer = 1 To 2
                Select Case i
                    Case 1
                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\dotNetFx40_Full_x86_x64.exe", "")
                    Case 2
                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\vstor_redist.exe", "")
                End Select
            Next

        ElseIf DotNet_Framework_status = False Then

            Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\dotNetFx40_Full_x86_x64.exe", "")

        ElseIf Visual_Studio_tools_office = False Then

            Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\vstor_redist.exe", "")

        End If

        EndPrb()

        While Me.Controls.Count > 0
            Me.Controls(0).Dispose()
        End While
        Me.Controls.Clear()
        InitializeComponent()

        Frm_WinCAAT_EXE_Load(Me, New System.EventArgs())

    End Sub

End Class
End Namespace
