Option Compare Text

Imports System.IO
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports system.Data.OleDb
Imports System.Management
Imports WINCER_GRD
Imports System.Security.Principal
Imports System.Runtime.InteropServices

''' <summary>
''' Every member is Shared, so the hardware IDs, subkey flags and key-owner fields below persist
''' between calls and are overwritten by each new activation or check. Two calls running at once
''' would share and overwrite the same values.
''' </summary>
Public Class Migration_From_eCAAT_to_eCAAT_Family

#Region " Public Variable Declaration "

    'Global Variables for activation
    Private Shared Migration_Java_Registry_Available As Boolean = False
    ''' <summary>
    ''' Set by Migration_Check_Microsoft_Wave_3xl_SubKey_available; each flag records whether one
    ''' module subkey (Java_e, Java_T, Java_CE, Java_IB, Java_ST) existed before activation began.
    ''' The whole MicrosoftWave3XL tree is deleted only when all five are False.
    ''' </summary>
    Private Shared Migration_Java_e_Registry_Available As Boolean = False
    Private Shared Migration_Java_T_Registry_Available As Boolean = False
    Private Shared Migration_Java_CE_Registry_Available As Boolean = False
    Private Shared Migration_Java_IB_Registry_Available As Boolean = False
    Private Shared Migration_Java_ST_Registry_Available As Boolean = False
    ''' <summary>
    ''' Filled by Get_System_requirements. Each holds a hardware value as text, or a single space
    ''' when that lookup threw. They are bound as query parameters, compared with stored server
    ''' columns and encrypted into registry values.
    ''' </summary>
    Private Shared Migration_System_Mother_Board, Migration_System_Processor_ID, Migration_System_VolumeSerial, Migration_System_MAC_Address As String
    ''' <summary>
    ''' Sc_No of the last row read by the activation union query. The tracking inserts send it to
    ''' the server, so they must run after that query.
    ''' </summary>
    Private Shared Migration_Primary_Key_SC_No As String = Nothing
    ''' <summary>
    ''' CUST_ID from the same last row as the Sc_No above, and written alongside it.
    ''' </summary>
    Private Shared Migration_Cust_ID As String = Nothing
    ''' <summary>
    ''' Cleared and refilled by the two update-check methods with one display label per module whose
    ''' WPPS flag is True. Its count decides whether an update check proceeds.
    ''' </summary>
    Public Shared modules_available_for_making_active_Tabs As New ArrayList()
    Public Shared temp_Latest_updates_table As New DataTable()

#End Region

#Region " Activation based on Serial Number and 16 Digit key "

    ''' <summary>
    ''' Each of the four lookups has its own Try, so one failing source does not stop the others. A
    ''' failure stores a single space rather than Nothing, which keeps later .ToString and .Trim
    ''' calls on these fields from throwing.
    ''' </summary>
    Private Shared Sub Get_System_requirements()
        ''Get MacAddress -----------------------------------
        Try
            ' The MAC address and the motherboard ID are trimmed when captured. The processor ID
            ' and the volume serial are kept exactly as cHardware returns them.
            Migration_System_MAC_Address = cHardware.GetMACAddress().Trim().ToString()
        Catch ep As Exception
            Migration_System_MAC_Address = " "
        End Try

        Try
            ' These captured values must equal the stored server columns exactly (ignoring case)
            ' for the activation union query to return a row.
            Migration_System_Mother_Board = cHardware.GetMotherBoardID().Trim().ToString()
        Catch ep As Exception
            Migration_System_Mother_Board = " "
        End Try

        Try
            ' Kept untrimmed, so any spaces around the processor ID are part of what is compared
            ' and stored.
            Migration_System_Processor_ID = cHardware.GetProcessorId().ToString()
        Catch ep As Exception
            Migration_System_Processor_ID = " "
        End Try

        Try
            ' The volume serial is always read for drive C, wherever the data folder lives.
            Migration_System_VolumeSerial = cHardware.GetVolumeSerial("C").ToString()
        Catch ex As Exception
            Migration_System_VolumeSerial = " "
        End Try

    End Sub

    ''To activate Modules if they are RECOVERED on new PC

    Public Shared Function Run_Activate_Formated_System_Process(ByVal UserID As String, ByVal Digit16 As String) As Boolean
        ' Order matters: the hardware fields must be filled before the union query binds them, and
        ' the subkey flags must be read before the deletion step decides whether to drop
        ' MicrosoftWave3XL. The function returns True once at least one module row matched and the
        ' local and server dates agree. Every other path, including an exception, reaches End
        ' Function without a Return and yields False, the default Boolean value.
        Get_System_requirements()
        Migration_Check_Microsoft_Wave_3xl_SubKey_available()

        Try
            ' Deletes and rebuilds Tree_DB.mdb with its six tables. The
            ' Activate_Particular_Module_* methods and the Java-table write later insert into
            ' these tables. A failure here is swallowed.
            Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Catch ex As Exception

        End Try

        Try
            ' The wait indicator stays up until an exit path below closes it.
            WINCER_PF.processThread.Show("Verifying please wait")
            Dim queryString As String = Nothing
            Dim Modules_Activated_Arraylist As New ArrayList()
            Dim Expiry_Date As Date
            ' Unions the five per-module serial tables. A row comes back for each module whose
            ' stored motherboard, processor, MAC and volume serial all equal this machine's
            ' values, whose Generated_serialNo equals Digit16, and which is active and not
            ' surrendered. Column 0 is the module label used by the dispatch loop. Columns 1 and 2
            ' give the key owner. Column 3 is the server clock shifted by Time_2_add_For_server
            ' minutes.
            queryString = "select 'eCAAT' as [Module],[Sc_No],[CUST_ID],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date] from SerialNoKey_MST_eCAAT where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_SerialNo and Activation_Status = 1 and Surrender_Status = 0 union all select 'TCAAT' as [Module],[Sc_No],[CUST_ID],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date] from SerialNoKey_MST_TCAAT where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_SerialNo and Activation_Status = 1 and Surrender_Status = 0 union all select 'eCTemplate' as [Module],[Sc_No],[CUST_ID],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date] from SerialNoKey_MST_eCTemplate where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_SerialNo and Activation_Status = 1 and Surrender_Status = 0 union all select 'eCAAT BI' as [Module],[Sc_No],[CUST_ID],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date] from SerialNoKey_MST_eCAAT_BI where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_SerialNo and Activation_Status = 1 and Surrender_Status = 0 union all select 'eCAAT TS' as [Module],[Sc_No],[CUST_ID],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date] from SerialNoKey_MST_eCAAT_TS where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Generated_SerialNo and Activation_Status = 1 and Surrender_Status = 0"
            Dim oReader As SqlDataReader

            ' The connection is opened only for this read and is released before any registry work
            ' starts.
            Using crmConnection As New SqlConnection(CRM_Connection_String)
                crmConnection.Open()

                Using crmCommand As New SqlCommand(queryString, crmConnection)
                    ' Each value is bound through If(x, "") so a Nothing becomes an empty string.
                    ' A parameter whose value is Nothing would otherwise count as not supplied.
                    crmCommand.Parameters.AddWithValue("@Mother_Board", If(Migration_System_Mother_Board, ""))
                    crmCommand.Parameters.AddWithValue("@Processor_ID", If(Migration_System_Processor_ID, ""))
                    crmCommand.Parameters.AddWithValue("@MAC_Address", If(Migration_System_MAC_Address, ""))
                    crmCommand.Parameters.AddWithValue("@Volume_Serial", If(Migration_System_VolumeSerial, ""))
                    crmCommand.Parameters.AddWithValue("@Generated_SerialNo", If(Digit16, ""))
                    oReader = crmCommand.ExecuteReader()
                    ' Each matched module adds its label. Sc_No, CUST_ID and the server time are
                    ' overwritten on every row, so they end up holding the last row's values.
                    ' Example: a key active in two module tables yields two labels, and the shared
                    ' key fields hold the second row's data.
                    While oReader.Read()
                        Modules_Activated_Arraylist.Add(oReader(0))
                        Migration_Primary_Key_SC_No = oReader(1).ToString()
                        Migration_Cust_ID = oReader(2).ToString()
                        Expiry_Date = oReader(3)
                    End While
                    ' The reader is closed explicitly before its command and connection are
                    ' disposed.
                    oReader.Close()
                End Using

                crmConnection.Close()
            End Using

            Try
                ' Expiry_Date holds the server's shifted clock from column 3, not an expiry, so
                ' this requires the local date to equal the server date. With no rows it stays at
                ' the default Date (year 1), the comparison differs, and the method returns False
                ' here.
                If Now.Date <> Expiry_Date.Date Then
                    WINCER_PF.processThread.Close()
                    Return False
                End If
            Catch ex As Exception

            End Try

            ' Reached only when the local date matches the server date, so at least one row was
            ' read.
            Try
                If Modules_Activated_Arraylist.Count = 0 Then
                    ''Need to close processing thread
                    WINCER_PF.processThread.Close()
                    Return False
                End If
                ''1. Deleting REgistry files first
                Dim SubkeyName As String = "MicrosoftWave3XL\\Java"
                Dim JavaReg As Microsoft.Win32.RegistryKey
                Try
                    JavaReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" + SubkeyName, True)
                    ' Uses the flags captured before any write. Only when none of the five module
                    ' subkeys existed is the whole MicrosoftWave3XL tree removed, including the
                    ' Java configuration key. Otherwise the existing subkeys stay, and the
                    ' activation methods overwrite their values name by name. Errors, such as a
                    ' missing tree or no write permission on HKLM, are swallowed.
                    If Migration_Java_e_Registry_Available = False And Migration_Java_T_Registry_Available = False And Migration_Java_CE_Registry_Available = False And Migration_Java_IB_Registry_Available = False And Migration_Java_ST_Registry_Available = False Then
                        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\MicrosoftWave3XL", True)
                    End If
                Catch ex As Exception

                End Try

                ' Labels are dispatched by their text, compared without case. A label not in this
                ' list is skipped. A message-box exit inside one activation method does not stop
                ' the loop, but an exception from one method jumps to the Catch below, which skips
                ' the remaining modules, the tracking inserts and the Java key.
                For i As Integer = 0 To Modules_Activated_Arraylist.Count - 1
                    If Modules_Activated_Arraylist.Item(i).ToString() = "eCAAT" Then
                        'call function for activating eCAAT
                        Activate_Particular_Module_eCAAT(Digit16, UserID)
                    ElseIf Modules_Activated_Arraylist.Item(i).ToString() = "TCAAT" Then
                        'call function for activating TCAAT
                        Activate_Particular_Module_TCAAT(Digit16, UserID)
                    ElseIf Modules_Activated_Arraylist.Item(i).ToString() = "eCTemplate" Then
                        'Call function for activating eCTemplate
                        Activate_Particular_Module_eCTemplate(Digit16, UserID)
                    ElseIf Modules_Activated_Arraylist.Item(i).ToString() = "eCAAT BI" Then
                        'Call function for activating eCAAT BI
                        Activate_Particular_Module_eCAATBI(Digit16, UserID)
                    ElseIf Modules_Activated_Arraylist.Item(i).ToString() = "eCAAT TS" Then
                        'Call function for activating eCAAT TS
                        Activate_Particular_Module_eCAATTS(Digit16, UserID)
                    End If
                Next

                ''Track recovered serial number key, sc No. and activated module details on server
                Try
                    ' Records the list the server returned, not what was written locally. It
                    ' therefore runs even when some activation methods stopped early with a
                    ' message.
                    Insert_Activated_Details_In_server_Recover_Format_Track(Modules_Activated_Arraylist, Digit16)
                Catch ex As Exception

                End Try

                ''2. Create Registry files 3. Create TREE_DB file which contains activation configuration
                Try
                    ' Always true at this point, because an empty list returned earlier. The Java
                    ' key and the Java table receive the merged module flags.
                    If Modules_Activated_Arraylist.Count > 0 Then
                        Create_Java_Details_In_Registry_and_Treedb_file(Modules_Activated_Arraylist)
                    End If

                Catch ex As Exception

                End Try

                ' Returned without closing processThread in this method.
                Return True

            Catch ex As Exception
                ' Reached when an activation, registry or tracking step threw. Execution then
                ' falls through to the second Close below and the function ends returning False.
                WINCER_PF.processThread.Close()
            End Try

            ' Reached only after the inner Catch. The function then ends with no Return, so the
            ' caller sees False.
            WINCER_PF.processThread.Close()
        Catch ex As Exception
            WINCER_PF.processThread.Close()
        End Try

    End Function

    ''' <summary>
    ''' Probes the five module subkeys under HKLM\Software\MicrosoftWave3XL with write access and
    ''' records which exist; keys that open are closed at once. A probe that throws, for example for
    ''' lack of write permission, leaves its Shared flag at the value from an earlier call rather
    ''' than resetting it.
    ''' </summary>
    Private Shared Sub Migration_Check_Microsoft_Wave_3xl_SubKey_available()
        ''Check registry value present -------------------------------------
        Dim Microsoft_Wave_3xl_Registry As Microsoft.Win32.RegistryKey

        Microsoft_Wave_3xl_Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        Dim SubkeyName As String
        SubkeyName = Nothing

        Try
            ' Opening with writable=True requires write rights on HKLM, so a process that is not
            ' elevated can throw here instead of returning Nothing.
            Microsoft_Wave_3xl_Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java_e", True)
            ' OpenSubKey returns Nothing for a missing key instead of throwing, so a missing key
            ' is detected by this test, not by the Catch.
            If Microsoft_Wave_3xl_Registry Is Nothing Then
                Migration_Java_e_Registry_Available = False
            Else
                Migration_Java_e_Registry_Available = True
                Microsoft_Wave_3xl_Registry.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            ' Same probe for the second module's subkey.
            Microsoft_Wave_3xl_Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java_T", True)
            If Microsoft_Wave_3xl_Registry Is Nothing Then
                Migration_Java_T_Registry_Available = False
            Else
                Migration_Java_T_Registry_Available = True
                Microsoft_Wave_3xl_Registry.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            ' Same probe for the third module's subkey.
            Microsoft_Wave_3xl_Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java_CE", True)
            If Microsoft_Wave_3xl_Registry Is Nothing Then
                Migration_Java_CE_Registry_Available = False
            Else
                Migration_Java_CE_Registry_Available = True
                Microsoft_Wave_3xl_Registry.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            ' Same probe for the fourth module's subkey.
            Microsoft_Wave_3xl_Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java_IB", True)
            If Microsoft_Wave_3xl_Registry Is Nothing Then
                Migration_Java_IB_Registry_Available = False
            Else
                Migration_Java_IB_Registry_Available = True
                Microsoft_Wave_3xl_Registry.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            ' Same probe for the fifth module's subkey.
            Microsoft_Wave_3xl_Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java_ST", True)
            If Microsoft_Wave_3xl_Registry Is Nothing Then
                Migration_Java_ST_Registry_Available = False
            Else
                Migration_Java_ST_Registry_Available = True
                Microsoft_Wave_3xl_Registry.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub

    'Structure for getting and setting Registry value
    Private Structure CurrentDate
        ''' <summary>
        ''' Day, month and year are stored as strings. The activation methods first store the plain
        ''' numbers, then overwrite each field with its encrypted form before writing the three date
        ''' values to the registry and to Tree_DB.
        ''' </summary>
        Public Day As String
        Public Month As String
        Public Year As String
    End Structure

    '' Create tree db file -----------------------------
    Private Shared Sub Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        'Removing the Tree_DB file inside the eCAAT folder and creating the folders
        Dim pf_folder_path As String = pfFolderPath + "\PRISAREX\eCAAT"
        ' Tree_DB.mdb sits in a fixed subfolder under pfFolderPath. The file is protected with
        ' gWinPwd as its database password.
        Dim _conString As String = Nothing
        ' This connection string and the ADOX Create string below name the same file and password,
        ' so the database the catalog creates is the one opened afterwards.
        _conString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + pf_folder_path + "\Tree_DB.mdb;Jet OLEDB:Database Password=" & gWinPwd & ";"
        Dim con As New OleDbConnection(_conString)
        Try
            Try
                ''File Delete checking---------------------------------
                If System.IO.File.Exists(pfFolderPath + "\PRISAREX\eCAAT\Tree_DB.mdb") = True Then
                    ' Starting from a fresh file empties all six tables, so rows from any earlier
                    ' activation, including the Java configuration row, are discarded. If the
                    ' delete fails, for example because the file is open, the old file remains and
                    ' the catalog Create below fails on it.
                    System.IO.File.Delete(pfFolderPath + "\PRISAREX\eCAAT\Tree_DB.mdb")
                End If

            Catch ex As Exception

            End Try

            ' The ADOX catalog is used only to create the empty database file. The tables are
            ' created afterwards through OLE DB commands.
            Dim catalogNew As ADOX.Catalog

            Try
                ' CreateDirectory builds every missing level, so both parent folders exist before
                ' their permissions are set. A failure anywhere in this block is only written to
                ' the console.
                System.IO.Directory.CreateDirectory(pfFolderPath + "\PRISAREX\eCAAT\License")
                ' Each of the three levels gets its own rule, so even folders that already existed
                ' with other ACLs end up granting full control.
                GiveFUllPermissionsToFolder(pfFolderPath + "\PRISAREX")
                GiveFUllPermissionsToFolder(pfFolderPath + "\PRISAREX\eCAAT")
                GiveFUllPermissionsToFolder(pfFolderPath + "\PRISAREX\eCAAT\License")
            Catch ex As Exception
                ' Only logged to the console; the database is still created below even if
                ' permissions could not be set.
                System.Console.WriteLine(ex.Message)
            End Try


            ''Tree_DB file creation --------------------------------------------------------
            catalogNew = New ADOX.Catalog()

            '' Create a new database file.
            Try
                ' Creates an empty, password-protected database file. Any error is swallowed and
                ' the catalog reference dropped; whether the method can continue is then decided
                ' by Open below.
                catalogNew.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + pf_folder_path + "\Tree_DB.mdb;Jet OLEDB:Database Password=" & gWinPwd & ";") ''save file location and file name              
                catalogNew = Nothing
            Catch ex As Exception
                catalogNew = Nothing
            End Try

            catalogNew = Nothing

            ' This call sits outside the per-table Trys. If the file cannot be opened, control
            ' jumps to the outer Catch, the connection is closed and no tables are created.
            con.Open()

            ''creating the tables

            Try
                ' Each CREATE TABLE runs in its own Try, so a table that already exists or fails
                ' does not block the rest. Java holds one row of machine IDs plus the encrypted
                ' WPPS module flags. All columns are Memo, so every value is stored as text.
                Using command As New OleDbCommand("create table Java([CompID] Memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[WPPS] Memo)", con)

                    '' 2. Execute the command.
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                ' Java_e mirrors its registry subkey: hardware IDs, user, three date parts, key
                ' data, a marker column (MainSID) and LANG.
                Using command2 As New OleDbCommand("Create table Java_e ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MainSID] Memo,[LANG] Memo)", con)

                    '' 2. Execute the command.
                    command2.ExecuteNonQuery()
                    command2.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                ' Same layout as Java_e, with TMAID as the marker column.
                Using command3 As New OleDbCommand("Create table Java_T ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TMAID] Memo,[LANG] Memo)", con)

                    '' 2. Execute the command.
                    command3.ExecuteNonQuery()
                    command3.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                ' Same layout, with eCTAID as the marker column.
                Using command4 As New OleDbCommand("Create table Java_CE ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[eCTAID] Memo,[LANG] Memo)", con)

                    '' 2. Execute the command.
                    command4.ExecuteNonQuery()
                    command4.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                ' Same layout, with TBISID as the marker column.
                Using command5 As New OleDbCommand("Create table Java_IB ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TBISID] Memo,[LANG] Memo)", con)

                    '' 2. Execute the command.
                    command5.ExecuteNonQuery()
                    command5.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                ' Same layout, with TTSID as the marker column.
                Using command6 As New OleDbCommand("Create table Java_ST ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TTSID] Memo,[LANG] Memo)", con)

                    '' 2. Execute the command.
                    command6.ExecuteNonQuery()
                    command6.Cancel()
                End Using
            Catch ex As Exception
            End Try

            ' The outer Catch also closes the connection. Close on a connection that never opened
            ' does not throw, so both paths end with it closed.
            con.Close()
        Catch ex As Exception
            con.Close()
            System.Console.WriteLine(ex.Message)
        End Try

    End Sub

    'Giving folder complete access for the folder created
    Private Shared Sub GiveFUllPermissionsToFolder(CurentPath As String, Optional DomainUser As String = "Everyone")
        ' Adds a FullControl allow rule that inherits to subfolders (ContainerInherit) and to
        ' files (ObjectInherit) with PropagationFlags.None, so it covers the folder, its children
        ' and every deeper level.
        Dim FolderPath As String = CurentPath
        Dim Domain_User As String = "Everyone"
        Dim DirInfo As New DirectoryInfo(FolderPath)
        ' Only the access-rule section is loaded into DirAcl before it is changed.
        Dim DirAcl As DirectorySecurity = DirInfo.GetAccessControl(AccessControlSections.Access)

        Dim FileSystemRights As Integer = 0
        'settings access rights
        FileSystemRights = System.Security.AccessControl.FileSystemRights.FullControl

        ' The identity in the rule is taken from Domain_User, which is set on the line above.
        Dim AccessRule As New FileSystemAccessRule(Domain_User, FileSystemRights, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow)


        ' AddAccessRule merges with any existing allow rule for the same account. SetAccessRule
        ' then replaces that account's allow rules with exactly this one, so repeated runs leave a
        ' single FullControl entry rather than piling up rules.
        DirAcl.AddAccessRule(AccessRule)
        DirAcl.SetAccessRule(AccessRule)
        ' Writes the changed ACL back to the folder. This throws if the process may not change
        ' permissions, and the caller's Try catches it.
        DirInfo.SetAccessControl(DirAcl)
    End Sub

    ''' <summary>
    ''' Writes one module's activation into its registry subkey and its Tree_DB table. It reads the
    ''' module's license row for Digit16 and checks it against the server clock. It then stores
    ''' encrypted hardware IDs, the activation date, the numeric key, the license length, the days
    ''' remaining, Digit16, a marker, the LANG date and the user. Digit16 arrives unencrypted; it is
    ''' used both as the query key and, after encryption, as stored data.
    ''' </summary>
    Private Shared Sub Activate_Particular_Module_eCAAT(ByVal Digit16 As String, ByVal UserID As String)
        ''Code for module eCAAT-------------------------------------
        Dim Migration_System_Date, Generated_date, Migration_System_Expiry_Date As Date
        ' Despite its name, Migration_System_WID_Decreyption ends up holding the encrypted MAC
        ' address, and KLID holds the encrypted days remaining.
        Dim Migration_System_Yahoo, Migration_System_UUID, Migration_System_WID_Decreyption, Migration_System_KLID_Decreyption As String
        Dim Migration_System_KAID As String
        Dim queryString As String = Nothing
        ' Joins the module table to SerialNoKey_MST_New_Logic on both Sc_No and serial. Columns: 0
        ' activation date, 1 numeric key, 2 license days, 3 activation date plus license days (the
        ' expiry), 4 server clock shifted by Time_2_add_For_server minutes, 5 whole days from that
        ' clock to the expiry. Example: a 365-day license activated 300 days ago gives column 5 =
        ' 65.
        queryString = "select SerialNoKey_MST_eCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_eCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo"


        Dim oReader As SqlDataReader

        ' This second server read happens inside each activation method, so every module
        ' re-fetches its own row.
        Using crmConnection As New SqlConnection(CRM_Connection_String)
            crmConnection.Open()

            Using crmCommand As New SqlCommand(queryString, crmConnection)
                crmCommand.Parameters.AddWithValue("@Generated_SerialNo", If(Digit16, ""))
                oReader = crmCommand.ExecuteReader()
                ' The variable names do not follow the columns: Yahoo gets the numeric key, UUID
                ' the license days, Generated_date the expiry, Migration_System_Expiry_Date the
                ' server clock, and both KLID and KAID the days remaining. With several rows the
                ' last wins; with none, both dates stay at the default value.
                While oReader.Read()
                    Migration_System_Date = oReader(0)
                    Migration_System_Yahoo = oReader(1)
                    Migration_System_UUID = oReader(2)
                    Generated_date = oReader(3)
                    Migration_System_Expiry_Date = oReader(4)
                    Migration_System_KLID_Decreyption = oReader(5)
                    Migration_System_KAID = oReader(5)
                End While
                oReader.Close()
            End Using

            crmConnection.Close()
        End Using

        ''Check Genertaed date and expiry date
        If Migration_System_Expiry_Date.Date > Generated_date.Date Then
            ' Shown when the server clock's date is later than the expiry date; expiring on the
            ' same day still passes. Example: expiry on day N and server date N+1 stops here, and
            ' nothing is written for this module.
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ''Check computer date
        If DateAndTime.Now.Date <> Migration_System_Expiry_Date.Date Then
            ' Requires the local date to equal the server date, so a wrong PC clock stops this
            ' module. With no license row, both dates are the default year-1 value and the expiry
            ' test above passes, so this check is what stops the method.
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ''Creating Registry and Writing value to registry Upto 5 java folders, and using it to detect activated module. 
        ''Registry key Java_e (for eCAAT activation)
        Dim Migration_Wpps_eCAATID As String = Nothing

        Try
            ' Every stored value in this method is encrypted with gWinPwd through
            ' EncryptJustMeBoth_Global. A failure here stores a single space in WID instead.
            Migration_System_WID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address.ToString())
        Catch ex As Exception
            Migration_System_WID_Decreyption = " "
        End Try

        Dim SubkeyName As String = "MicrosoftWave3XL\\Java_e"
        Dim JavaReg As Microsoft.Win32.RegistryKey
        ' Opens HKLM\Software for writing, which needs elevation. The opened key is replaced on
        ' the next line by the module subkey.
        JavaReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        ' CreateSubKey returns the existing key when it is already there, so values from an
        ' earlier activation are overwritten name by name, while other value names stay.
        JavaReg = JavaReg.CreateSubKey(SubkeyName)

        ''Get Computer Details-----------------------------
        Dim Migration_System_MoB As String, Migration_System_ProID As String, Migration_System_VolNo As String

        Try
            ' A failed encryption stores a single space. That same space then goes to both the
            ' registry and the Tree_DB row.
            Migration_System_MoB = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board.ToString())
        Catch ex As Exception
            Migration_System_MoB = " "
        End Try

        ' Each hardware value is written as soon as it is encrypted. The same encrypted strings
        ' are reused for the Tree_DB insert, so the registry and the table hold identical text.
        JavaReg.SetValue("CompID", Migration_System_MoB)

        Try
            Migration_System_ProID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID.ToString())
        Catch ex As Exception
            Migration_System_ProID = " "
        End Try

        ' FUID holds the encrypted processor ID, taken untrimmed from the shared field.
        JavaReg.SetValue("FUID", Migration_System_ProID)

        Try
            Migration_System_VolNo = EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial.ToString())
        Catch ex As Exception
            Migration_System_VolNo = " "
        End Try

        ' RFID holds the encrypted volume serial of drive C.
        JavaReg.SetValue("RFID", Migration_System_VolNo)

        ' WID holds the encrypted MAC address, or a space if encryption failed.
        JavaReg.SetValue("WID", Migration_System_WID_Decreyption)
        ' The structure first receives plain numbers and then their encrypted forms.
        Dim Java_Registration_Date As New CurrentDate()

        'Current date encryption

        Try
            ' The date parts come from column 0, the activation date, as unpadded numbers.
            ' Example: the seventh day becomes "7", not "07".
            Java_Registration_Date.Day = CType(Migration_System_Date.Day, String)
            Java_Registration_Date.Month = CType(Migration_System_Date.Month, String)
            Java_Registration_Date.Year = CType(Migration_System_Date.Year, String)
            ' 'Then encrypt the value

            Java_Registration_Date.Day = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Day)
            ' If any encryption in this block throws, the OFID, MFID and YFID values are not
            ' written. The structure may then hold a mix of plain and encrypted parts, and that
            ' mix is what the Tree_DB insert uses.
            Java_Registration_Date.Month = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Month)
            Java_Registration_Date.Year = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Year)

            ' OFID, MFID and YFID hold the encrypted day, month and year in that order.
            JavaReg.SetValue("OFID", Java_Registration_Date.Day)
            JavaReg.SetValue("MFID", Java_Registration_Date.Month)
            JavaReg.SetValue("YFID", Java_Registration_Date.Year)
        Catch ex As Exception

        End Try

        ' Encrypts the numeric key from column 1 and stores it under Yahoo.
        Migration_System_Yahoo = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Yahoo)
        JavaReg.SetValue("Yahoo", Migration_System_Yahoo)

        ''UUID code
        Migration_System_UUID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_UUID)
        ' UUID holds the encrypted license length in days from column 2.
        JavaReg.SetValue("UUID", Migration_System_UUID)

        ' From here on Digit16 holds the encrypted key, and that encrypted form is what the
        ' Tree_DB insert stores.
        Digit16 = EncryptJustMeBoth_Global(gWinPwd, Digit16)
        JavaReg.SetValue("Digit16", Digit16)

        ' The marker is a fixed text, encrypted and written under MAINSID. Each activation method
        ' writes its own marker text under its own value name.
        Migration_Wpps_eCAATID = EncryptJustMeBoth_Global(gWinPwd, "eCAAT_Active")
        JavaReg.SetValue("MAINSID", Migration_Wpps_eCAATID)

        ' KLID holds the encrypted days-remaining figure from column 5.
        Migration_System_KLID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, Migration_System_KLID_Decreyption)
        JavaReg.SetValue("KLID", Migration_System_KLID_Decreyption)

        Try
            ' Chooses the LANG value from the days remaining. Zero or negative, or Nothing (which
            ' converts to 0), stores today's date as MM/dd/yyyy. A positive count stores the
            ' expiry date in its default string form. Example: 65 days left stores the expiry
            ' text, while 0 stores today. VB's Or evaluates both sides, and non-numeric text makes
            ' CType throw, in which case LANG is not written at all.
            If CType(Migration_System_KAID, Integer) <= 0 Or Migration_System_KAID = Nothing Then
                Dim MySampleDate As DateTime = DateTime.Now
                MySampleDate = MySampleDate.AddDays(0)
                ' A fixed MM/dd/yyyy format string; the slashes follow the current culture's date
                ' separator.
                Migration_System_KAID = MySampleDate.ToString("MM/dd/yyyy")
                Migration_System_KAID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_KAID)
                JavaReg.SetValue("LANG", Migration_System_KAID)
            Else
                ' CType of a Date to String uses the current culture's short date format, so the
                ' text stored in LANG varies with regional settings.
                ' Update_Expiry_Date_to_One_Standard_Format_from_Server later rewrites values that
                ' lack ~ into one fixed form.
                Migration_System_KAID = EncryptJustMeBoth_Global(gWinPwd, CType(Generated_date.Date, String))
                JavaReg.SetValue("LANG", Migration_System_KAID)
            End If
        Catch ex As Exception

        End Try

        Dim UserID_Str As String = Nothing
        Dim DPID As String
        Try
            ' DPID holds an encrypted fixed text and USERID the encrypted UserID. If either
            ' encryption throws, neither value is written.
            DPID = EncryptJustMeBoth_Global(gWinPwd, "PAID")
            UserID_Str = EncryptJustMeBoth_Global(gWinPwd, UserID)
            JavaReg.SetValue("USERID", UserID_Str)
            JavaReg.SetValue("DPID", DPID)
        Catch ex As Exception

        End Try

        ' The key is closed before the database write, so the registry values stay even if the
        ' Tree_DB insert fails.
        JavaReg.Close()

        ''Insert into Tree_DB file
        Dim Tree_DB_Query_String As String = Nothing
        ' The Java_e table exists because Run_Activate_Formated_System_Process rebuilt Tree_DB
        ' before calling this method.
        Using Con As New OleDbConnection(GetConnectionStringTree())
            Con.Open()
            ' Inserts the same encrypted strings written to the registry. LANG is not among the
            ' inserted columns, so Tree_DB's LANG column gets no value from this row.
            Tree_DB_Query_String = "Insert Into [Java_e] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MainSID]) values ('" & Migration_System_MoB.ToString() & "','" & Migration_System_ProID.ToString() & "','" & Migration_System_VolNo.ToString() & "','" & Migration_System_WID_Decreyption.ToString() & "','" & UserID_Str.ToString() & "','" & Java_Registration_Date.Day.ToString() & "','" & Java_Registration_Date.Month.ToString() & "','" & Java_Registration_Date.Year.ToString() & "','" & Migration_System_Yahoo.ToString() & "','" & Migration_System_UUID.ToString() & "','" & Migration_System_KLID_Decreyption & "','" & Digit16.ToString() & "','" & Migration_Wpps_eCAATID & "')"
            Using Com As New OleDbCommand(Tree_DB_Query_String, Con)
                Com.ExecuteNonQuery()
            End Using
            Con.Close()
        End Using
        ''End Code eCAAT--------------------------------------------------

    End Sub

    ''' <summary>
    ''' Same steps as the first activation method, but for the Java_T subkey and table, with TMAID
    ''' as the marker value. Here the hardware values are trimmed before encryption.
    ''' </summary>
    Private Shared Sub Activate_Particular_Module_TCAAT(ByVal Digit16 As String, ByVal UserID As String)
        ''Code for module TCAAT-------------------------------------
        Dim System_Date, Generated_date, Expiry_Date As Date
        Dim System_Yahoo, System_UUID, System_WID_Decreyption, System_KLID_Decreyption As String
        Dim System_KAID As String

        Dim queryString As String = Nothing
        ' Same column layout as the first activation query, read from this module's serial table:
        ' 0 activation date, 1 numeric key, 2 license days, 3 expiry, 4 shifted server clock, 5
        ' days left.
        queryString = "select SerialNoKey_MST_TCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_TCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_TCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo"
        Dim oReader As SqlDataReader

        Using crmConnection As New SqlConnection(CRM_Connection_String)
            crmConnection.Open()

            Using crmCommand As New SqlCommand(queryString, crmConnection)
                crmCommand.Parameters.AddWithValue("@Generated_SerialNo", If(Digit16, ""))
                oReader = crmCommand.ExecuteReader()
                ' As in the first method, Generated_date receives the expiry and Expiry_Date
                ' receives the server clock.
                While oReader.Read()
                    System_Date = oReader(0)
                    System_Yahoo = oReader(1)
                    System_UUID = oReader(2)
                    Generated_date = oReader(3)
                    Expiry_Date = oReader(4)
                    System_KLID_Decreyption = oReader(5)
                    System_KAID = oReader(5).ToString()
                End While
                oReader.Close()
            End Using

            crmConnection.Close()
        End Using

        ''Check Genertaed date and expiry date
        If Expiry_Date.Date > Generated_date.Date Then
            ' A server date later than the expiry stops only this module. The caller still
            ' continues with the next label and still returns True.
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ''Check computer date
        If DateAndTime.Now.Date <> Expiry_Date.Date Then
            ' The local date must match the server date, as in the first activation method.
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ''Creating Registry and Writing value to registry Upto 5 java folders, and using it to detect activated module. 
        ''Registry key Java_T (for TCAAT activation)
        Dim Wpps_eCAATID As String = Nothing

        Try
            ' Trimming again changes nothing, because the MAC field was already trimmed on
            ' capture.
            System_WID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address.Trim.ToString())
        Catch ex As Exception
            System_WID_Decreyption = " "
        End Try

        Dim SubkeyName As String = "MicrosoftWave3XL\\Java_T"
        Dim JavaReg As Microsoft.Win32.RegistryKey
        ' Needs write access to HKLM; an exception here leaves the caller's loop.
        JavaReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        JavaReg = JavaReg.CreateSubKey(SubkeyName)

        ''Get Computer Details-----------------------------
        Dim System_MoB As String, System_ProID As String, System_VolNo As String

        Try
            ' The motherboard field was trimmed on capture, so this Trim has no effect on it.
            System_MoB = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board.Trim.ToString())
        Catch ex As Exception
            System_MoB = " "
        End Try

        JavaReg.SetValue("CompID", System_MoB)

        Try
            System_ProID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID.Trim.ToString())
        Catch ex As Exception
            System_ProID = " "
        End Try

        JavaReg.SetValue("FUID", System_ProID)

        Try
            System_VolNo = EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial.Trim.ToString())
        Catch ex As Exception
            System_VolNo = " "
        End Try

        JavaReg.SetValue("RFID", System_VolNo)

        ' WID holds the encrypted MAC, or a space if encryption failed.
        JavaReg.SetValue("WID", System_WID_Decreyption)
        Dim Java_Registration_Date As New CurrentDate()

        'Current date encryption

        Try
            ' The activation date from column 0 supplies the day, month and year, unpadded.
            Java_Registration_Date.Day = CType(System_Date.Day, String)
            Java_Registration_Date.Month = CType(System_Date.Month, String)
            Java_Registration_Date.Year = CType(System_Date.Year, String)
            ' 'Then encrypt the value

            Java_Registration_Date.Day = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Day)
            Java_Registration_Date.Month = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Month)
            Java_Registration_Date.Year = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Year)

            JavaReg.SetValue("OFID", Java_Registration_Date.Day)
            JavaReg.SetValue("MFID", Java_Registration_Date.Month)
            JavaReg.SetValue("YFID", Java_Registration_Date.Year)
        Catch ex As Exception

        End Try

        ' The encrypted numeric key goes under Yahoo.
        System_Yahoo = EncryptJustMeBoth_Global(gWinPwd, System_Yahoo)
        JavaReg.SetValue("Yahoo", System_Yahoo)

        ''UUID code
        System_UUID = EncryptJustMeBoth_Global(gWinPwd, System_UUID)
        JavaReg.SetValue("UUID", System_UUID)

        ' Digit16 is replaced by its encrypted form before both the registry write and the Tree_DB
        ' insert.
        Digit16 = EncryptJustMeBoth_Global(gWinPwd, Digit16)
        JavaReg.SetValue("Digit16", Digit16)

        ' The marker for this subkey is written under TMAID rather than MAINSID, matching the
        ' TMAID column in the Java_T table.
        Wpps_eCAATID = EncryptJustMeBoth_Global(gWinPwd, "TCAAT_Active")
        JavaReg.SetValue("TMAID", Wpps_eCAATID)

        System_KLID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, System_KLID_Decreyption)
        JavaReg.SetValue("KLID", System_KLID_Decreyption)

        Try
            ' Same LANG rule as the first method: zero or negative days left stores today's date
            ' as MM/dd/yyyy, otherwise the expiry date in culture form.
            If CType(System_KAID, Integer) <= 0 Or System_KAID = Nothing Then
                Dim MySampleDate As DateTime = DateTime.Now
                MySampleDate = MySampleDate.AddDays(0)
                System_KAID = MySampleDate.ToString("MM/dd/yyyy")
                System_KAID = EncryptJustMeBoth_Global(gWinPwd, System_KAID)
                JavaReg.SetValue("LANG", System_KAID)
            Else
                ' This stores the expiry from column 3, not the activation date.
                System_KAID = EncryptJustMeBoth_Global(gWinPwd, CType(Generated_date.Date, String))
                JavaReg.SetValue("LANG", System_KAID)
            End If
        Catch ex As Exception

        End Try

        Dim UserID_Str As String = Nothing
        Dim DPID As String
        Try
            DPID = EncryptJustMeBoth_Global(gWinPwd, "PAID")
            ' USERID and DPID are written together, or not at all if either encryption throws.
            UserID_Str = EncryptJustMeBoth_Global(gWinPwd, UserID)
            JavaReg.SetValue("USERID", UserID_Str)
            JavaReg.SetValue("DPID", DPID)
        Catch ex As Exception

        End Try

        ' The key is closed before the Tree_DB write.
        JavaReg.Close()

        ''Insert into Tree_DB file
        Dim Tree_DB_Query_String As String = Nothing
        ' Opens the database that GetConnectionStringTree names; the insert below needs the Java_T
        ' table.
        Using Con As New OleDbConnection(GetConnectionStringTree())
            Con.Open()
            ' The insert has the same columns as the first method's, with TMAID in place of
            ' MainSID, and no LANG.
            Tree_DB_Query_String = "Insert Into [Java_T] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TMAID]) values ('" & System_MoB.ToString() & "','" & System_ProID.ToString() & "','" & System_VolNo.ToString() & "','" & System_WID_Decreyption.ToString() & "','" & UserID_Str.ToString() & "','" & Java_Registration_Date.Day.ToString() & "','" & Java_Registration_Date.Month.ToString() & "','" & Java_Registration_Date.Year.ToString() & "','" & System_Yahoo.ToString() & "','" & System_UUID.ToString() & "','" & System_KLID_Decreyption & "','" & Digit16.ToString() & "','" & Wpps_eCAATID & "')"
            Using Com As New OleDbCommand(Tree_DB_Query_String, Con)
                Com.ExecuteNonQuery()
            End Using
            Con.Close()
        End Using
        ''End Code TCAAT--------------------------------------------------
    End Sub

    ''' <summary>
    ''' Same steps as the first activation method, for the Java_CE subkey and table, with eCTAID as
    ''' the marker value and trimmed hardware values.
    ''' </summary>
    Private Shared Sub Activate_Particular_Module_eCTemplate(ByVal Digit16 As String, ByVal UserID As String)
        ''Code for module eCTemplate-------------------------------------
        Dim System_Date, Generated_date, Expiry_Date As Date
        Dim System_Yahoo, System_UUID, System_WID_Decreyption, System_KLID_Decreyption As String
        Dim System_KAID As String

        Dim queryString As String = Nothing
        ' Same six-column layout, read from this module's serial table joined to
        ' SerialNoKey_MST_New_Logic.
        queryString = "select SerialNoKey_MST_eCTemplate.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCTemplate.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_eCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo"
        Dim oReader As SqlDataReader

        Using crmConnection As New SqlConnection(CRM_Connection_String)
            crmConnection.Open()

            Using crmCommand As New SqlCommand(queryString, crmConnection)
                crmCommand.Parameters.AddWithValue("@Generated_SerialNo", If(Digit16, ""))
                oReader = crmCommand.ExecuteReader()
                While oReader.Read()
                    System_Date = oReader(0)
                    System_Yahoo = oReader(1)
                    System_UUID = oReader(2)
                    Generated_date = oReader(3)
                    Expiry_Date = oReader(4)
                    System_KLID_Decreyption = oReader(5)
                    ' CStr of column 5 gives the days left as text for the LANG decision below.
                    System_KAID = CStr(oReader(5))
                End While
                oReader.Close()
            End Using

            crmConnection.Close()
        End Using

        ''Check Genertaed date and expiry date
        If Expiry_Date.Date > Generated_date.Date Then
            ' A server date later than the expiry stops only this module.
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ''Check computer date
        If DateAndTime.Now.Date <> Expiry_Date.Date Then
            ' The local date must equal the server date, or the method stops with no writes.
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ''Creating Registry and Writing value to registry Upto 5 java folders, and using it to detect activated module. 
        ''Registry key Java_CE (for eCTemplate activation)
        Dim Wpps_eCAATID As String = Nothing

        Try
            ' Encrypted MAC for WID; a single space on failure.
            System_WID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address.Trim.ToString())
        Catch ex As Exception
            System_WID_Decreyption = " "
        End Try

        Dim SubkeyName As String = "MicrosoftWave3XL\\Java_CE"
        Dim JavaReg As Microsoft.Win32.RegistryKey
        JavaReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        ' Creates or reopens Java_CE under MicrosoftWave3XL.
        JavaReg = JavaReg.CreateSubKey(SubkeyName)

        ''Get Computer Details-----------------------------
        Dim System_MoB As String, System_ProID As String, System_VolNo As String

        Try
            System_MoB = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board.Trim.ToString())
        Catch ex As Exception
            System_MoB = " "
        End Try

        JavaReg.SetValue("CompID", System_MoB)

        Try
            System_ProID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID.Trim.ToString())
        Catch ex As Exception
            System_ProID = " "
        End Try

        JavaReg.SetValue("FUID", System_ProID)

        Try
            ' The trimmed volume serial is encrypted for RFID.
            System_VolNo = EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial.Trim.ToString())
        Catch ex As Exception
            System_VolNo = " "
        End Try

        JavaReg.SetValue("RFID", System_VolNo)

        JavaReg.SetValue("WID", System_WID_Decreyption)
        Dim Java_Registration_Date As New CurrentDate()

        'Current date encryption

        Try
            Java_Registration_Date.Day = CType(System_Date.Day, String)
            Java_Registration_Date.Month = CType(System_Date.Month, String)
            Java_Registration_Date.Year = CType(System_Date.Year, String)
            ' 'Then encrypt the value

            Java_Registration_Date.Day = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Day)
            Java_Registration_Date.Month = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Month)
            Java_Registration_Date.Year = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Year)

            JavaReg.SetValue("OFID", Java_Registration_Date.Day)
            JavaReg.SetValue("MFID", Java_Registration_Date.Month)
            JavaReg.SetValue("YFID", Java_Registration_Date.Year)
        Catch ex As Exception

        End Try

        ' The encrypted numeric key goes under Yahoo.
        System_Yahoo = EncryptJustMeBoth_Global(gWinPwd, System_Yahoo)
        JavaReg.SetValue("Yahoo", System_Yahoo)

        ''UUID code
        System_UUID = EncryptJustMeBoth_Global(gWinPwd, System_UUID)
        JavaReg.SetValue("UUID", System_UUID)

        Digit16 = EncryptJustMeBoth_Global(gWinPwd, Digit16)
        JavaReg.SetValue("Digit16", Digit16)

        ' The marker for Java_CE is stored under eCTAID, matching the table column of the same
        ' name.
        Wpps_eCAATID = EncryptJustMeBoth_Global(gWinPwd, "eCTemplate_Active")
        JavaReg.SetValue("eCTAID", Wpps_eCAATID)

        System_KLID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, System_KLID_Decreyption)
        JavaReg.SetValue("KLID", System_KLID_Decreyption)

        Try
            ' Same LANG rule: non-positive days left store today's date, positive days store the
            ' expiry.
            If CType(System_KAID, Integer) <= 0 Or System_KAID = Nothing Then
                Dim MySampleDate As DateTime = DateTime.Now
                MySampleDate = MySampleDate.AddDays(0)
                System_KAID = MySampleDate.ToString("MM/dd/yyyy")
                System_KAID = EncryptJustMeBoth_Global(gWinPwd, System_KAID)
                JavaReg.SetValue("LANG", System_KAID)
            Else
                ' The expiry date is stored in the current culture's short form.
                System_KAID = EncryptJustMeBoth_Global(gWinPwd, CType(Generated_date.Date, String))
                JavaReg.SetValue("LANG", System_KAID)
            End If
        Catch ex As Exception

        End Try


        Dim UserID_Str As String = Nothing
        Dim DPID As String
        Try
            DPID = EncryptJustMeBoth_Global(gWinPwd, "PAID")
            UserID_Str = EncryptJustMeBoth_Global(gWinPwd, UserID)
            JavaReg.SetValue("USERID", UserID_Str)
            JavaReg.SetValue("DPID", DPID)
        Catch ex As Exception

        End Try

        ' The registry values are final before the Tree_DB insert runs.
        JavaReg.Close()

        ''Insert into Tree_DB file
        Dim Tree_DB_Query_String As String = Nothing
        Using Con As New OleDbConnection(GetConnectionStringTree())
            Con.Open()
            ' The row carries the encrypted Digit16 and the eCTAID marker, without LANG.
            Tree_DB_Query_String = "Insert Into [Java_CE] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[eCTAID]) values ('" & System_MoB.ToString() & "','" & System_ProID.ToString() & "','" & System_VolNo.ToString() & "','" & System_WID_Decreyption.ToString() & "','" & UserID_Str.ToString() & "','" & Java_Registration_Date.Day.ToString() & "','" & Java_Registration_Date.Month.ToString() & "','" & Java_Registration_Date.Year.ToString() & "','" & System_Yahoo.ToString() & "','" & System_UUID.ToString() & "','" & System_KLID_Decreyption & "','" & Digit16.ToString() & "','" & Wpps_eCAATID & "')"
            Using Com As New OleDbCommand(Tree_DB_Query_String, Con)
                Com.ExecuteNonQuery()
            End Using
            Con.Close()
        End Using
        ''End Code eCTemplate--------------------------------------------------
    End Sub

    ''Registry key Java_IB (for eCAAT BI activation)
    Private Shared Sub Activate_Particular_Module_eCAATBI(ByVal Digit16 As String, ByVal UserID As String)
        ''Code for module eCAAT BI-------------------------------------
        Dim System_Date, Generated_date, Expiry_Date As Date
        ' Writes the Java_IB subkey and its Tree_DB row in the same way as the other activation
        ' methods, with TBISID as the marker value name.
        Dim System_Yahoo, System_UUID, System_WID_Decreyption, System_KLID_Decreyption As String
        Dim System_KAID As String

        Dim queryString As String = Nothing
        ' Same six-column layout, read from this module's serial table.
        queryString = "select SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_BI.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_BI Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo"
        Dim oReader As SqlDataReader

        Using crmConnection As New SqlConnection(CRM_Connection_String)
            crmConnection.Open()

            Using crmCommand As New SqlCommand(queryString, crmConnection)
                crmCommand.Parameters.AddWithValue("@Generated_SerialNo", If(Digit16, ""))
                oReader = crmCommand.ExecuteReader()
                While oReader.Read()
                    System_Date = oReader(0)
                    System_Yahoo = oReader(1)
                    System_UUID = oReader(2)
                    Generated_date = oReader(3)
                    Expiry_Date = oReader(4)
                    ' Column 5 (days left) feeds both KLID and the LANG decision.
                    System_KLID_Decreyption = oReader(5)
                    System_KAID = CStr(oReader(5))
                End While
                oReader.Close()
            End Using

            crmConnection.Close()
        End Using

        ''Check Genertaed date and expiry date
        If Expiry_Date.Date > Generated_date.Date Then
            ' A server date later than the expiry stops only this module.
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ''Check computer date
        If DateAndTime.Now.Date <> Expiry_Date.Date Then
            ' The local date must equal the server date.
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ''Creating Registry and Writing value to registry Upto 5 java folders, and using it to detect activated module. 
        Dim Wpps_eCAATID As String = Nothing

        Try
            System_WID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address.Trim.ToString())
        Catch ex As Exception
            System_WID_Decreyption = " "
        End Try

        Dim SubkeyName As String = "MicrosoftWave3XL\\Java_IB"
        Dim JavaReg As Microsoft.Win32.RegistryKey
        JavaReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        ' Creates or reopens Java_IB; this needs HKLM write access.
        JavaReg = JavaReg.CreateSubKey(SubkeyName)

        ''Get Computer Details-----------------------------
        Dim System_MoB As String, System_ProID As String, System_VolNo As String

        Try
            System_MoB = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board.Trim.ToString())
        Catch ex As Exception
            System_MoB = " "
        End Try

        JavaReg.SetValue("CompID", System_MoB)

        Try
            ' The processor ID and the volume serial are encrypted without Trim here; neither was
            ' trimmed on capture, so any spaces from cHardware are kept.
            System_ProID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID.ToString())
        Catch ex As Exception
            System_ProID = " "
        End Try

        JavaReg.SetValue("FUID", System_ProID)

        Try
            System_VolNo = EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial.ToString())
        Catch ex As Exception
            System_VolNo = " "
        End Try

        JavaReg.SetValue("RFID", System_VolNo)

        JavaReg.SetValue("WID", System_WID_Decreyption)
        Dim Java_Registration_Date As New CurrentDate()

        'Current date encryption

        Try
            Java_Registration_Date.Day = CType(System_Date.Day, String)
            Java_Registration_Date.Month = CType(System_Date.Month, String)
            Java_Registration_Date.Year = CType(System_Date.Year, String)
            ' 'Then encrypt the value

            Java_Registration_Date.Day = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Day)
            Java_Registration_Date.Month = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Month)
            Java_Registration_Date.Year = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Year)

            JavaReg.SetValue("OFID", Java_Registration_Date.Day)
            JavaReg.SetValue("MFID", Java_Registration_Date.Month)
            JavaReg.SetValue("YFID", Java_Registration_Date.Year)
        Catch ex As Exception

        End Try

        System_Yahoo = EncryptJustMeBoth_Global(gWinPwd, System_Yahoo)
        JavaReg.SetValue("Yahoo", System_Yahoo)

        ''UUID code
        System_UUID = EncryptJustMeBoth_Global(gWinPwd, System_UUID)
        JavaReg.SetValue("UUID", System_UUID)

        Digit16 = EncryptJustMeBoth_Global(gWinPwd, Digit16)
        JavaReg.SetValue("Digit16", Digit16)

        ' Encrypts this module's fixed marker text.
        Wpps_eCAATID = EncryptJustMeBoth_Global(gWinPwd, "eCAATBI_Active")
        ' The marker is written under TBISID, matching the Java_IB table column.
        JavaReg.SetValue("TBISID", Wpps_eCAATID)

        System_KLID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, System_KLID_Decreyption)
        JavaReg.SetValue("KLID", System_KLID_Decreyption)

        Try
            ' Same LANG rule as the other activation methods, driven by the days left in
            ' System_KAID.
            If CType(System_KAID, Integer) <= 0 Or System_KAID = Nothing Then
                Dim MySampleDate As DateTime = DateTime.Now
                MySampleDate = MySampleDate.AddDays(0)
                System_KAID = MySampleDate.ToString("MM/dd/yyyy")
                System_KAID = EncryptJustMeBoth_Global(gWinPwd, System_KAID)
                JavaReg.SetValue("LANG", System_KAID)
            Else
                System_KAID = cHardware.GetMACAddress().Trim.ToString + "@" + CType(Generated_date.Date, String)
                ' LANG receives the encrypted expiry date in culture short form.
                System_KAID = EncryptJustMeBoth_Global(gWinPwd, CType(Generated_date.Date, String))
                JavaReg.SetValue("LANG", System_KAID)
            End If
        Catch ex As Exception

        End Try


        Dim UserID_Str As String = Nothing
        Dim DPID As String
        Try
            DPID = EncryptJustMeBoth_Global(gWinPwd, "PAID")
            UserID_Str = EncryptJustMeBoth_Global(gWinPwd, UserID)
            JavaReg.SetValue("USERID", UserID_Str)
            JavaReg.SetValue("DPID", DPID)
        Catch ex As Exception

        End Try

        ' The key is closed before the Tree_DB insert.
        JavaReg.Close()

        ''Insert into Tree_DB file
        Dim Tree_DB_Query_String As String = Nothing
        Using Con As New OleDbConnection(GetConnectionStringTree())
            Con.Open()
            ' The row has the same column set as the other module tables, with TBISID as marker
            ' and no LANG.
            Tree_DB_Query_String = "Insert Into [Java_IB] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TBISID]) values ('" & System_MoB.ToString() & "','" & System_ProID.ToString() & "','" & System_VolNo.ToString() & "','" & System_WID_Decreyption.ToString() & "','" & UserID_Str.ToString() & "','" & Java_Registration_Date.Day.ToString() & "','" & Java_Registration_Date.Month.ToString() & "','" & Java_Registration_Date.Year.ToString() & "','" & System_Yahoo.ToString() & "','" & System_UUID.ToString() & "','" & System_KLID_Decreyption & "','" & Digit16.ToString() & "','" & Wpps_eCAATID & "')"
            Using Com As New OleDbCommand(Tree_DB_Query_String, Con)
                Com.ExecuteNonQuery()
            End Using
            Con.Close()
        End Using
        ''End Code eCAAT BI--------------------------------------------------
    End Sub

    ''Registry key Java_ST (for eCAAT TS activation)
    Private Shared Sub Activate_Particular_Module_eCAATTS(ByVal Digit16 As String, ByVal UserID As String)
        ''Code for module eCAAT TS-------------------------------------
        Dim System_Date, Generated_date, Expiry_Date As Date
        ' Writes the Java_ST subkey and its Tree_DB row like the other activation methods, with
        ' TTSID as the marker value name.
        Dim System_Yahoo, System_UUID, System_WID_Decreyption, System_KLID_Decreyption As String
        Dim System_KAID As String
        ' System_KAID_ starts as Nothing, and the reader loop below does not assign it. At the
        ' LANG step it converts to 0, so the first branch runs and LANG holds today's date as
        ' MM/dd/yyyy.
        Dim System_KAID_ As String = Nothing
        Dim queryString As String = Nothing
        queryString = "select SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_TS.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_TS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Generated_SerialNo"
        Dim oReader As SqlDataReader

        Using crmConnection As New SqlConnection(CRM_Connection_String)
            crmConnection.Open()

            Using crmCommand As New SqlCommand(queryString, crmConnection)
                ' The key is sent unencrypted as the lookup value; it is encrypted only later for
                ' storage.
                crmCommand.Parameters.AddWithValue("@Generated_SerialNo", If(Digit16, ""))
                oReader = crmCommand.ExecuteReader()
                While oReader.Read()
                    System_Date = oReader(0)
                    System_Yahoo = oReader(1)
                    System_UUID = oReader(2)
                    Generated_date = oReader(3)
                    Expiry_Date = oReader(4)
                    ' Column 5 is copied only into the KLID variable here.
                    System_KLID_Decreyption = oReader(5)
                End While
                oReader.Close()
            End Using

            crmConnection.Close()
        End Using

        ''Check Genertaed date and expiry date
        If Expiry_Date.Date > Generated_date.Date Then
            ' A server date later than the expiry stops only this module.
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ''Check computer date
        If DateAndTime.Now.Date <> Expiry_Date.Date Then
            ' The local date must equal the server date.
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ''Creating Registry and Writing value to registry Upto 5 java folders, and using it to detect activated module. 
        Dim Wpps_eCAATID As String = Nothing

        Try
            System_WID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address.Trim.ToString())
        Catch ex As Exception
            System_WID_Decreyption = " "
        End Try

        Dim SubkeyName As String = "MicrosoftWave3XL\\Java_ST"
        Dim JavaReg As Microsoft.Win32.RegistryKey
        JavaReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        ' Creates or reopens Java_ST under MicrosoftWave3XL.
        JavaReg = JavaReg.CreateSubKey(SubkeyName)

        ''Get Computer Details-----------------------------
        Dim System_MoB As String, System_ProID As String, System_VolNo As String

        Try
            System_MoB = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board.Trim.ToString())
        Catch ex As Exception
            System_MoB = " "
        End Try

        JavaReg.SetValue("CompID", System_MoB)

        Try
            ' The processor ID is encrypted untrimmed, as captured.
            System_ProID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID.ToString())
        Catch ex As Exception
            System_ProID = " "
        End Try

        JavaReg.SetValue("FUID", System_ProID)

        Try
            System_VolNo = EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial.ToString())
        Catch ex As Exception
            System_VolNo = " "
        End Try

        JavaReg.SetValue("RFID", System_VolNo)

        JavaReg.SetValue("WID", System_WID_Decreyption)
        Dim Java_Registration_Date As New CurrentDate()

        'Current date encryption

        Try
            Java_Registration_Date.Day = CType(System_Date.Day, String)
            Java_Registration_Date.Month = CType(System_Date.Month, String)
            Java_Registration_Date.Year = CType(System_Date.Year, String)
            ' 'Then encrypt the value

            Java_Registration_Date.Day = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Day)
            Java_Registration_Date.Month = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Month)
            Java_Registration_Date.Year = EncryptJustMeBoth_Global(gWinPwd, Java_Registration_Date.Year)

            JavaReg.SetValue("OFID", Java_Registration_Date.Day)
            JavaReg.SetValue("MFID", Java_Registration_Date.Month)
            JavaReg.SetValue("YFID", Java_Registration_Date.Year)
        Catch ex As Exception

        End Try

        System_Yahoo = EncryptJustMeBoth_Global(gWinPwd, System_Yahoo)
        JavaReg.SetValue("Yahoo", System_Yahoo)

        ''UUID code
        System_UUID = EncryptJustMeBoth_Global(gWinPwd, System_UUID)
        JavaReg.SetValue("UUID", System_UUID)

        ' Digit16 now holds the encrypted key for both the registry and the table.
        Digit16 = EncryptJustMeBoth_Global(gWinPwd, Digit16)
        JavaReg.SetValue("Digit16", Digit16)

        Wpps_eCAATID = EncryptJustMeBoth_Global(gWinPwd, "eCAATTS_Active")
        ' The marker is written under TTSID, matching the Java_ST table column.
        JavaReg.SetValue("TTSID", Wpps_eCAATID)

        System_KLID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, System_KLID_Decreyption)
        JavaReg.SetValue("KLID", System_KLID_Decreyption)

        Try
            ' With System_KAID_ always Nothing at this point, the first branch runs, as traced at
            ' its declaration.
            If CType(System_KAID_, Integer) <= 0 Or System_KAID_ = Nothing Then
                Dim MySampleDate As DateTime = DateTime.Now
                MySampleDate = MySampleDate.AddDays(0)
                System_KAID = MySampleDate.ToString("MM/dd/yyyy")
                System_KAID = EncryptJustMeBoth_Global(gWinPwd, System_KAID)
                JavaReg.SetValue("LANG", System_KAID)
            Else
                ' This branch would store the expiry date in culture short form.
                System_KAID = EncryptJustMeBoth_Global(gWinPwd, CType(Generated_date.Date, String))
                JavaReg.SetValue("LANG", System_KAID)
            End If
        Catch ex As Exception

        End Try

        Dim UserID_Str As String = Nothing
        Dim DPID As String
        Try
            DPID = EncryptJustMeBoth_Global(gWinPwd, "PAID")
            UserID_Str = EncryptJustMeBoth_Global(gWinPwd, UserID)
            JavaReg.SetValue("USERID", UserID_Str)
            JavaReg.SetValue("DPID", DPID)
        Catch ex As Exception

        End Try

        ' The registry subkey is complete before the Tree_DB write.
        JavaReg.Close()

        ''Insert into Tree_DB file
        Dim Tree_DB_Query_String As String = Nothing
        ' Inserts into Java_ST, which the rebuilt Tree_DB contains.
        Using Con As New OleDbConnection(GetConnectionStringTree())
            Con.Open()
            Tree_DB_Query_String = "Insert Into [Java_ST] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TTSID]) values ('" & System_MoB.ToString() & "','" & System_ProID.ToString() & "','" & System_VolNo.ToString() & "','" & System_WID_Decreyption.ToString() & "','" & UserID_Str.ToString() & "','" & Java_Registration_Date.Day.ToString() & "','" & Java_Registration_Date.Month.ToString() & "','" & Java_Registration_Date.Year.ToString() & "','" & System_Yahoo.ToString() & "','" & System_UUID.ToString() & "','" & System_KLID_Decreyption & "','" & Digit16.ToString() & "','" & Wpps_eCAATID & "')"
            Using Com As New OleDbCommand(Tree_DB_Query_String, Con)
                Com.ExecuteNonQuery()
            End Using
            Con.Close()
        End Using
        ''End Code eCAAT TS--------------------------------------------------
    End Sub

    ''' <summary>
    ''' Builds a T-SQL string literal for the statements sent through Alternate_Server_Connections.
    ''' </summary>
    Private Shared Function Sql_Text_Literal(ByVal Value As String) As String
        ' Wraps the value in single quotes and doubles each embedded quote, treating Nothing as
        ' empty. Example: ab'c becomes 'ab''c', and Nothing becomes ''.
        Return "'" & If(Value, "").Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Records the recovery in a tracking table and a migrated-customers table, first on the
    ''' primary server with parameters, then as literal SQL through Alternate_Server_Connections.
    ''' The values are five module booleans derived from the list, plus the shared Sc_No, CUST_ID
    ''' and Digit16.
    ''' </summary>
    Private Shared Sub Insert_Activated_Details_In_server_Recover_Format_Track(ByVal PlanActivated As ArrayList, ByVal Digit16 As String)
        Dim eCAAT_Plan_Activated As Boolean = False
        Dim TCAAT_Plan_Activated As Boolean = False
        Dim eCTemplate_Plan_Activated As Boolean = False
        Dim eCAATBI_Plan_Activated As Boolean = False
        Dim eCAATTS_Plan_Activated As Boolean = False

        ' A duplicate label just sets the same flag again, and an unknown label sets none.
        For i1 As Integer = 0 To PlanActivated.Count - 1
            If PlanActivated.Item(i1).ToString() = "eCAAT" Then
                eCAAT_Plan_Activated = True
            ElseIf PlanActivated.Item(i1).ToString() = "TCAAT" Then
                TCAAT_Plan_Activated = True
            ElseIf PlanActivated.Item(i1).ToString() = "eCTemplate" Then
                eCTemplate_Plan_Activated = True
            ElseIf PlanActivated.Item(i1).ToString() = "eCAAT BI" Then
                eCAATBI_Plan_Activated = True
            ElseIf PlanActivated.Item(i1).ToString() = "eCAAT TS" Then
                eCAATTS_Plan_Activated = True
            End If
        Next

        'Insert activated module, Sc_No, Generated_Number and date of activation
        Dim queryString As String = Nothing

        ' A failure in either primary insert ends the method and skips the remaining writes; the
        ' caller swallows it. Each mirror write has its own Try, so an alternate-server failure
        ' does not stop the next primary insert.
        Using crmConnection As New SqlConnection(CRM_Connection_String)
            crmConnection.Open()
            queryString = Nothing
            ' The time is the server's GETDATE shifted by Time_2_add_For_server minutes, not the
            ' local clock.
            queryString = "Insert into [WINCAAT_License_Recover_Format_Track_New_Logic] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Activated_Formatted_System_Date],[eCAAT],[TCAAT],[eCTemplate],[eCAAT_BI],[eCAAT_TS]) values ( @Sc_No,@Cust_ID,@Generated_SerialNo,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),@eCAAT,@TCAAT,@eCTemplate,@eCAAT_BI, @eCAAT_TS)"

            Using crmCommand1 As New SqlCommand(queryString, crmConnection)
                crmCommand1.Parameters.AddWithValue("@Sc_No", If(Migration_Primary_Key_SC_No, ""))
                crmCommand1.Parameters.AddWithValue("@Cust_ID", If(Migration_Cust_ID, ""))
                crmCommand1.Parameters.AddWithValue("@Generated_SerialNo", If(Digit16, ""))
                ' CType of a Boolean to String gives "True" or "False", so the flag columns
                ' receive text.
                crmCommand1.Parameters.AddWithValue("@eCAAT", CType(eCAAT_Plan_Activated, String))
                crmCommand1.Parameters.AddWithValue("@TCAAT", CType(TCAAT_Plan_Activated, String))
                crmCommand1.Parameters.AddWithValue("@eCTemplate", CType(eCTemplate_Plan_Activated, String))
                crmCommand1.Parameters.AddWithValue("@eCAAT_BI", CType(eCAATBI_Plan_Activated, String))
                crmCommand1.Parameters.AddWithValue("@eCAAT_TS", CType(eCAATTS_Plan_Activated, String))
                ' This insert runs before the mirror write below; if it throws, neither table is
                ' written on either server.
                crmCommand1.ExecuteNonQuery()
            End Using


            Try
                ' The mirror statement is plain text, because the helper takes only a query
                ' string. Its time offset comes from a separate variable from the primary one.
                queryString = "Insert into [WINCAAT_License_Recover_Format_Track_New_Logic] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Activated_Formatted_System_Date],[eCAAT],[TCAAT],[eCTemplate],[eCAAT_BI],[eCAAT_TS]) values ( " & Sql_Text_Literal(Migration_Primary_Key_SC_No) & "," & Sql_Text_Literal(Migration_Cust_ID) & "," & Sql_Text_Literal(Digit16) & ",DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),'" + CType(eCAAT_Plan_Activated, String) + "','" + CType(TCAAT_Plan_Activated, String) + "','" + CType(eCTemplate_Plan_Activated, String) + "','" + CType(eCAATBI_Plan_Activated, String) + "', '" + CType(eCAATTS_Plan_Activated, String) + "')"
                ' The table name is passed along with the query text; the final False argument is
                ' forwarded unchanged.
                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(queryString, "WINCAAT_License_Recover_Format_Track_New_Logic", False)
            Catch ex As Exception

            End Try

            ''Insert into migrated customers list table
            queryString = Nothing
            ' The second table gets the same values, with the date stored under Migrated_Date.
            queryString = "Insert into [Migrated_Customers_List] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Migrated_Date],[eCAAT],[TCAAT],[eCTemplate],[eCAAT_BI],[eCAAT_TS]) values ( @Sc_No,@Cust_ID,@Generated_SerialNo,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),@eCAAT,@TCAAT,@eCTemplate,@eCAAT_BI, @eCAAT_TS)"

            Using crmCommand1 As New SqlCommand(queryString, crmConnection)
                crmCommand1.Parameters.AddWithValue("@Sc_No", If(Migration_Primary_Key_SC_No, ""))
                crmCommand1.Parameters.AddWithValue("@Cust_ID", If(Migration_Cust_ID, ""))
                crmCommand1.Parameters.AddWithValue("@Generated_SerialNo", If(Digit16, ""))
                crmCommand1.Parameters.AddWithValue("@eCAAT", CType(eCAAT_Plan_Activated, String))
                crmCommand1.Parameters.AddWithValue("@TCAAT", CType(TCAAT_Plan_Activated, String))
                crmCommand1.Parameters.AddWithValue("@eCTemplate", CType(eCTemplate_Plan_Activated, String))
                crmCommand1.Parameters.AddWithValue("@eCAAT_BI", CType(eCAATBI_Plan_Activated, String))
                crmCommand1.Parameters.AddWithValue("@eCAAT_TS", CType(eCAATTS_Plan_Activated, String))
                ' Runs on the same open connection as the first insert.
                crmCommand1.ExecuteNonQuery()
            End Using

            Try
                ' Mirrors the migrated-customers row, again through Sql_Text_Literal for the text
                ' values.
                queryString = "Insert into [Migrated_Customers_List] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Migrated_Date],[eCAAT],[TCAAT],[eCTemplate],[eCAAT_BI],[eCAAT_TS]) values ( " & Sql_Text_Literal(Migration_Primary_Key_SC_No) & "," & Sql_Text_Literal(Migration_Cust_ID) & "," & Sql_Text_Literal(Digit16) & ",DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),'" + CType(eCAAT_Plan_Activated, String) + "','" + CType(TCAAT_Plan_Activated, String) + "','" + CType(eCTemplate_Plan_Activated, String) + "','" + CType(eCAATBI_Plan_Activated, String) + "', '" + CType(eCAATTS_Plan_Activated, String) + "')"
                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(queryString, "Migrated_Customers_List", False)
            Catch ex As Exception

            End Try

            ' Closed explicitly before the Using block disposes it.
            crmConnection.Close()
        End Using

    End Sub

    ''2. Create Registry files 3. Create TREE_DB file which contains activation configuration
    ''Registry key Java (for configuration)
    Private Shared Sub Create_Java_Details_In_Registry_and_Treedb_file(ByVal WPPS_2_Activate As ArrayList)

        ' Builds the merged module-flag string and writes it, with freshly read hardware IDs and
        ' today's date, to the Java key under MicrosoftWave3XL and to Tree_DB's Java table. The
        ' five flags start False. They take any True from the existing WPPS value when
        ' Migration_Java_Registry_Available is set, and then True for each label in
        ' WPPS_2_Activate. A module is therefore never switched off here.
        Dim eCAAT_Plan_Activated As Boolean = False
        Dim TCAAT_Plan_Activated As Boolean = False
        Dim eCTemplate_Plan_Activated As Boolean = False
        Dim eCAATBI_Plan_Activated As Boolean = False
        Dim eCAATTS_Plan_Activated As Boolean = False
        Dim Final_WPPS_data As String = Nothing
        Dim Migration_Old_WPPS_data_Enc As String = Nothing

        ''Creating Registry and Writing value to registry Upto 5 java folders, and using it to detect activated module. 
        '-----------0 Java (for configuration )
        Dim Migration_System_WID_Decreyption As String

        ''Read existing value and add new value and update in registry.
        Try
            ' The old value is read only when this flag is True; otherwise the merge starts from
            ' the new labels alone.
            If Migration_Java_Registry_Available = True Then
                Dim JavaReg_sub_key_read As Microsoft.Win32.RegistryKey
                JavaReg_sub_key_read = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                ' Reads and decrypts the existing WPPS value. Its plain form is the MAC, "@", then
                ' comma-separated True/False flags in the fixed five-module order.
                JavaReg_sub_key_read = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java", True)
                Migration_Old_WPPS_data_Enc = DecryprJustMeBoth_Global(gWinPwd, CType(JavaReg_sub_key_read.GetValue("Wpps"), String))
                Dim After_Splitting_Java_Registry_Data() As String
                ' A value without "@" makes index 1 below throw. The Catch then keeps whatever
                ' flags were already set and moves on to the new labels.
                After_Splitting_Java_Registry_Data = Migration_Old_WPPS_data_Enc.Split("@")
                Dim WPPS_SID_Array() As String

                ' Fewer than five flags, or text that is not a Boolean, throws part-way through,
                ' leaving the earlier flags already parsed.
                WPPS_SID_Array = After_Splitting_Java_Registry_Data(1).Split(",")
                ' CType of "True" or "False" text to Boolean; comparison with True keeps only the
                ' set flags.
                If CType(WPPS_SID_Array(0).ToString(), Boolean) = True Then
                    eCAAT_Plan_Activated = True
                End If
                If CType(WPPS_SID_Array(1).ToString(), Boolean) = True Then
                    TCAAT_Plan_Activated = True
                End If
                If CType(WPPS_SID_Array(2).ToString(), Boolean) = True Then
                    eCTemplate_Plan_Activated = True
                End If
                If CType(WPPS_SID_Array(3).ToString(), Boolean) = True Then
                    eCAATBI_Plan_Activated = True
                End If
                If CType(WPPS_SID_Array(4).ToString(), Boolean) = True Then
                    eCAATTS_Plan_Activated = True
                End If
            End If

        Catch ex As Exception

        End Try

        ' Adds this run's activated modules on top of any flags read from the old value.
        For i As Integer = 0 To WPPS_2_Activate.Count - 1
            If WPPS_2_Activate.Item(i).ToString() = "eCAAT" Then
                eCAAT_Plan_Activated = True
            ElseIf WPPS_2_Activate.Item(i).ToString() = "TCAAT" Then
                TCAAT_Plan_Activated = True
            ElseIf WPPS_2_Activate.Item(i).ToString() = "eCTemplate" Then
                eCTemplate_Plan_Activated = True
            ElseIf WPPS_2_Activate.Item(i).ToString() = "eCAAT BI" Then
                eCAATBI_Plan_Activated = True
            ElseIf WPPS_2_Activate.Item(i).ToString() = "eCAAT TS" Then
                eCAATTS_Plan_Activated = True
            End If
        Next

        '---------------------------------------------------------------------------------------------------------------------------------
        Final_WPPS_data = CType(eCAAT_Plan_Activated, String) + "," + CType(TCAAT_Plan_Activated, String) + "," + CType(eCTemplate_Plan_Activated, String) + "," + CType(eCAATBI_Plan_Activated, String) + "," + CType(eCAATTS_Plan_Activated, String)
        Dim Migration_eCAATIDs_Enc As String = Nothing
        Try
            ' Example: modules one and four active give "True,False,False,True,False", stored
            ' encrypted as the captured MAC, "@", and that flag list. Readers split on "@" and
            ' then on ",".
            Migration_eCAATIDs_Enc = Migration_System_MAC_Address + "@" + Final_WPPS_data
            ''encryption of WPPS data 
            Migration_eCAATIDs_Enc = EncryptJustMeBoth_Global(gWinPwd, Migration_eCAATIDs_Enc)
        Catch ex As Exception

        End Try

        ' Reset so the WID written below comes only from the fresh MAC read.
        Migration_System_WID_Decreyption = Nothing

        Dim SubkeyName As String = "MicrosoftWave3XL\\Java"
        Dim JavaReg As Microsoft.Win32.RegistryKey

        ' Opens HKLM\Software for writing, as the base for creating the Java key.
        JavaReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        ' Reopens the existing Java key when the flag says it exists; otherwise the key is created
        ' under HKLM\Software.
        If Migration_Java_Registry_Available = True Then
            JavaReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & SubkeyName, True)
        Else
            JavaReg = JavaReg.CreateSubKey(SubkeyName)
        End If

        ''Get Computer Details-----------------------------
        Dim Migration_System_MoB As String, Migration_System_ProID As String, Migration_System_VolNo As String

        Try
            ' Unlike the per-module methods, the hardware IDs are read from cHardware again here,
            ' not from the shared fields captured at the start.
            Migration_System_MoB = EncryptJustMeBoth_Global(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString())
        Catch ex As Exception
            Migration_System_MoB = " "
        End Try
        JavaReg.SetValue("CompID", Migration_System_MoB)

        Try
            ' The processor ID is encrypted without Trim.
            Migration_System_ProID = EncryptJustMeBoth_Global(gWinPwd, cHardware.GetProcessorId.ToString)
        Catch ex As Exception
            Migration_System_ProID = " "
        End Try

        JavaReg.SetValue("FUID", Migration_System_ProID)

        Try
            ' The volume serial of drive C, encrypted for RFID.
            Migration_System_VolNo = EncryptJustMeBoth_Global(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            Migration_System_VolNo = " "
        End Try

        JavaReg.SetValue("RFID", Migration_System_VolNo)

        Try
            Migration_System_WID_Decreyption = EncryptJustMeBoth_Global(gWinPwd, cHardware.GetMACAddress().Trim().ToString())
        Catch ex As Exception

        End Try

        JavaReg.SetValue("WID", Migration_System_WID_Decreyption)
        ' KAID is written as a fixed literal, without encryption.
        JavaReg.SetValue("KAID", "L23I56E467CV")

        Dim deShabJava As CurrentDate

        'Current date encryption

        Try
            ' Unlike the module subkeys, the Java key's three date values hold today's local date,
            ' not the activation date.
            deShabJava.Day = System.DateTime.Now.Day.ToString()
            deShabJava.Month = System.DateTime.Now.Month.ToString()
            deShabJava.Year = System.DateTime.Now.Year.ToString()


            ' 'Then encrypt the value

            deShabJava.Day = EncryptJustMeBoth_Global(gWinPwd, deShabJava.Day)
            deShabJava.Month = EncryptJustMeBoth_Global(gWinPwd, deShabJava.Month)
            deShabJava.Year = EncryptJustMeBoth_Global(gWinPwd, deShabJava.Year)

            ' The encrypted day, month and year go under UserSettings, operatingsystem and GUID
            ' respectively.
            JavaReg.SetValue("UserSettings", deShabJava.Day)
            JavaReg.SetValue("operatingsystem", deShabJava.Month)
            JavaReg.SetValue("GUID", deShabJava.Year)


        Catch ex As Exception

        End Try

        Try
            ' WPPS is the value the merge step reads on a later run.
            JavaReg.SetValue("WPPS", Migration_eCAATIDs_Enc)
        Catch ex As Exception

        End Try

        ''Insert into Tree_DB file

        Dim WPPS_Treedb As String = Nothing

        ' Tree_DB's Java table receives the same encrypted values as the registry key.
        Using Con As New OleDbConnection(GetConnectionStringTree())
            Con.Open()

            ' With the flag set, the update changes only Java rows whose CompID and WID equal this
            ' machine's encrypted values. Without it, a new row is inserted.
            If Migration_Java_Registry_Available = True Then
                WPPS_Treedb = "update [Java] set [WPPS] = '" & Migration_eCAATIDs_Enc.ToString() & "' where [CompID] = '" & Migration_System_MoB.Trim.ToString() & "' and [WID] = '" & Migration_System_WID_Decreyption.Trim.ToString() & "' "
            Else
                ' Values are trimmed here, which changes nothing for encrypted text without
                ' spaces, and are concatenated into the SQL text.
                WPPS_Treedb = "Insert into [JAVA] ([CompID],[FUID],[RFID],[WID],[WPPS]) values ('" & Migration_System_MoB.Trim.ToString() & "','" & Migration_System_ProID.Trim.ToString() & "','" & Migration_System_VolNo.Trim.ToString() & "','" & Migration_System_WID_Decreyption.Trim.ToString() & "','" & Migration_eCAATIDs_Enc.ToString() & "')"
            End If

            Using Com As New OleDbCommand(WPPS_Treedb, Con)
                Com.ExecuteNonQuery()
            End Using
            Con.Close()
        End Using

    End Sub

#End Region

#Region " Activation based on Serial Number and 27 Digit key "

    ''' <summary>
    ''' Rebinds a serial key to this machine for each module. It reads the key's module flags from
    ''' SerialNoKey_MST_New_Logic (only when Activation_Status is 1), maps each True flag to that
    ''' module's serial table, and lets Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial
    ''' compare and update each one. Any error ends the check silently.
    ''' </summary>
    Public Shared Sub Check_for_Modules_Activated_for_Specified_Serial_Number(ByVal _16_Digit_Key As String)
        ''First we check if current laptop/pc has already license , then we check for activation_Status and Surrender_Status , if both values are false then we proceed or else we dont allow the serial Number to activate
        ''So first let we check and assign the get whether the modules are available or not for the specified serial Number
        Dim Modules_Available_for_Specified_Serial_Number As New ArrayList()
        ' Refreshes the shared hardware fields that the matching helper compares against.
        Get_System_requirements()

        Try
            Dim queryString As String = Nothing
            ' Six flag columns are read. Column 1 ([TallyMenu]) selects the second module's table,
            ' and column 5 selects a sixth table that the activation union query does not read.
            queryString = "Select [eCAAT],[TallyMenu],[eC_Template],[eCAAT_BI],[eCAAT_TS],[TC_Template] from SerialNoKey_MST_New_Logic where Generated_SerialNo = @Generated_SerialNo and [Activation_Status] = 1"
            Dim oReader As SqlDataReader
            Using crmConnection2 As New SqlConnection(CRM_Connection_String)
                crmConnection2.Open()

                Using crmCommand2 As New SqlCommand(queryString, crmConnection2)
                    crmCommand2.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, ""))
                    oReader = crmCommand2.ExecuteReader()
                    While oReader.Read()

                        ' Each flag is compared with True through late binding, so a numeric bit
                        ' or a Boolean both work.
                        If oReader(0) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("SerialNoKey_MST_eCAAT")
                        End If
                        If oReader(1) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("SerialNoKey_MST_TCAAT")
                        End If
                        If oReader(2) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("SerialNoKey_MST_eCTemplate")
                        End If
                        If oReader(3) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("SerialNoKey_MST_eCAAT_BI")
                        End If
                        If oReader(4) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("SerialNoKey_MST_eCAAT_TS")
                        End If
                        If oReader(5) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("SerialNoKey_MST_TCTemplate")
                        End If

                    End While
                    oReader.Close()
                End Using

                crmConnection2.Close()
            End Using

            ''For all available modules check the computer details
            If Modules_Available_for_Specified_Serial_Number.Count > 0 Then
                'No_of_Modules Are Available 
                For i As Integer = 0 To Modules_Available_for_Specified_Serial_Number.Count - 1
                    ' Only table names from this fixed list reach the helper, which concatenates
                    ' TableName into its SQL.
                    If Modules_Available_for_Specified_Serial_Number.Item(i) = "SerialNoKey_MST_eCAAT" Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT", _16_Digit_Key)
                    ElseIf Modules_Available_for_Specified_Serial_Number.Item(i) = "SerialNoKey_MST_TCAAT" Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_TCAAT", _16_Digit_Key)
                    ElseIf Modules_Available_for_Specified_Serial_Number.Item(i) = "SerialNoKey_MST_eCTemplate" Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCTemplate", _16_Digit_Key)
                    ElseIf Modules_Available_for_Specified_Serial_Number.Item(i) = "SerialNoKey_MST_eCAAT_BI" Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT_BI", _16_Digit_Key)
                    ElseIf Modules_Available_for_Specified_Serial_Number.Item(i) = "SerialNoKey_MST_eCAAT_TS" Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT_TS", _16_Digit_Key)
                    ElseIf Modules_Available_for_Specified_Serial_Number.Item(i) = "SerialNoKey_MST_TCTemplate" Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_TCTemplate", _16_Digit_Key)
                    End If
                Next
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''Check for matching motherboard serial Number,Volume Number, Processsor ID, MAC Address , if matches then allow the serial Number to activate
    Private Shared Sub Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial(ByVal TableName As String, ByVal _16_Digit_Key As String)
        ' Compares four stored hardware IDs with this machine's. When exactly three match, it
        ' overwrites all four on the primary server and on the mirror. It then scores the OS
        ' footprint and the machine name separately, and rewrites both when fewer than two of
        ' those checks pass. Example: a replaced network card changes only the MAC, three IDs
        ' match, and the row moves to the new MAC; two changed parts leave it untouched.
        Dim Serial_Key_Mother_Board, Serial_Key_Processor_ID, Serial_Key_Mac_Address, Serial_Key_Volume_Serial As String
        Serial_Key_Mother_Board = Nothing
        Serial_Key_Processor_ID = Nothing
        Serial_Key_Mac_Address = Nothing
        Serial_Key_Volume_Serial = Nothing
        Dim No_of_Matching_keys As Integer = 0
        Dim No_of_Matching_Key_Foot_Print As Integer = 0
        Dim Serial_Key_Foot_Print As String
        Serial_Key_Foot_Print = Nothing
        Dim Serial_Key_Activation_Code As String
        Serial_Key_Activation_Code = Nothing
        Dim OS_version As String = Nothing

        Try
            ' The bitness text "64 Bit" or "32 Bit" is joined with the OS name into the footprint
            ' written below.
            If Environment.Is64BitOperatingSystem Then
                OS_version = "64 Bit"
            Else
                OS_version = "32 Bit"
            End If
        Catch ex As Exception
        End Try

        Try
            Dim queryString As String = Nothing
            ' Reads the key's current binding; with several rows the last wins. With none, the
            ' Serial_Key_* values stay Nothing, which in a VB string comparison equals only an
            ' empty string.
            queryString = "Select [Mother_Board],[Processor_ID],[MAC_Address],[Volume_Serial],[Foot_print],[Activation_Code] from " & TableName & " where Generated_SerialNo = @Generated_SerialNo and [Activation_Status] = 1 and Surrender_Status = 0 "
            Dim oReader As SqlDataReader
            Using crmConnection2 As New SqlConnection(CRM_Connection_String)
                crmConnection2.Open()

                Using crmCommand2 As New SqlCommand(queryString, crmConnection2)
                    crmCommand2.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, ""))
                    oReader = crmCommand2.ExecuteReader()
                    ' Activation_Code holds a machine name, and Foot_print holds the OS name plus
                    ' bitness text.
                    While oReader.Read()
                        Serial_Key_Mother_Board = oReader(0).ToString()
                        Serial_Key_Processor_ID = oReader(1).ToString()
                        Serial_Key_Mac_Address = oReader(2).ToString()
                        Serial_Key_Volume_Serial = oReader(3).ToString()
                        Serial_Key_Foot_Print = oReader(4).ToString()
                        Serial_Key_Activation_Code = oReader(5).ToString()
                    End While
                    oReader.Close()
                End Using

                ''MOTHER BOARD
                If Serial_Key_Mother_Board = Migration_System_Mother_Board Then
                    ' Each matching ID adds one; the four checks are independent, so any three of
                    ' them count the same.
                    No_of_Matching_keys = No_of_Matching_keys + 1
                End If

                ''Processor ID
                If Serial_Key_Processor_ID = Migration_System_Processor_ID Then
                    No_of_Matching_keys = No_of_Matching_keys + 1
                End If

                ''MAC Address
                If Serial_Key_Mac_Address = Migration_System_MAC_Address Then
                    No_of_Matching_keys = No_of_Matching_keys + 1
                End If

                ''Volume Serial
                If Serial_Key_Volume_Serial = Migration_System_VolumeSerial Then
                    No_of_Matching_keys = No_of_Matching_keys + 1
                End If

                ' Exactly three of four: four means the key is already bound to this machine, and
                ' two or fewer means a different machine. The update sets the IDs on every row of
                ' this table with the same serial, not only active ones.
                If No_of_Matching_keys > 2 And No_of_Matching_keys < 4 Then
                    ''Update current system values to DB for all modules activated for that specified serial key
                    queryString = Nothing
                    ' The new values come from the shared fields, so they are whatever
                    ' Get_System_requirements captured, including a single space for a failed
                    ' lookup.
                    queryString = "Update " & TableName & " set [Mother_Board] =  @Mother_Board,[Processor_ID] = @Processor_ID,[MAC_Address] = @MAC_Address,[Volume_Serial] = @Volume_Serial  where  [Generated_SerialNo] = @Generated_SerialNo"

                    Using crmCommand2 As New SqlCommand(queryString, crmConnection2)
                        crmCommand2.Parameters.AddWithValue("@Mother_Board", If(Migration_System_Mother_Board, ""))
                        crmCommand2.Parameters.AddWithValue("@Processor_ID", If(Migration_System_Processor_ID, ""))
                        crmCommand2.Parameters.AddWithValue("@MAC_Address", If(Migration_System_MAC_Address, ""))
                        crmCommand2.Parameters.AddWithValue("@Volume_Serial", If(Migration_System_VolumeSerial, ""))
                        crmCommand2.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, ""))
                        crmCommand2.ExecuteNonQuery()
                    End Using

                    Try
                        ' The mirror copy of the same update, built with quoted literals.
                        queryString = "Update " & TableName & " set [Mother_Board] =  " & Sql_Text_Literal(Migration_System_Mother_Board) & ",[Processor_ID] = " & Sql_Text_Literal(Migration_System_Processor_ID) & ",[MAC_Address] = " & Sql_Text_Literal(Migration_System_MAC_Address) & ",[Volume_Serial] = " & Sql_Text_Literal(Migration_System_VolumeSerial) & "  where  [Generated_SerialNo] = " & Sql_Text_Literal(_16_Digit_Key)
                        Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(queryString, TableName, False)
                    Catch ex As Exception

                    End Try

                End If

                Try
                    ' Footprint score: +1 when the stored Activation_Code equals this machine's
                    ' name.
                    If Serial_Key_Activation_Code = System.Environment.MachineName Then
                        No_of_Matching_Key_Foot_Print = No_of_Matching_Key_Foot_Print + 1
                    End If

                    ''Foot_Print
                    If Serial_Key_Foot_Print.Contains("64 Bit") Then
                        ' +1 when the stored footprint mentions either bitness. If no row was
                        ' read, Contains on Nothing throws and this Try skips the footprint step.
                        No_of_Matching_Key_Foot_Print = No_of_Matching_Key_Foot_Print + 1
                    ElseIf Serial_Key_Foot_Print.Contains("32 Bit") Then
                        No_of_Matching_Key_Foot_Print = No_of_Matching_Key_Foot_Print + 1
                    End If

                    ' Rebuilt after scoring, so the comparison used the stored value and the write
                    ' uses this machine's OS name and bitness.
                    Serial_Key_Foot_Print = My.Computer.Info.OSFullName + ":" + OS_version

                    ' A score of 0 or 1 rewrites footprint and machine name; 2 leaves them.
                    ' Example: a renamed computer whose stored footprint says 64 Bit scores 1 and
                    ' is rewritten.
                    If No_of_Matching_Key_Foot_Print >= 0 And No_of_Matching_Key_Foot_Print < 2 Then
                        ''Update current system values to DB for all modules activated for that specified serial key
                        queryString = Nothing
                        ' Updates every row of the table with this serial, as the hardware update
                        ' does.
                        queryString = "Update " & TableName & " set [Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code  where  [Generated_SerialNo] = @Generated_SerialNo"

                        Using crmCommand2 As New SqlCommand(queryString, crmConnection2)
                            crmCommand2.Parameters.AddWithValue("@Foot_Print", If(Serial_Key_Foot_Print, ""))
                            crmCommand2.Parameters.AddWithValue("@Activation_code", If(System.Environment.MachineName, ""))
                            crmCommand2.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, ""))
                            crmCommand2.ExecuteNonQuery()
                        End Using

                        Try
                            queryString = "Update " & TableName & " set [Foot_Print] =  " & Sql_Text_Literal(Serial_Key_Foot_Print) & ",[Activation_code] = " & Sql_Text_Literal(System.Environment.MachineName) & "  where  [Generated_SerialNo] = " & Sql_Text_Literal(_16_Digit_Key)
                            Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(queryString, TableName, False)
                        Catch ex As Exception

                        End Try

                    End If
                Catch ex As Exception

                End Try

                crmConnection2.Close()
            End Using

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The same flow for demo keys. The row must be active, bound to this machine's volume serial,
    ''' and not expired, meaning Activated_Date plus No_of_days_License is still later than the
    ''' shifted server clock. Every True flag adds the same demo table name, so any single True flag
    ''' leads to one call of the demo matching helper.
    ''' </summary>
    Public Shared Sub Check_for_Modules_Activated_for_Specified_Serial_Number_DEMO(ByVal _16_Digit_Key As String)
        ''First we check if current laptop/pc has already license , then we check for activation_Status and Surrender_Status , if both values are false then we proceed or else we dont allow the serial Number to activate
        ''So first let we check and assign the get whether the modules are available or not for the specified serial Number
        Dim Modules_Available_for_Specified_Serial_Number As New ArrayList()
        Get_System_requirements()

        Try
            Dim queryString As String = Nothing
            ' The expiry test runs on the server, so an expired demo row returns nothing and no
            ' rebinding happens.
            queryString = "Select [eCAAT],[TCAAT],[eC_Template],[eCAAT_BI],[eCAAT_TS] from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @Generated_SerialNo and [Activation_Status] = 1 and [Volume_Serial] = @Volume_Serial and DATEADD(day,No_of_days_License,Activated_Date) > DATEADD(Minute," & Time_2_add_For_server & ",GETDATE())"
            Dim oReader As SqlDataReader
            Using crmConnection2 As New SqlConnection(CRM_Connection_String)
                crmConnection2.Open()

                Using crmCommand2 As New SqlCommand(queryString, crmConnection2)
                    crmCommand2.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, ""))
                    crmCommand2.Parameters.AddWithValue("@Volume_Serial", If(Migration_System_VolumeSerial, ""))
                    oReader = crmCommand2.ExecuteReader()
                    While oReader.Read()

                        ' A duplicate name does not matter, because only the list count is used
                        ' below.
                        If oReader(0) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If oReader(1) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If oReader(2) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If oReader(3) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If oReader(4) = True Then
                            Modules_Available_for_Specified_Serial_Number.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                    End While
                    oReader.Close()
                End Using

                queryString = Nothing
                crmConnection2.Close()
            End Using

            ''If any module is available, check the computer details
            If Modules_Available_for_Specified_Serial_Number.Count > 0 Then
                ' Called once, whatever the number of True flags.
                Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial_DEMO("Demo_Customers_Serial_Key_Mst", _16_Digit_Key)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The demo variant of the hardware match. The row is selected by serial and by this machine's
    ''' volume serial, so with a row found the count normally starts at one and two of the other
    ''' three IDs must match. The update is limited to that row's ID.
    ''' </summary>
    Private Shared Sub Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial_DEMO(ByVal TableName As String, ByVal _16_Digit_Key As String)
        Dim Serial_Key_Mother_Board, Serial_Key_Processor_ID, Serial_Key_Mac_Address, Serial_Key_Volume_Serial, Migration_System_Activated_ID As String
        Serial_Key_Mother_Board = Nothing
        Serial_Key_Processor_ID = Nothing
        Serial_Key_Mac_Address = Nothing
        Serial_Key_Volume_Serial = Nothing
        Migration_System_Activated_ID = Nothing
        Dim No_of_Matching_keys As Integer = 0

        Try
            Dim queryString As String = Nothing
            ' Reads the binding plus the row ID used to target the update.
            queryString = "Select [Mother_Board],[Processor_ID],[MAC_Address],[Volume_Serial],[ID] from " & TableName & " where Generated_SerialNo = @Generated_SerialNo and [Activation_Status] = 1 and Volume_Serial = @Volume_Serial "
            Dim oReader As SqlDataReader
            Using crmConnection2 As New SqlConnection(CRM_Connection_String)
                crmConnection2.Open()

                Using crmCommand2 As New SqlCommand(queryString, crmConnection2)
                    crmCommand2.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, ""))
                    crmCommand2.Parameters.AddWithValue("@Volume_Serial", If(Migration_System_VolumeSerial, ""))
                    oReader = crmCommand2.ExecuteReader()
                    While oReader.Read()
                        Serial_Key_Mother_Board = oReader(0).ToString()
                        Serial_Key_Processor_ID = oReader(1).ToString()
                        Serial_Key_Mac_Address = oReader(2).ToString()
                        Serial_Key_Volume_Serial = oReader(3).ToString()
                        Migration_System_Activated_ID = oReader(4).ToString()
                        ' Also stores the row ID in Activated_Formatted_DEMO_CUSTID for use
                        ' outside this method; with several rows the last ID wins.
                        Activated_Formatted_DEMO_CUSTID = oReader(4).ToString()
                    End While
                    oReader.Close()
                End Using

                ''MOTHER BOARD
                If Serial_Key_Mother_Board = Migration_System_Mother_Board Then
                    No_of_Matching_keys = No_of_Matching_keys + 1
                End If

                ''Processor ID
                If Serial_Key_Processor_ID = Migration_System_Processor_ID Then
                    No_of_Matching_keys = No_of_Matching_keys + 1
                End If

                ''MAC Address
                If Serial_Key_Mac_Address = Migration_System_MAC_Address Then
                    No_of_Matching_keys = No_of_Matching_keys + 1
                End If

                ''Volume Serial
                If Serial_Key_Volume_Serial = Migration_System_VolumeSerial Then
                    No_of_Matching_keys = No_of_Matching_keys + 1
                End If

                ' Exactly three matching IDs, as in the non-demo helper.
                If No_of_Matching_keys > 2 And No_of_Matching_keys < 4 Then
                    ''Update current system values to DB for all modules activated for that specified serial key
                    queryString = Nothing
                    ' Restricted by [ID] as well as serial, so only the matched demo row changes.
                    queryString = "Update " & TableName & " set [Mother_Board] =  @Mother_Board,[Processor_ID] = @Processor_ID,[MAC_Address] = @MAC_Address,[Volume_Serial] = @Volume_Serial  where  [Generated_SerialNo] = @Generated_SerialNo and [ID] = @ID"

                    Using crmCommand2 As New SqlCommand(queryString, crmConnection2)
                        crmCommand2.Parameters.AddWithValue("@Mother_Board", If(Migration_System_Mother_Board, ""))
                        crmCommand2.Parameters.AddWithValue("@Processor_ID", If(Migration_System_Processor_ID, ""))
                        crmCommand2.Parameters.AddWithValue("@MAC_Address", If(Migration_System_MAC_Address, ""))
                        crmCommand2.Parameters.AddWithValue("@Volume_Serial", If(Migration_System_VolumeSerial, ""))
                        crmCommand2.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, ""))
                        crmCommand2.Parameters.AddWithValue("@ID", If(Migration_System_Activated_ID, ""))
                        crmCommand2.ExecuteNonQuery()
                    End Using

                    Try
                        queryString = "Update " & TableName & " set [Mother_Board] =  " & Sql_Text_Literal(Migration_System_Mother_Board) & ",[Processor_ID] = " & Sql_Text_Literal(Migration_System_Processor_ID) & ",[MAC_Address] = " & Sql_Text_Literal(Migration_System_MAC_Address) & ",[Volume_Serial] = " & Sql_Text_Literal(Migration_System_VolumeSerial) & "  where  [Generated_SerialNo] = " & Sql_Text_Literal(_16_Digit_Key) & " and [ID] = " & Sql_Text_Literal(Migration_System_Activated_ID)
                        Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(queryString, TableName, False)
                    Catch ex As Exception

                    End Try

                End If

                crmConnection2.Close()
            End Using

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Normalises a module subkey's LANG value to the ddMMyyyy~ form. It decrypts LANG from the
    ''' named subkey under MicrosoftWave3XL. A value already containing ~ is kept; anything else,
    ''' such as the MM/dd/yyyy or culture date written at activation, is replaced by Expiry_Date in
    ''' that form, encrypted. A missing key or value throws and is swallowed, leaving the registry
    ''' unchanged.
    ''' </summary>
    Public Shared Sub Update_Expiry_Date_to_One_Standard_Format_from_Server(ByVal CreatedSubKeyName As String, ByVal Expiry_Date As Date)
        Dim Lang_Stored_Value As String = Nothing
        Dim Store_Expiry_Date As String = Nothing
        Dim Day As String = Nothing
        Dim Month As String = Nothing
        Dim year As String = Nothing
        Try
            Dim JavaReg As Microsoft.Win32.RegistryKey
            JavaReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)

            ''GetValue from Registry
            JavaReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\MicrosoftWave3XL\\" & CreatedSubKeyName, True)

            ' A missing LANG value gives Nothing to the decrypt helper; any resulting exception
            ' ends the method.
            Lang_Stored_Value = DecryprJustMeBoth_Global(gWinPwd, CType(JavaReg.GetValue("LANG"), String))
            ' The ~ marks the normalised form, so a value is rewritten at most once.
            If Lang_Stored_Value.Contains("~") Then
                ''Correct Expiry Format-- No need to change the Format
            Else
                ''Need to Change to Correct  Expiry Format 
                If Expiry_Date.Day > 9 Then
                    ' Pads day and month to two digits so that the fixed-offset parser in
                    ' Offline_Check_For_Date_format_License_Expiry can slice positions 0-1, 2-3
                    ' and 4-7.
                    Day = CType(Expiry_Date.Day, String)
                Else
                    Day = "0" + CType(Expiry_Date.Day, String)
                End If
                If Expiry_Date.Month > 9 Then
                    Month = CType(Expiry_Date.Month, String)
                Else
                    Month = "0" + CType(Expiry_Date.Month, String)
                End If

                ' Example: day 5 and month 11 give "05" and "11", followed by the four-digit year
                ' and "~".
                year = CType(Expiry_Date.Year, String)
                ''Connect all three as string
                Store_Expiry_Date = Day + Month + year + "~"
                ''Reset registry LANG value "Expiry_Date"
                JavaReg.SetValue("LANG", EncryptJustMeBoth_Global(gWinPwd, Store_Expiry_Date))
            End If

            JavaReg.Close()

        Catch ex As Exception

        End Try

    End Sub

    ''' < for offline check with Lang value to check for license expiry >
    Public Shared Function Offline_Check_For_Date_format_License_Expiry(ByVal Lang_Stored_Date As String, ByVal type As Integer) As Date
        ' Despite its name, DateSeparator holds the current UI culture's whole short date pattern
        ' (for example dd-MMM-yyyy); the fallbacks below use it for ordering and formatting. The
        ' function returns the default Date when type is neither 1 nor 2, or when the first
        ' conversion fails and the pattern lacks MMM.
        Dim DateSeparator As String = System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.ShortDatePattern
        Dim Date_from_OTP_or_EXT_Lang As Date
        ' Type 1 parses a stored ddMMyyyy~ text; type 2 uses today's date.
        If type = 1 Then
            ''For 1 type Registry Lang value
            'DAY MONTH YEAR 
            'e.g - 21082018~ 
            Lang_Stored_Date = Lang_Stored_Date.TrimEnd("~")

            ''From OTP read LANG value (e.g - ddMMyyyy~ format)
            Dim day As String = Lang_Stored_Date.Substring(0, 2)
            ' Type 1 expects at least eight characters after the ~ is trimmed: a two-digit day, a
            ' two-digit month and a four-digit year. Shorter text makes Substring throw, and that
            ' exception leaves this function.
            Dim month As String = Lang_Stored_Date.Substring(2, 2)
            Dim year As String = Lang_Stored_Date.Substring(4, 4)
            Dim Migration_Java_DeShad As CurrentDate
            Migration_Java_DeShad.Day = day
            Migration_Java_DeShad.Month = month
            Migration_Java_DeShad.Year = year

            Try
                ' CType on a string converts using the current culture, so month/day/year text
                ' works only where that order is accepted. Elsewhere the Catch rebuilds the text
                ' in the pattern's order.
                Date_from_OTP_or_EXT_Lang = CType(Migration_Java_DeShad.Month + "/" + Migration_Java_DeShad.Day + "/" + Migration_Java_DeShad.Year, Date)

            Catch ex As Exception
                ''Convert this format to mm/dd/yyyy
                Dim Converted_Date_Format As String = Nothing
                ' Only patterns with a month name take the fallback. Example: a pattern starting
                ' with d builds day/month/year for Date.Parse.
                If DateSeparator.Contains("MMM") Then
                    If DateSeparator.Substring(0, 1) = "M" Then
                        Converted_Date_Format = Migration_Java_DeShad.Month & "/" & Migration_Java_DeShad.Day & "/" & Migration_Java_DeShad.Year
                    ElseIf DateSeparator.Substring(0, 1) = "d" Then
                        Converted_Date_Format = Migration_Java_DeShad.Day & "/" & Migration_Java_DeShad.Month & "/" & Migration_Java_DeShad.Year
                    ElseIf DateSeparator.Substring(0, 1) = "y" Then
                        Converted_Date_Format = Migration_Java_DeShad.Year & "/" & Migration_Java_DeShad.Month & "/" & Migration_Java_DeShad.Day
                    End If
                    Dim Converted_Date As Date = Date.Parse(Converted_Date_Format)
                    ' Parses the rebuilt text, formats it with the short date pattern and converts
                    ' it back, giving a Date built under the culture's own format.
                    Date_from_OTP_or_EXT_Lang = CType(Converted_Date.ToString(DateSeparator), Date)
                End If
            End Try

        ElseIf type = 2 Then
            ' For 2 type System Date
            Dim Currentdate As Date = Now.Date
            Dim CurrentDateValue As CurrentDate

            ' Type 2 ignores Lang_Stored_Date and sends today's date through the same string route
            ' and fallback.
            CurrentDateValue.Day = CType(Currentdate.Day, String)

            Currentdate = Now.Date
            CurrentDateValue.Month = CType(Currentdate.Month, String)

            Currentdate = Now.Date
            CurrentDateValue.Year = CType(Currentdate.Year, String)

            Try
                ''for 2 type System Date
                Date_from_OTP_or_EXT_Lang = CType(CurrentDateValue.Month + "/" + CurrentDateValue.Day + "/" + CurrentDateValue.Year, Date)
            Catch ex As Exception
                ''Convert this format to mm/dd/yyyy
                Dim Converted_Date_Format As String = Nothing
                If DateSeparator.Contains("MMM") Then
                    If DateSeparator.Substring(0, 1) = "M" Then
                        Converted_Date_Format = CurrentDateValue.Month & "/" & CurrentDateValue.Day & "/" & CurrentDateValue.Year
                    ElseIf DateSeparator.Substring(0, 1) = "d" Then
                        Converted_Date_Format = CurrentDateValue.Day & "/" & CurrentDateValue.Month & "/" & CurrentDateValue.Year
                    ElseIf DateSeparator.Substring(0, 1) = "y" Then
                        Converted_Date_Format = CurrentDateValue.Year & "/" & CurrentDateValue.Month & "/" & CurrentDateValue.Day
                    End If
                    Dim Converted_Date As Date = Date.Parse(Converted_Date_Format)
                    Date_from_OTP_or_EXT_Lang = CType(Converted_Date.ToString(DateSeparator), Date)
                End If
            End Try

        End If

        ' The default Date, the earliest possible value, signals that no conversion applied.
        Return Date_from_OTP_or_EXT_Lang


    End Function

    ''' <summary>
    ''' Delegates to Frm_Addin_Validation, creating a new instance on each call to reach its date
    ''' helper.
    ''' </summary>
    Public Shared Function Offline_Check_For_Date_format_License_CurrentDate() As Date
        Dim Date_from_OTP_or_EXT_Lang As Date

        Dim Migration_frm_Addin_Validation As New Frm_Addin_Validation()
        Date_from_OTP_or_EXT_Lang = Migration_frm_Addin_Validation.CurrentDate_Offline_Check_For_Date_format_License()

        Return Date_from_OTP_or_EXT_Lang

    End Function

    ''' <summary>
    ''' This one-argument overload also delegates to a new Frm_Addin_Validation instance; the update
    ''' check below uses it to read the stored reminder date.
    ''' </summary>
    Public Shared Function Offline_Check_For_Date_format_License_Expiry(ByVal Lang_Stored_Date As String) As Date
        Dim Date_from_OTP_or_EXT_Lang As Date

        Dim Migration_frm_Addin_Validation As New Frm_Addin_Validation()
        Date_from_OTP_or_EXT_Lang = Migration_frm_Addin_Validation.Expiry_Offline_Check_For_Date_format_License(Lang_Stored_Date)

        Return Date_from_OTP_or_EXT_Lang

    End Function

#End Region

#Region "Latest Updates check "

    ''' <summary>
    ''' Decides whether an update check is due. It needs a network connection, reads WPPS and UPDS
    ''' from the Java key under the current user's Software hive, and rebuilds
    ''' modules_available_for_making_active_Tabs from the WPPS flags. It returns True only when the
    ''' reminder date plus its buffer days has been reached and at least one module flag is True;
    ''' every error path returns False.
    ''' </summary>
    Public Shared Function New_Logic_for_Verification_of_Updates_from_registry_Based_on_User_Reminder_Status() As Boolean

        ' Without a network there is nothing to check, so the method returns False at once.
        If My.Computer.Network.IsAvailable Then
            Try
                Dim Updates_Set_By_User_Registry_Java As Microsoft.Win32.RegistryKey
                ' If the key is missing, OpenSubKey returns Nothing. The GetValue calls then throw
                ' and fall back to "0", and Close on Nothing throws into the outer Catch, which
                ' returns False.
                Updates_Set_By_User_Registry_Java = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\\Java", True)
                Dim Installed_modules_from_Java_registry_WPPS As String = Nothing
                Dim UPDS_Java_registry As String = Nothing

                Try
                    'GetValue from Registry set[0]WPPS -- shows installed modules 
                    Installed_modules_from_Java_registry_WPPS = CType(Updates_Set_By_User_Registry_Java.GetValue("WPPS", 0), String)
                    ' The default 0 converts to "0" when UPDS is absent, and decrypting or
                    ' splitting that value later fails into a Catch.
                    UPDS_Java_registry = CType(Updates_Set_By_User_Registry_Java.GetValue("UPDS", 0), String)
                Catch ex As Exception
                    Installed_modules_from_Java_registry_WPPS = "0"
                    UPDS_Java_registry = "0"
                End Try

                Updates_Set_By_User_Registry_Java.Close()


                ' Cleared before parsing, so a return before the flags are read leaves the list
                ' empty.
                modules_available_for_making_active_Tabs.Clear()
                ''Read from WPPS for  available activated modules (used to make module available tabs)
                Installed_modules_from_Java_registry_WPPS = DecryprJustMeBoth_Global(gWinPwd, Installed_modules_from_Java_registry_WPPS)
                Dim modules_available_array() As String
                Dim Splitted_Registry_string_for_Installed_modules() As String = Installed_modules_from_Java_registry_WPPS.Split("@")
                ' The decrypted WPPS is the MAC, "@", then the flag list. Index 1 is the flag
                ' list, and a value without "@" throws here, so the method returns False.
                Installed_modules_from_Java_registry_WPPS = Splitted_Registry_string_for_Installed_modules(1).ToString()
                modules_available_array = Installed_modules_from_Java_registry_WPPS.Split(",")

                ' Compared with six False flags; the optional sixth flag is read further down.
                If Installed_modules_from_Java_registry_WPPS = "False,False,False,False,False,False" Then
                    Return False
                End If

                Dim Updates_Set_by_User_Date As Date
                Dim Current_Date_Value As Date

                Try
                    ''Read from Registry value of USERS UPDS value for checking the Updates available on server.
                    Dim Java_deShad_UPDS_Date As String = DecryprJustMeBoth_Global(gWinPwd, UPDS_Java_registry).ToString()
                    ' UPDS decrypts to a date part and a buffer in days separated by "~". The
                    ' whole decrypted text goes to the date helper, and the part after "~" is
                    ' added as days.
                    Updates_Set_by_User_Date = Offline_Check_For_Date_format_License_Expiry(Java_deShad_UPDS_Date)
                    UPDS_Java_registry = DecryprJustMeBoth_Global(gWinPwd, UPDS_Java_registry)

                    ' Index 1 must exist and be numeric, or the Catch below returns False.
                    Dim UPDS_registry_splitted_string() As String = UPDS_Java_registry.Split("~")
                    '''Buffer Added days
                    Updates_Set_by_User_Date = Updates_Set_by_User_Date.AddDays(CType(UPDS_registry_splitted_string(1), Double))

                    Dim diffDate As Integer
                    Try
                        ' The current date comes from the form helper. If that throws, today is
                        ' formatted as dd/MM/yyyy and converted back with CDate under the current
                        ' culture.
                        Current_Date_Value = Offline_Check_For_Date_format_License_CurrentDate()
                    Catch ex As Exception
                        Dim temp As Date = Now.Date
                        temp = temp.Date
                        Current_Date_Value = CDate(temp.ToString("dd/MM/yyyy"))
                    End Try

                    ' Example: a reminder date with a buffer of 7 becomes due seven days later.
                    ' Before then diffDate is negative and the method returns False; on the due
                    ' day it is zero and the check proceeds.
                    diffDate = DateDiff(DateInterval.Day, Updates_Set_by_User_Date.Date, Current_Date_Value.Date)
                    ' A negative difference means the reminder date lies in the future, so no
                    ' check is due yet.
                    If diffDate < 0 Then
                        Return False
                    End If

                    If Installed_modules_from_Java_registry_WPPS <> "False,False,False,False,False,False" Then
                        If modules_available_array(0) = "True" Then
                            modules_available_for_making_active_Tabs.Add("eCAAT")
                        End If
                        If modules_available_array(1) = "True" Then
                            modules_available_for_making_active_Tabs.Add("TCAAT")
                        End If
                        If modules_available_array(2) = "True" Then
                            modules_available_for_making_active_Tabs.Add("eC Template")
                        End If
                        If modules_available_array(3) = "True" Then
                            modules_available_for_making_active_Tabs.Add("eCAAT BI")
                        End If
                        If modules_available_array(4) = "True" Then
                            modules_available_for_making_active_Tabs.Add("eCAAT TS")
                        End If
                        Try
                            ' The sixth flag is optional, so flag lists with only five entries
                            ' still work.
                            If modules_available_array.Length > 5 Then
                                If modules_available_array(5) = "True" Then
                                    modules_available_for_making_active_Tabs.Add("TC Template")
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                    End If

                    ' True means at least one module is active and the reminder is due.
                    If modules_available_for_making_active_Tabs.Count > 0 Then
                        Return True
                    Else
                        Return False

                    End If

                Catch ex As Exception
                    Return False
                End Try
            Catch ex As Exception
                ''Skip this step , if you are ever get any error while accessing Registry
                Return False
            End Try
        Else
            Return False
        End If
    End Function

#End Region

#Region " Functions Used in different Activation , latet update, Add-in tested by get the latest additions to the offline check list "

    ''' <summary>
    ''' Checks whether the current Windows identity is in the local Administrators role. Under UAC a
    ''' token that is not elevated reports False, so this reflects whether the process runs
    ''' elevated, which the HKLM writes in this class require.
    ''' </summary>
    Public Shared Function Check_for_admin_rights_for_Logged_In_user() As Boolean
        Dim identity As WindowsIdentity = WindowsIdentity.GetCurrent()
        Dim principal As New WindowsPrincipal(identity)
        ' IsInRole looks at the current token's groups, not at whether the account could be
        ' elevated.
        Dim isElevated As Boolean = principal.IsInRole(WindowsBuiltInRole.Administrator)

        If isElevated = True Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Counts three required files at fixed paths under the ProgramData folder; these paths do not
    ''' use pfFolderPath.
    ''' </summary>
    Public Shared Function Check_for_WinCAAT_exe_files_and_Dlls() As Boolean

        Dim i As Integer = 0
        ' Each file that exists adds one to the count.
        If System.IO.File.Exists("C:\ProgramData\PRISAREX\eCAAT\WinCAAT.exe") Then
            i = i + 1
        End If

        If System.IO.File.Exists("C:\ProgramData\PRISAREX\eCAAT\WINCER_PF.dll") Then
            i = i + 1
        End If

        If System.IO.File.Exists("C:\ProgramData\PRISAREX\eCAAT\WINCER_Tab.CustomTabControl.dll") Then
            i = i + 1
        End If

        ' True only when all three files are present.
        If i = 3 Then
            ''Need to proceed for satisfied,  Activation and latest update checking
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Rebuilds modules_available_for_making_active_Tabs from the WPPS flags without the
    ''' reminder-date check. When the list has entries, it creates Frm_Documents_Available_on_server
    ''' in ribbon-navigation mode and asks it to check the server for updates. Does nothing without
    ''' a network connection.
    ''' </summary>
    Public Shared Sub Check_for_Updates_with_reference_with_Help()
        If My.Computer.Network.IsAvailable Then
            ''Check which modules are available in the plan with reference to registry, then make their tabs active and check for latest updates on server.
            Try
                Dim Updates_Set_By_User_Registry_Java As Microsoft.Win32.RegistryKey
                ' A missing key gives Nothing. The GetValue fallback then applies, and Close on
                ' Nothing throws into the outer Catch.
                Updates_Set_By_User_Registry_Java = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\\Java", True)
                Dim Installed_modules_from_Java_registry_WPPS As String = Nothing
                Try
                    'GetValue from Registry WPPS value
                    Installed_modules_from_Java_registry_WPPS = CType(Updates_Set_By_User_Registry_Java.GetValue("WPPS", 0), String)
                Catch ex As Exception
                    Installed_modules_from_Java_registry_WPPS = "0"
                End Try

                Updates_Set_By_User_Registry_Java.Close()

                ''Read from WPPS for  available activated modules (used to make module available tabs)
                Installed_modules_from_Java_registry_WPPS = DecryprJustMeBoth_Global(gWinPwd, Installed_modules_from_Java_registry_WPPS)
                Dim modules_available_array() As String
                ' The decrypted value is the MAC, "@", then the flags; a value without "@" throws
                ' into the outer Catch.
                Dim Splitted_Registry_string_for_Installed_modules() As String = Installed_modules_from_Java_registry_WPPS.Split("@")
                Installed_modules_from_Java_registry_WPPS = Splitted_Registry_string_for_Installed_modules(1).ToString()
                modules_available_array = Installed_modules_from_Java_registry_WPPS.Split(",")

                ' The list is cleared only after the WPPS value has been read and split. If an
                ' error occurs before this point, the list keeps the entries from the previous
                ' call, and the count check below sees them.
                modules_available_for_making_active_Tabs.Clear()

                If modules_available_array(0) = "True" Then
                    modules_available_for_making_active_Tabs.Add("eCAAT")
                End If
                If modules_available_array(1) = "True" Then
                    modules_available_for_making_active_Tabs.Add("TCAAT")
                End If
                If modules_available_array(2) = "True" Then
                    modules_available_for_making_active_Tabs.Add("eC Template")
                End If
                If modules_available_array(3) = "True" Then
                    modules_available_for_making_active_Tabs.Add("eCAAT BI")
                End If
                If modules_available_array(4) = "True" Then
                    modules_available_for_making_active_Tabs.Add("eCAAT TS")
                End If
                Try
                    ' The sixth flag is read only when present.
                    If modules_available_array.Length > 5 Then
                        If modules_available_array(5) = "True" Then
                            modules_available_for_making_active_Tabs.Add("TC Template")
                        End If
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception
            End Try

            ' The server check starts only when at least one module is flagged.
            If modules_available_for_making_active_Tabs.Count > 0 Then
                Dim Updates_Non_Ribbon_Class As New Frm_Documents_Available_on_server
                ' Set before the check call on the new instance.
                Updates_Non_Ribbon_Class.Navigating_from_Ribbon_Menu_Updates_Btn = True
                Updates_Non_Ribbon_Class.Check_for_Latest_Updates_Available_on_server()
            End If
        End If

    End Sub


#End Region

End Class
