' Prepares licensing state for the activation form: it records which product subkeys exist under
' the WinCAAT registry key, rebuilds a password-protected Access database of licence tables under
' ProgramData, opens up folder permissions, and formats expiry dates as text. The registry probe
' and the database builder work on class-level state (UserType, the per-product
' *_Registry_Available flags, pfFolderPath and gWinPwd) that other members of the form set or
' read. Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA calls GiveFUllPermissionsToFolder
' only after creating the folders, because changing a folder's access list needs the folder to
' exist.
Imports System.Data.OleDb
Imports System.Security.AccessControl
Imports System.Net.NetworkInformation
Imports System.IO
Imports Microsoft.Win32
Imports System.Drawing.Printing
Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits Form

    ''' <summary>
    ''' Sets one Boolean flag per product subkey under Software\WinCAAT by trying to open that
    ''' subkey and checking for Nothing. Each probe sits in its own Try, so a failure on one subkey
    ''' does not stop the rest. If an open throws, for example when write access is refused, the
    ''' empty Catch leaves that flag at whatever value it held before.
    ''' </summary>
    Private Sub Check_Microsoft_Wave_3xl_SubKey_available()
        Dim Wave3xyl_Subkey_registry As Microsoft.Win32.RegistryKey

        ' UserType picks the hive: "0" reads HKEY_CURRENT_USER and "1" reads HKEY_LOCAL_MACHINE.
        ' For any other value no key is opened, so the first seven probes below leave the variable
        ' Nothing and set their flags to False.
        If UserType = "0" Then
            Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        Dim keyname As String = Nothing

        Try
            ' The subkeys are opened with write access, so this probe needs write rights on the
            ' key and not only read rights.
            If UserType = "0" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", True)
            ElseIf UserType = "1" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", True)
            End If
            ' OpenSubKey returns Nothing when the subkey does not exist, which is what marks the
            ' product as absent.
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_Registry_Available = False
            Else
                Java_Registry_Available = True
                ' Closing the key right after the check releases the handle before the same
                ' variable is reused by the next probe.
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            If UserType = "0" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_e", True)
            ElseIf UserType = "1" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_e", True)
            End If
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_e_Registry_Available = False
            Else
                Java_e_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            If UserType = "0" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_T", True)
            ElseIf UserType = "1" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_T", True)
            End If
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_T_Registry_Available = False
            Else
                Java_T_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            If UserType = "0" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CE", True)
            ElseIf UserType = "1" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CE", True)
            End If
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_CE_Registry_Available = False
            Else
                Java_CE_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            If UserType = "0" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_IB", True)
            ElseIf UserType = "1" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_IB", True)
            End If
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_IB_Registry_Available = False
            Else
                Java_IB_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            If UserType = "0" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_ST", True)
            ElseIf UserType = "1" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_ST", True)
            End If
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_ST_Registry_Available = False
            Else
                Java_ST_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            If UserType = "0" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CT", True)
            ElseIf UserType = "1" Then
                Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CT", True)
            End If
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_CT_Registry_Available = False
            Else
                Java_CT_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        ' From this probe onward the key is always read from HKEY_CURRENT_USER, whatever UserType
        ' holds.
        Try
            Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_S", True)
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_S_Registry_Available = False
            Else
                Java_S_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_eP", True)
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_eP_Registry_Available = False
            Else
                Java_eP_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_TP", True)
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_TP_Registry_Available = False
            Else
                Java_TP_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CEP", True)
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_CEP_Registry_Available = False
            Else
                Java_CEP_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CTP", True)
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_CTP_Registry_Available = False
            Else
                Java_CTP_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_SCT", True)
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_SCT_Registry_Available = False
            Else
                Java_SCT_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try


        Try
            Wave3xyl_Subkey_registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_GSC", True)
            If Wave3xyl_Subkey_registry Is Nothing Then
                Java_GSC_Registry_Available = False
            Else
                Java_GSC_Registry_Available = True
                Wave3xyl_Subkey_registry.Close()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds Tree_DB.mdb from scratch under ProgramData\PRISAREX\eCAAT and creates one table for
    ''' each product probed by the registry check. The steps run in order: delete any old file,
    ''' create the folders and set their permissions, create the empty database, open it, then
    ''' create the tables. Any failure in the delete or database creation falls to the outer Catch,
    ''' which closes the connection and logs the message.
    ''' </summary>
    Private Sub Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        ' pfFolderPath is a class-level field, so this call also leaves the ProgramData path set
        ' for other members of the form.
        pfFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

        Dim Wave3Path As String = pfFolderPath + "\PRISAREX\eCAAT"

        Dim Wave3DataFile As String = Nothing
        ' The ACE OLEDB 12.0 provider opens the .mdb file with gWinPwd as the database password.
        ' The same string is passed to ADOX below, so the file is created with that password.
        Wave3DataFile = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Wave3Path + "\Tree_DB.mdb;Jet OLEDB:Database Password=" + gWinPwd + ";"

        Dim Wave3Con As OleDbConnection = New OleDbConnection(Wave3DataFile)

        Try
            ' Deleting the old file guarantees the tables below are created in a new, empty
            ' database rather than added to an old one.
            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb") = True Then
                System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb")
            End If

            Try
                ' CreateDirectory also creates any missing parent folders, so PRISAREX and eCAAT
                ' exist after this call as well as License.
                System.IO.Directory.CreateDirectory(pfFolderPath + "\PRISAREX\eCAAT\License")

                ' The three folders are granted rights from the outermost inward. If a folder is
                ' missing, GetAccessControl throws and the inner Catch logs it, so database
                ' creation still goes ahead.
                GiveFUllPermissionsToFolder(pfFolderPath + "\PRISAREX", "Everyone") 'Add for full permmisions enable to Everyone
                GiveFUllPermissionsToFolder(pfFolderPath + "\PRISAREX\eCAAT", "Everyone") 'Add for full permmisions enable to Everyone
                GiveFUllPermissionsToFolder(pfFolderPath + "\PRISAREX\eCAAT\License", "Everyone") 'Add for full permmisions enable to Everyone

            Catch ex As Exception
                ' Folder or permission errors are only written to the console; the method then
                ' continues and tries to create the database.
                Console.WriteLine(ex.Message)
            End Try

            Dim Wave3_catlog As New ADOX.Catalog
            ' ADOX Catalog.Create writes the new empty .mdb file. It has to succeed before Open,
            ' because the connection cannot open a file that does not exist.
            Wave3_catlog.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Wave3Path + "\Tree_DB.mdb;Jet OLEDB:Database Password=" + gWinPwd + ";")
            Wave3_catlog = Nothing
            Wave3Con.Open()

            ' Each CREATE TABLE runs in its own Try with an empty Catch. If one statement fails,
            ' for example because the table already exists, the remaining tables are still
            ' created.
            Try
                Using command As OleDbCommand = New OleDbCommand("create table Java([CompID] Memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[WPPS] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try

            Try
                ' The product tables share one column layout: twelve common Memo columns from
                ' CompID to Digit16, one product-specific ID column, and LANG. The Java table
                ' above has only its first five columns.
                Using command As OleDbCommand = New OleDbCommand("Create table Java_e ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MainSID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_T ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TMAID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try
            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_CE ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[eCTAID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_IB ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TBISID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_ST ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TTSID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_CT ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TCTAID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try


            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_S ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[SSID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try


            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_eP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MAINSIDPro] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try


            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_TP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TMAIDPro] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_CE ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[eCTPAID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_CTP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TCTPAID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_SCT ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[SCTID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_GSC ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[GSTID] Memo,[LANG] Memo)", Wave3Con)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using

            Catch ex As Exception
            End Try
            ' The connection is closed once every CREATE TABLE has been attempted, whether or not
            ' each one succeeded.
            Wave3Con.Close()


        Catch Ex As Exception
            ' The connection may never have been opened if the failure came earlier; calling Close
            ' on a closed OleDbConnection has no effect.
            Wave3Con.Close()
            Console.WriteLine(Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Gives the Everyone account full control of a folder, with rights that subfolders and files
    ''' inherit. It reads only the access section of the folder's security, adds an allow rule, and
    ''' writes the result back.
    ''' </summary>
    Private Sub GiveFUllPermissionsToFolder(ByVal CurentPath As String, Optional ByVal DomainUser As String = "Everyone")

        Dim dirPath As String = CurentPath
        Dim userName As String = "Everyone"

        Dim folder As New DirectoryInfo(dirPath)

        'Get a DirectorySecurity object that represents the current security settings.
        Dim fileSecurity As System.Security.AccessControl.DirectorySecurity = folder.GetAccessControl(System.Security.AccessControl.AccessControlSections.Access)

        Dim filesystemrightsint As Integer = 0
        filesystemrightsint = FileSystemRights.FullControl '2032127

        ' ContainerInherit with ObjectInherit, together with PropagationFlags.None, applies the
        ' rule to the folder itself, its subfolders and its files.
        Dim currFileSystemAccessRule As New FileSystemAccessRule(userName, CType(filesystemrightsint, FileSystemRights), InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow)
        ' AddAccessRule merges the rule into the access list, and SetAccessRule then replaces any
        ' other allow rules for the same account with this one.
        fileSecurity.AddAccessRule(currFileSystemAccessRule)

        ' Set the new access settings.
        fileSecurity.SetAccessRule(currFileSystemAccessRule)

        ' Nothing changes on disk until SetAccessControl writes the changed security object back
        ' to the folder. This call needs the right to change the folder's permissions.
        folder.SetAccessControl(fileSecurity)

    End Sub

    ''' <summary>
    ''' Formats a date as two-digit day, two-digit month and four-digit year, followed by a "~"
    ''' terminator. The time part of the value is ignored.
    ''' </summary>
    Private Function Update_Expiry_Date_to_One_Standard_Format_from_Server(ByVal Expiry_Date As DateTime) As String
        Dim bRet_Value As String
        Dim strExpiryDate As String = Nothing
        Dim EDay As String = Nothing
        Dim EMonth As String = Nothing
        Dim EYear As String = Nothing
        Try
            ' Values of 9 or less get a leading zero. For example, day 7 and month 11 give "07"
            ' and "11", so the result is "0711" followed by the year and "~".
            If Expiry_Date.Day > 9 Then
                EDay = CStr(Expiry_Date.Day)
            Else
                EDay = "0" + CStr(Expiry_Date.Day)
            End If
            If Expiry_Date.Month > 9 Then
                EMonth = CStr(Expiry_Date.Month)
            Else
                EMonth = "0" + CStr(Expiry_Date.Month)
            End If
            EYear = CStr(Expiry_Date.Year)
            ' The parts are joined with no separators, so anything reading the result must split
            ' it by position: two characters of day, two of month, then the year up to the "~".
            strExpiryDate = EDay + EMonth + EYear + "~"
            bRet_Value = strExpiryDate
        Catch ex As Exception
        End Try
        Return bRet_Value
    End Function

End Class
End Namespace
