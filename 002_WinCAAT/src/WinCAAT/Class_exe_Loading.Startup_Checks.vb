#Region "Imports"

Imports Microsoft.Win32
Imports System.IO
Imports System.Security.AccessControl
Imports System.Data.SqlClient

#End Region

Namespace WinCAAT
Partial Public Class Class_exe_Loading

#Region "Variable Declarations"

    Private Shared my_Reg_Display_Version As String

#End Region

#Region "Check for Surrendered Licence"

    Private Structure CurrentDate
        Public Day As String
        Public Month As String
        Public Year As String
    End Structure

    Private Structure CurrentDateCheck
        Public Day As String
        Public Month As String
        Public Year As String
    End Structure


    Private Function Check_For_Surrendered_License_From_Particular_Table(ByVal TableName As String, ByVal _16_Digit_Key As String)
        Try
            Dim bln_Surrendered_Status_Result As Boolean = False
            Dim myReader As SqlDataReader

            Dim sql As String = Nothing
            sql = "select Surrender_Status from " & TableName & " where Generated_SerialNo = @SerialNo and [Activation_Status] = 1 and Surrender_Status = 1 "

            Using MycrmConnection As New SqlConnection(CRM_Connection_String)
                MycrmConnection.Open()

                Using MySQLcmd As New SqlCommand(sql, MycrmConnection)
                    MySQLcmd.Parameters.AddWithValue("@SerialNo", If(_16_Digit_Key, String.Empty))

                    myReader = MySQLcmd.ExecuteReader()
                    While myReader.Read()
                        If myReader(0) = True Then
                            bln_Surrendered_Status_Result = True
                        Else
                            bln_Surrendered_Status_Result = False
                        End If


                    End While

                    myReader.Close()
                End Using
                MycrmConnection.Close()
            End Using
            Return bln_Surrendered_Status_Result
        Catch ex As Exception
        End Try


    End Function

#End Region

#Region "RegEdit For Checking multiple user"

    Private Shared Function Check_for_Multiple_User_or_Not() As Boolean
        Try

            Dim EXE_RegKey As String = "WinCAAT\Java"
            Dim UType As String = Nothing

            Dim RegKey1 As Microsoft.Win32.RegistryKey
            RegKey1 = Registry.LocalMachine.OpenSubKey("Software\" & EXE_RegKey, False)

            If RegKey1 Is Nothing Then
                Return False
            End If

            UType = RegKey1.GetValue("UType")

            UType = DecryprJustMeBoth_Global(gWinPwd, UType)

            If UType = 0 Then

                Return False

            ElseIf UType = 1 Then

                Return True

            End If

        Catch ex As Exception
            Return False
        End Try

    End Function



#End Region

#Region "Delete Directories From ProjectFiles"

    Private Shared Sub Uninstall_eCAAT_Family_From_ProgramData()
        Dim eExe As String = Nothing


        If (System.IO.File.Exists("C:\ProgramData\PRISAREX\eCAAT\unins000.exe") Or (System.IO.File.Exists("C:\ProgramData\PRISAREX\WinCAAT\unins000.exe") Or (System.IO.File.Exists("C:\ProgramData\PRISAREX\eCAAT\Uninstall WinCAAT Software.exe") Or System.IO.File.Exists("C:\ProgramData\PRISAREX\WinCAAT\Uninstall WinCAAT Software.exe")))) Then


            If System.IO.File.Exists("C:\ProgramData\PRISAREX\eCAAT\WinCAAT_UNI.bat") Then
                Shell("cmd.exe /C C:\ProgramData\PRISAREX\eCAAT\WinCAAT_UNI.bat", AppWinStyle.MinimizedFocus)


                Try

                    Registry.CurrentUser.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\eCAAT", True)

                    Try
                        GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", Environment.UserDomainName & "\" & Environment.UserName)
                        DeleteDirectory(pfFolderPath & "\PRISAREX\eCAAT")

                    Catch ex As Exception

                    End Try

                    Try
                        Dim arrProcess As Process() = Process.GetProcessesByName("EXCEL")
                        If arrProcess.Length > 0 Then
                            For Each p As Process In arrProcess
                                p.Kill()
                            Next
                        End If

                    Catch ex As Exception

                    End Try


                Catch ex As Exception

                End Try

                System.Diagnostics.Process.Start("EXCEL.EXE")

            Else
                MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


        End If
    End Sub

    Private Shared Sub DeleteDirectory(ByVal path As String)

        If Directory.Exists(path) Then
            'Delete all files from the Directory

            For Each filename As String In Directory.GetFiles(path)

                File.Delete(filename)


            Next

            'Delete all child Directories

            For Each dir As String In Directory.GetDirectories(path)

                DeleteDirectory(dir)


            Next

            'Delete a Directory

            Directory.Delete(path)

        End If

    End Sub

    Public Shared Sub GiveFUllPermissionsToFolder(ByVal CurentPath As String, Optional ByVal DomainUser As String = "Everyone")

        Dim FOLDER_PATH As String = CurentPath
        Dim USERNAME As String = DomainUser
        Dim dir As New DirectoryInfo(FOLDER_PATH)


        Dim dSecurity As DirectorySecurity
        dSecurity = dir.GetAccessControl(AccessControlSections.Access)

        Dim accR1 As Integer = 0

        accR1 = 2032127

        Dim dar_FullControl As New FileSystemAccessRule(USERNAME, CType(accR1, FileSystemRights), InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow)

        dSecurity.AddAccessRule(dar_FullControl)
        dSecurity.SetAccessRule(dar_FullControl)

        dir.SetAccessControl(dSecurity)
    End Sub

#End Region

#Region "Check Existance of eCAAT directory and WincAAT dir also"

    Private Shared Function Prechecking_Forms_Befor_opening_EXE(ByVal MY_EXE_Version) As Boolean

        ' Software\Microsoft\VSTA\Solutions
        Dim key_regestry_path_eCAAT_2022 As [RegistryKey] = Nothing

        key_regestry_path_eCAAT_2022 = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Uninstall\13D4A3A2165BD138DE6449D1E3FD15D71629657792906D79119D1108BC400454", False)


        Dim key_regestry_path_eCAAT_2021 As [RegistryKey] = Nothing


        Dim Result_DIsplay_Version As String = Nothing

        Dim Result_AppID_with_version As String = Nothing

        Dim Result_AppID_only_Version As String = Nothing

        Dim Result_Version_Array() As String = Nothing

        Dim my_Reg_Version As String = Nothing

        If (key_regestry_path_eCAAT_2022 IsNot Nothing) Then
            key_regestry_path_eCAAT_2022.Close()

            key_regestry_path_eCAAT_2021 = Registry.CurrentUser.OpenSubKey("Software\Microsoft\VSTA\Solutions", False)


            If key_regestry_path_eCAAT_2021 IsNot Nothing Then
                Dim installedEXE As String() = key_regestry_path_eCAAT_2021.GetSubKeyNames()

                For Each keyName As String In installedEXE
                    Using key As RegistryKey = key_regestry_path_eCAAT_2021.OpenSubKey(keyName)

                        Result_DIsplay_Version = TryCast(key.GetValue("ProductName"), String)
                        If LCase(Result_DIsplay_Version) = LCase("eCAAT") Then
                            Result_AppID_with_version = TryCast(key.GetValue("ApplicationID"), String)
                            Exit For
                        End If
                    End Using


                Next
                key_regestry_path_eCAAT_2021.Close()

                If Result_AppID_with_version Is Nothing Then
                    Return False
                End If
            Else
                Return False
            End If


            Result_Version_Array = Result_AppID_with_version.Split("=")
            Result_AppID_only_Version = Result_Version_Array(1).ToString()

            ' COmma Replace with Nothing

            Dim Result_Version_Array_Strip_Button_Version() As String = Result_AppID_only_Version.Split(",")

            my_Reg_Display_Version = Result_Version_Array_Strip_Button_Version(0).ToString()

            Result_Version_Array = Result_Version_Array_Strip_Button_Version(0).Split(".")

            Dim x As Integer

            Dim Single_Version As String = Nothing


            For x = 0 To Result_Version_Array.Length - 1

                If Result_Version_Array(x).Length < 2 Then

                    Single_Version = "0" & Result_Version_Array(x).ToString()

                Else

                    Single_Version = Result_Version_Array(x).ToString()

                End If

                my_Reg_Version = my_Reg_Version & Single_Version

            Next


            If my_Reg_Version < MY_EXE_Version Then
                Return True

            Else
                Return False

            End If

        Else

            Return False

        End If


    End Function
#End Region


#Region "ModyFing Tally.ini file if available"

    Private Shared Function Checking_for_Tally_Installed_Location() As String

        Try

            Dim reg_key_String As String = Nothing

            Dim Publisher As String = Nothing

            Dim DisplayName As String = Nothing

            Dim InstallLocation As String = Nothing


            If System.Environment.Is64BitOperatingSystem Then


                'HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\Microsoft\Windows\CurrentVersion\Uninstall

                reg_key_String = "WOW6432Node\Microsoft\Windows\CurrentVersion\Uninstall\{4AA1FE2E-373C-447E-9995-BAA7E4FD0E24}"

                Dim RegKey As Microsoft.Win32.RegistryKey
                RegKey = Registry.LocalMachine.OpenSubKey("Software\" & reg_key_String, False)

                If RegKey IsNot Nothing Then
                    Publisher = RegKey.GetValue("Publisher")

                    DisplayName = RegKey.GetValue("DisplayName")

                    InstallLocation = RegKey.GetValue("InstallLocation")

                End If
            Else

                reg_key_String = "Microsoft\Windows\CurrentVersion\Uninstall\{4AA1FE2E-373C-447E-9995-BAA7E4FD0E24}"

                Dim RegKey As Microsoft.Win32.RegistryKey
                RegKey = Registry.LocalMachine.OpenSubKey("Software\" & reg_key_String, False)

                If RegKey IsNot Nothing Then
                    Publisher = RegKey.GetValue("Publisher")

                    DisplayName = RegKey.GetValue("DisplayName")

                    InstallLocation = RegKey.GetValue("InstallLocation")

                End If
            End If

            If LCase(Publisher) = LCase("Tally Solutions Pvt. Ltd.") Then
                If (LCase(DisplayName).Contains(LCase("Tally"))) Then

                    Return InstallLocation

                Else

                    Return Nothing
                End If

            End If


        Catch ex As Exception
        End Try


    End Function

    Public Shared Sub Check_Tally_Ini_file_and_replace_Port_Number_to_Nine_zero(Tally_Installed_Loc As String)
        Try


            If System.IO.File.Exists(Tally_Installed_Loc & "\tally.ini") Then

                Dim sr As String = My.Computer.FileSystem.ReadAllText(Tally_Installed_Loc & "\tally.ini")

                If sr.Contains("Enable ODBC Server=Yes") And sr.Contains("ServerPort=9000") Then

                    'Do nothing
                ElseIf sr.Contains("Enable ODBC Server=") Then
                    Dim content1 As List(Of String) = New List(Of String)()
                    Using reader As StreamReader = New StreamReader(Tally_Installed_Loc & "\tally.ini")
                        Dim line As String = reader.ReadLine()

                        While line IsNot Nothing

                            If line.Contains("Enable ODBC Server=") Then
                                line = "Enable ODBC Server=Yes"

                            ElseIf line.Contains("ServerPort=") Then
                                line = "ServerPort=9000"
                            End If
                            content1.Add(line)

                            line = reader.ReadLine()
                        End While

                    End Using

                    Try

                        ' Delete a file by using File class static method...
                        If System.IO.File.Exists(Tally_Installed_Loc & "\tally.ini") Then
                            System.IO.File.Delete(Tally_Installed_Loc & "\tally.ini")
                        End If

                        If Not System.IO.File.Exists(Tally_Installed_Loc & "\tally.ini") Then
                            System.IO.File.Create(Tally_Installed_Loc & "\tally.ini").Dispose()
                        End If

                        Dim TempPath As String = Tally_Installed_Loc & "\tally.ini"

                        Dim i As Integer
                        Dim sw = New StreamWriter(TempPath)

                        For i = 0 To content1.Count - 1

                            sw.WriteLine(content1(i))

                        Next i
                        sw.Close()
                    Catch ex As Exception

                    End Try
                ElseIf Not sr.Contains("Enable ODBC Server") Then

                    If sr.Contains("Client Server") Then
                        Dim content As List(Of String) = New List(Of String)()
                        Using reader As StreamReader = New StreamReader(Tally_Installed_Loc & "\tally.ini")
                            Dim line As String = reader.ReadLine()

                            While line IsNot Nothing

                                If line.Contains("Client Server") Then
                                    content.Add(line)
                                    content.Add("ServerPort=9000")
                                    content.Add("Enable ODBC Server=Yes")
                                Else
                                    content.Add(line)
                                End If

                                line = reader.ReadLine()
                            End While

                        End Using
                        Try

                            ' Delete a file by using File class static method...
                            If System.IO.File.Exists(Tally_Installed_Loc & "\tally.ini") Then
                                System.IO.File.Delete(Tally_Installed_Loc & "\tally.ini")
                            End If

                            If Not System.IO.File.Exists(Tally_Installed_Loc & "\tally.ini") Then
                                System.IO.File.Create(Tally_Installed_Loc & "\tally.ini").Dispose()
                            End If

                            Dim TempPath As String = Tally_Installed_Loc & "\tally.ini"

                            Dim i As Integer
                            Dim sw = New StreamWriter(TempPath)

                            For i = 0 To content.Count - 1

                                sw.WriteLine(content(i))

                            Next i
                            sw.Close()
                        Catch ex As Exception

                        End Try

                    End If
                End If

            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region "Check For Desktop Date Change"

    Public Shared Sub Block_Firewall_Make_UserSettings_For_todays_Date()

        Dim EXE_RegKey As String = "WinCAAT\Java"

        Dim RegKey1 As Microsoft.Win32.RegistryKey

        RegKey1 = Registry.CurrentUser.OpenSubKey("Software\" & EXE_RegKey, True)

        RegKey1?.SetValue("UserSettings", "0000000000")

        RegKey1?.Close()


    End Sub

#End Region

#Region "Check for Server Connection"

    Public Shared Sub Check_for_Server_connection()

        Blocked_from_server = False

        Try

            Dim sql As String = Nothing

            sql = "Select  * from Server_setup_version where Id = 1 "

            Using MycrmConnection As New SqlConnection(CRM_Connection_String)
                MycrmConnection.Open()
                Blocked_from_server = False

                MycrmConnection.Close()
            End Using

        Catch ex As Exception
            Blocked_from_server = True
        End Try
    End Sub


#End Region


#Region "Validate_with_parametersName"

    Private Shared Sub Validate_with_parametersName(ByVal argname As String)

        Dim Form_Of_Program As Boolean = False

        ' ex - argname =   frmactivation_SU


        Select Case argname

            Case "frmactivation_MU"

                Form_Of_Program = True


            Case "frmactivation_SU"

                Form_Of_Program = True


            Case "Frm_SurrenderLicense"

                Form_Of_Program = True


            Case "Frm_Activate_Surrendered_License"

                Form_Of_Program = True

            Case "Frm_ActivateFormattedSystem_MU"

                Form_Of_Program = True


            Case "Frm_ActivateFormattedSystem_SU"

                Form_Of_Program = True
            Case "Frm_UpgradePlans"

                Form_Of_Program = True

            Case "Frm_Renewal_Lic"

                Form_Of_Program = True


            Case "Frm_Add_User_Account"

                Form_Of_Program = True


            Case "Frm_New_Update_Registration"


                Form_Of_Program = True

            Case "Frm_Customize_Tabs"


                Form_Of_Program = True


            Case Else

                Form_Of_Program = False

        End Select

        If Form_Of_Program = True Then


            If My.Computer.Network.IsAvailable Then
                PRISAREX_PF.processThread.Show("Checking for Internet Connection. Please wait...")
                Check_for_Which_CRM_Connection_String_to_Use()

                Check_for_Server_connection()

            Else
                Internet = False
                Blocked_from_server = True
            End If

        End If

    End Sub

#End Region

#Region "Create Customer FOlder In ProgramFiles"

    Private Shared Sub Create_Customer_Folder_in_Location()

        If (Directory.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName)) Then

        Else
            Try


                Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName)

                GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX")
                GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT")
                GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName)
            Catch ex As Exception

            End Try
        End If


    End Sub

#End Region



#Region "New Practice to Check Connection String"

    Private Shared Sub Check_for_Which_CRM_Connection_String_to_Use()


        CRM_Connection_String = Nothing


        Alternate_Server_Connections.Alternate_Connection_string = Nothing

        Alternate_Server_Connections.Godaddy_Connection_Status = False


        '************ Checking For Godaddy connection String ********************

        Try
            Dim sql As String = Nothing

            sql = "Select  * from Server_setup_version where Id = 1 "

            Using MycrmConnection As New SqlConnection("Data Source=" & My.Settings.CRM_Server & ";Initial Catalog=DalleVex_DB;User Id=<db-user>;Password=<db-password>")
                MycrmConnection.Open()
                Alternate_Server_Connections.Godaddy_Connection_Status = True
                CRM_Connection_String = "Data Source=" & My.Settings.CRM_Server & ";Initial Catalog=DalleVex_DB;User Id=<db-user>;Password=<db-password>"


                MycrmConnection.Close()
            End Using

        Catch ex As Exception

        End Try

        If Alternate_Server_Connections.Godaddy_Connection_Status = False Then
            '************ Checking For Godaddy connection String ********************
            'New Connection string Legacy Security 
            Try
                Dim sql As String = Nothing

                sql = "Select  * from Server_setup_version where Id = 1 "

                Using MycrmConnection As New SqlConnection("Data Source=" & My.Settings.CRM_Server_Legacy & ";Initial Catalog=wincaatc_CRM;Persist Security Info=True;User ID=<db-user>;Password=<db-password>;Connection Timeout=10")
                    MycrmConnection.Open()
                    Alternate_Server_Connections.Godaddy_Connection_Status = True
                    CRM_Connection_String = "Data Source=" & My.Settings.CRM_Server_Legacy & ";Initial Catalog=wincaatc_CRM;Persist Security Info=True;User ID=<db-user>;Password=<db-password>"


                    MycrmConnection.Close()
                End Using

            Catch ex As Exception

            End Try

        End If

        If Alternate_Server_Connections.Godaddy_Connection_Status = True Then
            If Alternate_Server_Connections.Azure_Connection_Status = True Then
                Time_2_add_For_server = 330
                Alternate_Server_Connections.Alternate_Connection_string = "Data Source=" & My.Settings.CRM_Server_Alternate & ";Initial Catalog=SoftCAAT_DB;User Id=<db-user>;Password=<db-password>;Connection Timeout=10"
            End If
        Else
            If Alternate_Server_Connections.Godaddy_Connection_Status = False Then
                If Alternate_Server_Connections.Azure_Connection_Status = True Then
                    CRM_Connection_String = "Data Source=" & My.Settings.CRM_Server_Alternate & ";Initial Catalog=SoftCAAT_DB;User Id=<db-user>;Password=<db-password>;Connection Timeout=10"
                    Time_2_add_For_server = 330
                End If
            End If
        End If
    End Sub

#End Region



End Class

End Namespace
