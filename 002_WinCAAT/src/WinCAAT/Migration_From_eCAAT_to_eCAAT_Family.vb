Imports System.Data.OleDb
Imports WINCER_Tab.CustomTabControl
Imports System.Globalization
Imports System.IO
Imports System.IO.Directory
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Text.RegularExpressions
Imports Microsoft
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports WINCER_PF.processThread
Imports System.Data.SqlClient
Imports System.Net
Imports System.Threading


Namespace WinCAAT
''' <summary>
''' All members are Shared, so the class behaves as a module. Values that one call leaves in the
''' Shared fields, such as the hardware identifiers, Sc_No and Cust_ID, are what the next call
''' reads, and concurrent callers in the same process share them.
''' </summary>
Public Class Migration_From_eCAAT_to_eCAAT_Family

    ''' <summary>
    ''' Read only by Create_Java_Details_In_Registry_and_Treedb_file. When True, the existing
    ''' MicrosoftWave3XL\Java key and Tree_DB Java row are updated, and the WPPS flags already
    ''' stored there are merged with the new ones. When False, a new key and a new row are created.
    ''' </summary>
    Shared Migration_Java_Registry_Available As Boolean = False
    ''' <summary>
    ''' Set by Migration_Check_Microsoft_Wave_3xl_SubKey_available to whether
    ''' Software\MicrosoftWave3XL\Java_e could be opened for writing. Together with the next four
    ''' flags it decides whether the whole MicrosoftWave3XL tree is deleted before reactivation.
    ''' </summary>
    Shared Migration_Java_e_Registry_Available As Boolean = False
    ''' <summary>
    ''' Same meaning as the Java_e flag, for the Java_T, Java_CE, Java_IB and Java_ST subkeys in
    ''' that order. If the probe throws instead of returning Nothing, a flag keeps its previous
    ''' value, so in a long-running process it can still reflect an earlier probe.
    ''' </summary>
    Shared Migration_Java_T_Registry_Available As Boolean = False
    Shared Migration_Java_CE_Registry_Available As Boolean = False
    Shared Migration_Java_IB_Registry_Available As Boolean = False
    Shared Migration_Java_ST_Registry_Available As Boolean = False
    ''' <summary>
    ''' Hardware identifiers of this machine, filled by Get_System_requirements and used by every
    ''' query, registry write and comparison below. A single space is stored when a lookup fails, so
    ''' a failed part never matches a real server value.
    ''' </summary>
    Shared Migration_System_Mother_Board As String = Nothing
    Shared Migration_System_Processor_ID As String = Nothing
    Shared Migration_System_VolumeSerial As String = Nothing
    Shared Migration_System_MAC_Address As String = Nothing
    ''' <summary>
    ''' Taken from the last row returned by the activation union query. When rows come from several
    ''' module tables, the values of the last one read win.
    ''' Insert_Activated_Details_In_server_Recover_Format_Track writes them into both server log
    ''' tables.
    ''' </summary>
    Shared Migration_Primary_Key_SC_No As String = Nothing
    Shared Migration_Cust_ID As String = Nothing
    Public Shared modules_available_for_making_active_Tabs As New ArrayList
    Public Shared temp_Latest_updates_table As New DataTable
    ''' <summary>
    ''' Built up by Update_Expiry_Date_to_One_Standard_Format_from_Server as a comma-terminated list
    ''' of subkey names whose stored expiry changed: two changed keys A and B give "A,B,". Nothing
    ''' in this class clears it, so names add up across calls until outside code resets it.
    ''' </summary>
    Public Shared Renewal_Msg As String = Nothing



    ''' <summary>
    ''' Fills the four shared hardware fields from cHardware. Each read sits in its own Try, so one
    ''' failed lookup does not stop the rest, and a failed lookup stores a single space. MAC and
    ''' motherboard values are trimmed while processor and volume serial are not, and the later
    ''' exact comparisons against server columns depend on this form. The volume serial is read for
    ''' drive "C".
    ''' </summary>
    Private Shared Sub Get_System_requirements()
        Try
            Migration_System_MAC_Address = cHardware.GetMACAddress.Trim.ToString
        Catch ex As Exception
            Migration_System_MAC_Address = " "
        End Try
        Try
            Migration_System_Mother_Board = cHardware.GetMotherBoardID.Trim.ToString
        Catch ex As Exception
            Migration_System_Mother_Board = " "
        End Try
        Try
            Migration_System_Processor_ID = cHardware.GetProcessorId.ToString
        Catch ex As Exception
            Migration_System_Processor_ID = " "
        End Try
        Try
            Migration_System_VolumeSerial = cHardware.GetVolumeSerial("C").ToString
        Catch ex As Exception
            Migration_System_VolumeSerial = " "
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once the module steps have run and the server log and Java key writes have been
    ''' attempted. A module step that stops on its own expiry or date check still counts, because it
    ''' returns normally. Returns False when the local date differs from the server date, when no
    ''' module row matches, or when an exception escapes the dispatch, since a Function that ends
    ''' without Return gives False. The caller needs rights to write HKEY_LOCAL_MACHINE, because
    ''' every module step creates keys there.
    ''' </summary>
    Public Shared Function Run_Activate_Formated_System_Process(ByVal UserID As String, ByVal Digit16 As String) As Boolean
        ' Order matters here. The hardware fields must be filled before the query below uses them.
        ' The registry probe must run before the MicrosoftWave3XL tree may be deleted further
        ' down, because that decision reads the probe's flags.
        Get_System_requirements()
        Migration_Check_Microsoft_Wave_3xl_SubKey_available()
        Try
            ' Deletes and rebuilds Tree_DB.mdb so the per-module inserts later in this run
            ' normally land in freshly created tables. A failure here is ignored, and later
            ' Tree_DB inserts then fail inside the module steps, where the dispatch Catch turns
            ' them into False.
            Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Catch ex As Exception
        End Try
        Try
            ' Shows the progress display. Every path that returns False closes it first, and so
            ' does each Catch below.
            WINCER_PF.processThread.Show("Verifying please wait")
            Dim sqlReader As SqlClient.SqlDataReader
            Dim QueryString As String = Nothing
            Dim Modules_Activated_For_Serial As New ArrayList
            Dim Expiry_Date As DateTime
            ' Produces one row for each module table where this serial is active
            ' (Activation_Status 1), not surrendered, and bound to exactly these four hardware
            ' values. The literal first column labels the module for the dispatch below. The
            ' fourth column is the server's GETDATE shifted by Time_2_add_For_server minutes. The
            ' fifth is the licence expiry: activation date plus No_of_Days_License days. Digit16
            ' passes through Sql_Safe_Text before it goes into each branch.
            QueryString = "select 'eCAAT' as [Module],[Sc_No],[CUST_ID],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date] from SerialNoKey_MST_eCAAT where Mother_Board = '" & Migration_System_Mother_Board & "' and Processor_ID = '" & Migration_System_Processor_ID & "' and MAC_Address = '" & Migration_System_MAC_Address & "' and Volume_Serial = '" & Migration_System_VolumeSerial & "' and Generated_serialNo = '" & Sql_Safe_Text(Digit16) & "' and Activation_Status = 1 and Surrender_Status = 0 union all select 'TCAAT' as [Module],[Sc_No],[CUST_ID],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date] from SerialNoKey_MST_TCAAT where Mother_Board = '" & Migration_System_Mother_Board & "' and Processor_ID = '" & Migration_System_Processor_ID & "' and MAC_Address = '" & Migration_System_MAC_Address & "' and Volume_Serial = '" & Migration_System_VolumeSerial & "' and Generated_serialNo = '" & Sql_Safe_Text(Digit16) & "' and Activation_Status = 1 and Surrender_Status = 0 union all select 'eCTemplate' as [Module],[Sc_No],[CUST_ID],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date] from SerialNoKey_MST_eCTemplate where Mother_Board = '" & Migration_System_Mother_Board & "' and Processor_ID = '" & Migration_System_Processor_ID & "' and MAC_Address = '" & Migration_System_MAC_Address & "' and Volume_Serial = '" & Migration_System_VolumeSerial & "' and Generated_serialNo = '" & Sql_Safe_Text(Digit16) & "' and Activation_Status = 1 and Surrender_Status = 0 union all select 'eCAAT BI' as [Module],[Sc_No],[CUST_ID],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date] from SerialNoKey_MST_eCAAT_BI where Mother_Board = '" & Migration_System_Mother_Board & "' and Processor_ID = '" & Migration_System_Processor_ID & "' and MAC_Address = '" & Migration_System_MAC_Address & "' and Volume_Serial = '" & Migration_System_VolumeSerial & "' and Generated_serialNo = '" & Sql_Safe_Text(Digit16) & "' and Activation_Status = 1 and Surrender_Status = 0 union all select 'eCAAT TS' as [Module],[Sc_No],[CUST_ID],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date] from SerialNoKey_MST_eCAAT_TS where Mother_Board = '" & Migration_System_Mother_Board & "' and Processor_ID = '" & Migration_System_Processor_ID & "' and MAC_Address = '" & Migration_System_MAC_Address & "' and Volume_Serial = '" & Migration_System_VolumeSerial & "' and Generated_serialNo = '" & Sql_Safe_Text(Digit16) & "' and Activation_Status = 1 and Surrender_Status = 0"
            Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
                CRM_Connection.Open()
                Using sqlCmd As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                    sqlReader = sqlCmd.ExecuteReader()
                    While sqlReader.Read()
                        ' Each row adds its label. Sc_No and Cust_ID are overwritten row by row,
                        ' so the last row's values remain. Item 3 is the server's shifted
                        ' current-time column, not the expiry column, so Expiry_Date ends up
                        ' holding the server's current time.
                        Modules_Activated_For_Serial.Add(sqlReader.Item(0))
                        Migration_Primary_Key_SC_No = sqlReader.Item(1).ToString
                        Migration_Cust_ID = sqlReader.Item(2).ToString
                        Expiry_Date = CType(sqlReader.Item(3), Date)
                    End While
                    sqlReader.Close()
                End Using
                CRM_Connection.Close()
            End Using
            Try
                ' Compares the local calendar date with the server's shifted date read above, and
                ' stops with False if they differ. With no rows Expiry_Date keeps DateTime's
                ' default value, so this test returns False in that case too.
                If Now.Date = Expiry_Date.Date Then
                Else
                    WINCER_PF.processThread.Close()
                    Return False
                End If
            Catch ex As Exception
                Exit Try
            End Try
            Try
                ' Keeps the registry untouched when the serial matched no module row for this
                ' hardware.
                If Modules_Activated_For_Serial.Count = 0 Then
                    WINCER_PF.processThread.Close()
                    Return False
                End If
                Dim MicrosoftWave3XL_SubKey As String = "MicrosoftWave3XL\Java"
                Dim regKey As RegistryKey
                Try
                    regKey = Registry.LocalMachine.OpenSubKey("Software\" & MicrosoftWave3XL_SubKey, True)
                    ' Deletes Software\MicrosoftWave3XL with all its subkeys, including Java, only
                    ' when none of the five per-module subkeys existed at the probe. With True as
                    ' its second argument, DeleteSubKeyTree throws if the tree is absent or cannot
                    ' be removed, and that exception is swallowed so activation continues. When
                    ' any module subkey exists, the tree is kept and CreateSubKey in the module
                    ' steps reuses it.
                    If (Migration_Java_e_Registry_Available = False) And (Migration_Java_T_Registry_Available = False) And (Migration_Java_CE_Registry_Available = False) And (Migration_Java_IB_Registry_Available = False) And (Migration_Java_ST_Registry_Available = False) Then
                        Registry.LocalMachine.DeleteSubKeyTree("Software\MicrosoftWave3XL", True)
                    End If
                Catch ex As Exception
                    Exit Try
                End Try
                ' Sends each label to its module step, matching exact text, and skips any other
                ' label. A module step that shows its expiry or date message returns normally, so
                ' the loop moves on to the next module. An exception from any step jumps to the
                ' Catch below, skipping the remaining modules, the server log and the Java key
                ' write.
                For flag As Integer = 0 To Modules_Activated_For_Serial.Count - 1
                    If Modules_Activated_For_Serial.Item(flag).ToString = "eCAAT" Then
                        Activate_Particular_Module_eCAAT(Digit16, UserID)
                    ElseIf Modules_Activated_For_Serial.Item(flag).ToString = "TCAAT" Then
                        Activate_Particular_Module_TCAAT(Digit16, UserID)
                    ElseIf Modules_Activated_For_Serial.Item(flag).ToString = "eCTemplate" Then
                        Activate_Particular_Module_eCTemplate(Digit16, UserID)
                    ElseIf Modules_Activated_For_Serial.Item(flag).ToString = "eCAAT BI" Then
                        Activate_Particular_Module_eCAATBI(Digit16, UserID)
                    ElseIf Modules_Activated_For_Serial.Item(flag).ToString = "eCAAT TS" Then
                        Activate_Particular_Module_eCAATTS(Digit16, UserID)
                    End If
                Next
                Try
                    ' Writes the activation to the server log tables. Any failure is swallowed, so
                    ' the registry and Tree_DB values already written stay in place and True is
                    ' still returned.
                    Insert_Activated_Details_In_server_Recover_Format_Track(Modules_Activated_For_Serial, Digit16)
                Catch ex As Exception
                End Try
                Try
                    If Modules_Activated_For_Serial.Count > 0 Then
                        ' The count is above zero here because the empty case returned earlier.
                        ' The helper merges these labels into the combined WPPS flag record.
                        Create_Java_Details_In_Registry_and_Treedb_file(Modules_Activated_For_Serial)
                    End If
                Catch ex As Exception
                End Try
                ' Reached even when module steps stopped early on their expiry or date checks, so
                ' True means the steps ran, not that each one wrote its keys.
                Return True
            Catch ex As Exception
                WINCER_PF.processThread.Close()
            End Try
            ' Runs after a caught exception in the dispatch block. Control then falls out of the
            ' Function, which returns False.
            WINCER_PF.processThread.Close()
        Catch ex1 As Exception
            WINCER_PF.processThread.Close()
        End Try
    End Function

    ''' <summary>
    ''' Records whether each of the five per-module subkeys under Software\MicrosoftWave3XL exists.
    ''' Each key is opened with write access, so for an account that may read but not write the key,
    ''' the open throws, the Catch swallows it, and the flag keeps its earlier value instead of
    ''' becoming True. Keys that are found are closed straight away; only the flags are kept.
    ''' </summary>
    Private Shared Sub Migration_Check_Microsoft_Wave_3xl_SubKey_available()
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.OpenSubKey("Software", True)
        Dim MicrosoftWave3XL_SubKey As String = Nothing
        Try
            regKey = Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java_e", True)
            If regKey Is Nothing Then
                Migration_Java_e_Registry_Available = False
            Else
                Migration_Java_e_Registry_Available = True
                regKey.Close()
            End If
        Catch ex As Exception
        End Try
        Try
            regKey = Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java_T", True)
            If regKey Is Nothing Then
                Migration_Java_T_Registry_Available = False
            Else
                Migration_Java_T_Registry_Available = True
                regKey.Close()
            End If
        Catch ex As Exception
        End Try
        Try
            regKey = Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java_CE", True)
            If regKey Is Nothing Then
                Migration_Java_CE_Registry_Available = False
            Else
                Migration_Java_CE_Registry_Available = True
                regKey.Close()
            End If
        Catch ex As Exception
        End Try
        Try
            regKey = Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java_IB", True)
            If regKey Is Nothing Then
                Migration_Java_IB_Registry_Available = False
            Else
                Migration_Java_IB_Registry_Available = True
                regKey.Close()
            End If
        Catch ex As Exception
        End Try
        Try
            regKey = Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java_ST", True)
            If regKey Is Nothing Then
                Migration_Java_ST_Registry_Available = False
            Else
                Migration_Java_ST_Registry_Available = True
                regKey.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds pfFolderPath\PRISAREX\eCAAT\Tree_DB.mdb from scratch. It removes the old file,
    ''' makes sure the folders exist with widened permissions, and creates an empty
    ''' password-protected Access database through ADOX. It then adds the Java table and one table
    ''' per module. Each table creation sits in its own Try, so an existing table or a failed
    ''' statement does not stop the others. Uncaught failures, such as the connection not opening,
    ''' land in the outer Catch, which closes the connection and writes the message to the console.
    ''' </summary>
    Private Shared Sub Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Dim TreeDB_Folder As String = Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT"
        Dim ConLic As String = Nothing
        ConLic = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & TreeDB_Folder & "\Tree_DB.mdb;Jet OLEDB:Database Password=" & gWinPwd & ";"
        Dim ConnectionToDB As New OleDbConnection(ConLic)
        Try
            Try
                ' If the deletion fails (file in use, no rights), the failure is ignored. The
                ' catalog creation below then fails on the existing file, and the table creations
                ' fail on tables that already exist, so the old contents stay in place.
                If File.Exists(Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb") Then
                    File.Delete(Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb")
                End If
            Catch ex As Exception
            End Try
            Try
                ' CreateDirectory builds every missing level of the path in one call and leaves
                ' existing levels alone. Permissions are then widened on each of the three levels,
                ' from the top down. An exception here, such as a refused access-control change,
                ' is only written to the console, and the database step still runs.
                System.IO.Directory.CreateDirectory(Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\License")
                GiveFUllPermissionsToFolder(Activation_Global_Variables.pfFolderPath & "\PRISAREX")
                GiveFUllPermissionsToFolder(Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT")
                GiveFUllPermissionsToFolder(Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\License")
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
            Dim cat As ADOX.Catalog
            ' Creates the COM object from its class id and casts it to ADOX.Catalog. Create then
            ' writes a new Access file protected by the given password. A failure there, for
            ' example because the file already exists, is swallowed, and the Open below still
            ' tries to connect to whatever file is present.
            cat = CType(Activator.CreateInstance(GetTypeFromCLSID(New Guid("00000602-0000-0010-8000-00AA006D2EA4"))), ADOX.Catalog)
            Try
                cat.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & TreeDB_Folder & "\Tree_DB.mdb;Jet OLEDB:Database Password=" & Activation_Global_Variables.gWinPwd & ";")
                cat = Nothing
            Catch ex As Exception
                cat = Nothing
            End Try
            cat = Nothing
            ConnectionToDB.Open()
            Try
                ' Java holds the combined per-machine record: the hardware values plus WPPS, the
                ' encrypted MAC@flags text written by
                ' Create_Java_Details_In_Registry_and_Treedb_file. All columns are Memo, so
                ' encrypted text of any length fits.
                Using CreatingTable As New OleDbCommand("create table Java([CompID] Memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[WPPS] Memo)", ConnectionToDB)
                    CreatingTable.ExecuteNonQuery()
                    CreatingTable.Cancel()
                End Using
            Catch ex As Exception
            End Try
            Try
                ' The five per-module tables share the same fourteen columns except the
                ' thirteenth, which holds that module's encrypted marker: MainSID, TMAID, eCTAID,
                ' TBISID or TTSID. The module steps insert thirteen columns and leave LANG null in
                ' Tree_DB, even though they write LANG to the registry.
                Using CreatingTable As New OleDbCommand("Create table Java_e ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MainSID] Memo,[LANG] Memo)", ConnectionToDB)
                    CreatingTable.ExecuteNonQuery()
                    CreatingTable.Cancel()
                End Using
            Catch ex As Exception
            End Try
            Try
                Using CreatingTable As New OleDbCommand("Create table Java_T ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TMAID] Memo,[LANG] Memo)", ConnectionToDB)
                    CreatingTable.ExecuteNonQuery()
                    CreatingTable.Cancel()
                End Using
            Catch ex As Exception
            End Try
            Try
                Using CreatingTable As New OleDbCommand("Create table Java_CE ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[eCTAID] Memo,[LANG] Memo)", ConnectionToDB)
                    CreatingTable.ExecuteNonQuery()
                    CreatingTable.Cancel()
                End Using
            Catch ex As Exception
            End Try
            Try
                Using CreatingTable As New OleDbCommand("Create table Java_IB ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TBISID] Memo,[LANG] Memo)", ConnectionToDB)
                    CreatingTable.ExecuteNonQuery()
                    CreatingTable.Cancel()
                End Using
            Catch ex As Exception
            End Try
            Try
                Using CreatingTable As New OleDbCommand("Create table Java_ST ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TTSID] Memo,[LANG] Memo)", ConnectionToDB)
                    CreatingTable.ExecuteNonQuery()
                    CreatingTable.Cancel()
                End Using
            Catch ex As Exception
            End Try
            ' Closing here releases the database file before the module steps open their own
            ' connections through GetConnectionStringTree.
            ConnectionToDB.Close()
        Catch exception As Exception
            ConnectionToDB.Close()
            Console.WriteLine(exception.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds an allow rule for the Everyone account to the folder, using the integer access mask in
    ''' rights. ContainerInherit and ObjectInherit with no propagation limit make the rule apply to
    ''' the folder, its subfolders and its files. The account is the literal Everyone. Exceptions
    ''' from reading or writing the access list, for example without the right to change
    ''' permissions, go to the caller.
    ''' </summary>
    Private Shared Sub GiveFUllPermissionsToFolder(ByVal CurentPath As String, Optional ByVal DomainUser As String = "Everyone")
        Dim path As String = CurentPath
        Dim account As String = "Everyone"
        Dim info As DirectoryInfo = New DirectoryInfo(path)
        Dim security As DirectorySecurity = info.GetAccessControl(AccessControlSections.Access)
        Dim rights As Integer = 0
        rights = &H1F01FF

        Dim _Add_File_SecurityPut1 As New FileSystemAccessRule(account, rights, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow)
        ' AddAccessRule merges the rule into the in-memory list. SetAccessRule then replaces every
        ' explicit Allow rule for Everyone with this one, so repeated runs leave a single rule
        ' rather than piling up entries. Nothing reaches the disk until SetAccessControl writes
        ' the modified descriptor back.
        security.AddAccessRule(_Add_File_SecurityPut1)
        security.SetAccessRule(_Add_File_SecurityPut1)
        info.SetAccessControl(security)
    End Sub

    ''' <summary>
    ''' Writes one module's licence record. It reads the module's activation date, numeric key, day
    ''' count, expiry and the server's shifted time, then checks that the licence has not expired
    ''' and that the local date equals the server date. It then stores encrypted values under
    ''' HKLM\Software\MicrosoftWave3XL\Java_e and inserts the same values into Tree_DB's Java_e
    ''' table. If either check fails, it shows a message and returns without writing anything. The
    ''' other four module steps follow the same sequence with their own table, subkey and marker
    ''' value name.
    ''' </summary>
    Private Shared Sub Activate_Particular_Module_eCAAT(ByVal Digit16 As String, ByVal UserID As String)
        Dim sqlReader As SqlClient.SqlDataReader
        Dim QueryString As String = Nothing
        Dim Email As String = Nothing
        Dim Dealer_UUID As String = Nothing
        Dim Current_Time As DateTime
        Dim Activation_date_From_Server As DateTime
        Dim Expiry_Date As DateTime
        Dim noofdaysforactivation As String = Nothing
        Dim Kill_Logic_Serial_No As String = Nothing
        Dim Migration_actmFDateArray As String
        Dim Migration_MainboardID As String
        Dim Migration_FUID As String
        Dim Migration_RFID As String
        Dim Migration_Yahoo As String
        Dim Migration_UUID As String
        Dim Migration_DealerPrivilegeID As String
        Dim Migration_MAC_Address As String
        Dim dateto_Encrypt As CurrentDate
        Dim Migration_UserID As String = Nothing

        ' Columns by index: 0 activation date, 1 SerialNo_NumericKey, 2 No_of_Days_License, 3
        ' expiry (activation date plus licence days), 4 server GETDATE shifted by
        ' Time_2_add_For_server minutes, 5 whole days from that shifted time to the expiry, which
        ' turns negative once the expiry has passed. The join requires the serial to exist in both
        ' the module table and SerialNoKey_MST_New_Logic under the same Sc_No.
        QueryString = "select SerialNoKey_MST_eCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_eCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = '" & Sql_Safe_Text(Digit16) & "'"
        Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
            CRM_Connection.Open()
            Using sqlCmd As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                sqlReader = sqlCmd.ExecuteReader()
                ' Variable names do not follow the columns. Email receives column 1 and
                ' Dealer_UUID receives column 2, while both noofdaysforactivation and
                ' Kill_Logic_Serial_No receive the day difference. With several rows the last one
                ' wins. A NULL in any column makes CType throw, which ends this step and, through
                ' the caller's Catch, the whole activation.
                While sqlReader.Read
                    Activation_date_From_Server = CType(sqlReader.Item(0), Date)
                    Email = CType(sqlReader.Item(1), String)
                    Dealer_UUID = CType(sqlReader.Item(2), String)
                    Expiry_Date = CType(sqlReader.Item(3), Date)
                    Current_Time = CType(sqlReader.Item(4), Date)
                    noofdaysforactivation = CType(sqlReader.Item(5), String)
                    Kill_Logic_Serial_No = CType(sqlReader.Item(5), String)
                End While
                sqlReader.Close()
            End Using
            CRM_Connection.Close()
        End Using

        ' Compares dates only, so a licence that expires today is still accepted. From the next
        ' server day on, the message is shown and nothing is written.
        If Current_Time.Date > Expiry_Date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Current_System_Date_Time As DateTime = Now
        ' The local clock must agree with the server's shifted date to the day. A mismatch shows
        ' the date message and writes nothing. This includes the no-row case, where Current_Time
        ' and Expiry_Date both keep DateTime's default, so the expiry test above passes but this
        ' one fails.
        If Current_System_Date_Time.Date <> Current_Time.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Migration_MainSID As String = Nothing
        Try
            ' Each hardware value is encrypted with gWinPwd through EncryptJustMeBoth_Global. If
            ' encryption throws, a single space is stored instead, so the registry write still
            ' goes ahead.
            Migration_MAC_Address = EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address.ToString)
        Catch ex As Exception
            Migration_MAC_Address = " "
        End Try
        Dim MainSubID As String = "MicrosoftWave3XL\Java_e"
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.OpenSubKey("Software", True)
        ' CreateSubKey opens Java_e if it exists, or creates it along with any missing parent.
        ' Opening Software for writing needs write rights on HKEY_LOCAL_MACHINE; without them the
        ' open throws and the exception reaches the caller.
        regKey = regKey.CreateSubKey(MainSubID)
        Try
            Migration_MainboardID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board.ToString)
        Catch ex As Exception
            Migration_MainboardID = " "
        End Try
        ' The value names are fixed and are read back by name elsewhere. CompID holds the
        ' motherboard ID, FUID the processor ID, RFID the volume serial and WID the MAC, each
        ' encrypted.
        regKey.SetValue("CompID", Migration_MainboardID)
        Try
            Migration_FUID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID.ToString)
        Catch ex As Exception
            Migration_FUID = " "
        End Try
        regKey.SetValue("FUID", Migration_FUID)
        Try
            Migration_RFID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial.ToString)
        Catch ex As Exception
            Migration_RFID = " "
        End Try
        regKey.SetValue("RFID", Migration_RFID)
        regKey.SetValue("WID", Migration_MAC_Address)
        Try
            ' The day, month and year of the server's activation date are stored as three
            ' separately encrypted strings in OFID, MFID and YFID. The Integer parts convert to
            ' text without padding, so day 5 is encrypted as "5", not "05". The same three
            ' encrypted strings go into Tree_DB below.
            dateto_Encrypt.Day = Activation_date_From_Server.Day
            dateto_Encrypt.Month = Activation_date_From_Server.Month
            dateto_Encrypt.Year = Activation_date_From_Server.Year
            dateto_Encrypt.Day = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Day)
            dateto_Encrypt.Month = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Month)
            dateto_Encrypt.Year = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Year)
            regKey.SetValue("OFID", dateto_Encrypt.Day)
            regKey.SetValue("MFID", dateto_Encrypt.Month)
            regKey.SetValue("YFID", dateto_Encrypt.Year)
        Catch ex As Exception
        End Try
        ' Following the query's column order rather than the variable names, Yahoo holds the
        ' encrypted SerialNo_NumericKey and UUID holds the encrypted licence day count.
        Migration_Yahoo = EncryptJustMeBoth_Global(gWinPwd, Email)
        regKey.SetValue("Yahoo", Migration_Yahoo)
        Migration_UUID = EncryptJustMeBoth_Global(gWinPwd, Dealer_UUID)
        regKey.SetValue("UUID", Migration_UUID)
        ' Digit16 is ByVal, so overwriting it with its encrypted form changes only this local
        ' copy. From here on the serial is used only in encrypted form, in both the registry and
        ' Tree_DB.
        Digit16 = EncryptJustMeBoth_Global(gWinPwd, Digit16)
        regKey.SetValue("Digit16", Digit16)
        ' The marker text eCAAT_Active is the value Validate_For_Tabs_enable expects after
        ' decrypting MAINSID, although that method reads it under Software\WinCAAT rather than
        ' Software\MicrosoftWave3XL.
        Migration_MainSID = EncryptJustMeBoth_Global(gWinPwd, "eCAAT_Active")
        regKey.SetValue("MAINSID", Migration_MainSID)
        ' KLID stores the encrypted number of days left until expiry, and Validate_For_Tabs_enable
        ' accepts a decrypted value of zero or more. A licence expiring in 30 days stores "30". An
        ' expired licence cannot reach this line because of the date check above.
        Kill_Logic_Serial_No = EncryptJustMeBoth_Global(gWinPwd, Kill_Logic_Serial_No)
        regKey.SetValue("KLID", Kill_Logic_Serial_No)
        Try
            ' VB's Or evaluates both sides. When no days remain (a difference of 0 or less), LANG
            ' holds today's local date written as MM/dd/yyyy, where "/" becomes the current
            ' culture's date separator. Otherwise LANG holds the expiry date, passed as a Date. A
            ' non-numeric day count makes CInt throw, and LANG is then not written at all.
            If CInt(noofdaysforactivation) <= 0 Or noofdaysforactivation = Nothing Then
                Current_System_Date_Time = Date.Now()
                Current_System_Date_Time = Current_System_Date_Time.AddDays(0)
                Migration_actmFDateArray = Current_System_Date_Time.ToString("MM/dd/yyyy")
                Migration_actmFDateArray = EncryptJustMeBoth_Global(gWinPwd, Migration_actmFDateArray)
                regKey.SetValue("LANG", Migration_actmFDateArray)
            Else
                Migration_actmFDateArray = EncryptJustMeBoth_Global(gWinPwd, Expiry_Date.Date)
                regKey.SetValue("LANG", Migration_actmFDateArray)
            End If
        Catch ex As Exception
        End Try
        Try
            ' DPID holds the encrypted literal PAID and USERID holds the encrypted UserID. A
            ' failure in this block is swallowed.
            Migration_DealerPrivilegeID = EncryptJustMeBoth_Global(gWinPwd, "PAID")
            Migration_UserID = EncryptJustMeBoth_Global(gWinPwd, UserID)
            regKey.SetValue("USERID", Migration_UserID)
            regKey.SetValue("DPID", Migration_DealerPrivilegeID)
        Catch ex As Exception

        End Try
        ' The registry key is closed before Tree_DB is touched, so a failed insert below still
        ' leaves the registry values written.
        regKey.Close()
        Dim insertQuery As String = Nothing
        ' The Tree_DB row repeats the registry values as quoted text, in the column order created
        ' with the database. LANG and DPID are left out.
        Using TreeCon As New OleDbConnection(GetConnectionStringTree)
            TreeCon.Open()
            insertQuery = "Insert Into [Java_e] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MainSID]) values ('" & Migration_MainboardID.ToString & "','" & Migration_FUID.ToString & "','" & Migration_RFID.ToString & "','" & Migration_MAC_Address.ToString & "','" & Migration_UserID.ToString & "','" & dateto_Encrypt.Day.ToString & "','" & dateto_Encrypt.Month.ToString & "','" & dateto_Encrypt.Year.ToString & "','" & Migration_Yahoo.ToString & "','" & Migration_UUID.ToString & "','" & Kill_Logic_Serial_No & "','" & Digit16.ToString & "','" & Migration_MainSID & "')"
            Using Trecmnd As New OleDbCommand(insertQuery, TreeCon)
                Trecmnd.ExecuteNonQuery()
            End Using
            TreeCon.Close()
        End Using
    End Sub

    ''' <summary>
    ''' TCAAT variant of the module step. It uses the same query layout, gates and value names as
    ''' the eCAAT step, but against SerialNoKey_MST_TCAAT and subkey Java_T. It trims each hardware
    ''' value before encryption and stores the marker TCAAT_Active under TMAID.
    ''' </summary>
    Private Shared Sub Activate_Particular_Module_TCAAT(ByVal Digit16 As String, ByVal UserID As String)
        Dim sqlReader As SqlClient.SqlDataReader
        Dim QueryString As String = Nothing
        Dim Email As String = Nothing
        Dim Dealer_UUID As String = Nothing
        Dim Current_Time As DateTime
        Dim Activation_date_From_Server As DateTime
        Dim Expiry_Date As DateTime
        Dim noofdaysforactivation As String = Nothing
        Dim Kill_Logic_Serial_No As String = Nothing
        Dim Migration_actmFDateArray As String
        Dim Migration_MainboardID As String
        Dim Migration_FUID As String
        Dim Migration_RFID As String
        Dim Migration_Yahoo As String
        Dim Migration_UUID As String
        Dim Migration_DealerPrivilegeID As String
        Dim Migration_MAC_Address As String
        Dim dateto_Encrypt As CurrentDate
        Dim Migration_UserID As String = Nothing

        ' Same six columns as the eCAAT step, read from SerialNoKey_MST_TCAAT joined to
        ' SerialNoKey_MST_New_Logic on Sc_No and serial.
        QueryString = "select SerialNoKey_MST_TCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_TCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_TCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = '" & Sql_Safe_Text(Digit16) & "'"
        Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
            CRM_Connection.Open()
            Using sqlCmd As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                sqlReader = sqlCmd.ExecuteReader()
                While sqlReader.Read
                    Activation_date_From_Server = CType(sqlReader.Item(0), Date)
                    Email = CType(sqlReader.Item(1), String)
                    Dealer_UUID = CType(sqlReader.Item(2), String)
                    Expiry_Date = CType(sqlReader.Item(3), Date)
                    Current_Time = CType(sqlReader.Item(4), Date)
                    noofdaysforactivation = CType(sqlReader.Item(5), String)
                    Kill_Logic_Serial_No = CType(sqlReader.Item(5).ToString, String)
                End While
                sqlReader.Close()
            End Using
            CRM_Connection.Close()
        End Using

        ' Same two gates as the eCAAT step: the server date must not be past the expiry, and the
        ' local date must equal the server date. Otherwise a message is shown and nothing is
        ' stored.
        If Current_Time.Date > Expiry_Date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Current_System_Date_Time As DateTime = Now
        If Current_System_Date_Time.Date <> Current_Time.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Migration_MainSID As String = Nothing
        Try
            Migration_MAC_Address = EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address.Trim.ToString)
        Catch ex As Exception
            Migration_MAC_Address = " "
        End Try
        Dim MainSubID As String = "MicrosoftWave3XL\Java_T"
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.OpenSubKey("Software", True)
        ' Creates or opens HKLM\Software\MicrosoftWave3XL\Java_T, which needs write access to
        ' HKEY_LOCAL_MACHINE.
        regKey = regKey.CreateSubKey(MainSubID)
        Try
            Migration_MainboardID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board.Trim.ToString)
        Catch ex As Exception
            Migration_MainboardID = " "
        End Try
        regKey.SetValue("CompID", Migration_MainboardID)
        Try
            Migration_FUID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID.Trim.ToString)
        Catch ex As Exception
            Migration_FUID = " "
        End Try
        regKey.SetValue("FUID", Migration_FUID)
        Try
            Migration_RFID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial.Trim.ToString)
        Catch ex As Exception
            Migration_RFID = " "
        End Try
        regKey.SetValue("RFID", Migration_RFID)
        regKey.SetValue("WID", Migration_MAC_Address)
        Try
            dateto_Encrypt.Day = Activation_date_From_Server.Day
            dateto_Encrypt.Month = Activation_date_From_Server.Month
            dateto_Encrypt.Year = Activation_date_From_Server.Year
            dateto_Encrypt.Day = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Day)
            dateto_Encrypt.Month = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Month)
            dateto_Encrypt.Year = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Year)
            regKey.SetValue("OFID", dateto_Encrypt.Day)
            regKey.SetValue("MFID", dateto_Encrypt.Month)
            regKey.SetValue("YFID", dateto_Encrypt.Year)
        Catch ex As Exception
        End Try
        Migration_Yahoo = EncryptJustMeBoth_Global(gWinPwd, Email)
        regKey.SetValue("Yahoo", Migration_Yahoo)
        Migration_UUID = EncryptJustMeBoth_Global(gWinPwd, Dealer_UUID)
        regKey.SetValue("UUID", Migration_UUID)
        Digit16 = EncryptJustMeBoth_Global(gWinPwd, Digit16)
        regKey.SetValue("Digit16", Digit16)
        ' TMAID with TCAAT_Active is the pair Validate_For_Tabs_enable checks for application type
        ' 1.
        Migration_MainSID = EncryptJustMeBoth_Global(gWinPwd, "TCAAT_Active")
        regKey.SetValue("TMAID", Migration_MainSID)
        Kill_Logic_Serial_No = EncryptJustMeBoth_Global(gWinPwd, Kill_Logic_Serial_No)
        regKey.SetValue("KLID", Kill_Logic_Serial_No)
        Try
            ' Same LANG rule as the eCAAT step: today's local date as MM/dd/yyyy when no days
            ' remain, and the expiry date otherwise.
            If CInt(noofdaysforactivation) <= 0 Or noofdaysforactivation = Nothing Then
                Current_System_Date_Time = Date.Now()
                Current_System_Date_Time = Current_System_Date_Time.AddDays(0)
                Migration_actmFDateArray = Current_System_Date_Time.ToString("MM/dd/yyyy")
                Migration_actmFDateArray = EncryptJustMeBoth_Global(gWinPwd, Migration_actmFDateArray)
                regKey.SetValue("LANG", Migration_actmFDateArray)
            Else
                Migration_actmFDateArray = EncryptJustMeBoth_Global(gWinPwd, Expiry_Date.Date)
                regKey.SetValue("LANG", Migration_actmFDateArray)
            End If
        Catch ex As Exception
        End Try
        Try
            Migration_DealerPrivilegeID = EncryptJustMeBoth_Global(gWinPwd, "PAID")
            Migration_UserID = EncryptJustMeBoth_Global(gWinPwd, UserID)
            regKey.SetValue("USERID", Migration_UserID)
            regKey.SetValue("DPID", Migration_DealerPrivilegeID)
        Catch ex As Exception

        End Try
        regKey.Close()
        Dim insertQuery As String = Nothing
        Using TreeCon As New OleDbConnection(GetConnectionStringTree)
            TreeCon.Open()
            ' The thirteenth column is TMAID here, matching the Java_T table created with the
            ' database.
            insertQuery = "Insert Into [Java_T] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TMAID]) values ('" & Migration_MainboardID.ToString & "','" & Migration_FUID.ToString & "','" & Migration_RFID.ToString & "','" & Migration_MAC_Address.ToString & "','" & Migration_UserID.ToString & "','" & dateto_Encrypt.Day.ToString & "','" & dateto_Encrypt.Month.ToString & "','" & dateto_Encrypt.Year.ToString & "','" & Migration_Yahoo.ToString & "','" & Migration_UUID.ToString & "','" & Kill_Logic_Serial_No & "','" & Digit16.ToString & "','" & Migration_MainSID & "')"
            Using Trecmnd As New OleDbCommand(insertQuery, TreeCon)
                Trecmnd.ExecuteNonQuery()
            End Using
            TreeCon.Close()
        End Using

    End Sub

    ''' <summary>
    ''' eCTemplate variant: table SerialNoKey_MST_eCTemplate, subkey Java_CE, and marker
    ''' eCTemplate_Active under eCTAID. Hardware values are trimmed before encryption, as in the
    ''' TCAAT step.
    ''' </summary>
    Private Shared Sub Activate_Particular_Module_eCTemplate(ByVal Digit16 As String, ByVal UserID As String)
        Dim sqlReader As SqlClient.SqlDataReader
        Dim QueryString As String = Nothing
        Dim Email As String = Nothing
        Dim Dealer_UUID As String = Nothing
        Dim Current_Time As DateTime
        Dim Activation_date_From_Server As DateTime
        Dim Expiry_Date As DateTime
        Dim noofdaysforactivation As String = Nothing
        Dim Kill_Logic_Serial_No As String = Nothing
        Dim Migration_actmFDateArray As String
        Dim Migration_MainboardID As String
        Dim Migration_FUID As String
        Dim Migration_RFID As String
        Dim Migration_Yahoo As String
        Dim Migration_UUID As String
        Dim Migration_DealerPrivilegeID As String
        Dim Migration_MAC_Address As String
        Dim dateto_Encrypt As CurrentDate
        Dim Migration_UserID As String = Nothing

        ' Same six columns as the eCAAT step, read from SerialNoKey_MST_eCTemplate joined on Sc_No
        ' and serial.
        QueryString = "select SerialNoKey_MST_eCTemplate.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCTemplate.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_eCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = '" & Sql_Safe_Text(Digit16) & "'"
        Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
            CRM_Connection.Open()
            Using sqlCmd As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                sqlReader = sqlCmd.ExecuteReader()
                While sqlReader.Read
                    Activation_date_From_Server = CType(sqlReader.Item(0), Date)
                    Email = CType(sqlReader.Item(1), String)
                    Dealer_UUID = CType(sqlReader.Item(2), String)
                    Expiry_Date = CType(sqlReader.Item(3), Date)
                    Current_Time = CType(sqlReader.Item(4), Date)
                    noofdaysforactivation = CType(sqlReader.Item(5), String)
                    Kill_Logic_Serial_No = CType(sqlReader.Item(5), String)
                End While
                sqlReader.Close()
            End Using
            CRM_Connection.Close()
        End Using

        If Current_Time.Date > Expiry_Date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Current_System_Date_Time As DateTime = Now
        If Current_System_Date_Time.Date <> Current_Time.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Migration_MainSID As String = Nothing
        Try
            Migration_MAC_Address = EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address.Trim.ToString)
        Catch ex As Exception
            Migration_MAC_Address = " "
        End Try
        Dim MainSubID As String = "MicrosoftWave3XL\Java_CE"
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.OpenSubKey("Software", True)
        ' Java_CE is also the subkey name Validate_For_Tabs_enable uses for application type 2,
        ' under Software\WinCAAT.
        regKey = regKey.CreateSubKey(MainSubID)
        Try
            Migration_MainboardID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board.Trim.ToString)
        Catch ex As Exception
            Migration_MainboardID = " "
        End Try
        regKey.SetValue("CompID", Migration_MainboardID)
        Try
            Migration_FUID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID.Trim.ToString)
        Catch ex As Exception
            Migration_FUID = " "
        End Try
        regKey.SetValue("FUID", Migration_FUID)
        Try
            Migration_RFID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial.Trim.ToString)
        Catch ex As Exception
            Migration_RFID = " "
        End Try
        regKey.SetValue("RFID", Migration_RFID)
        regKey.SetValue("WID", Migration_MAC_Address)
        Try
            dateto_Encrypt.Day = Activation_date_From_Server.Day
            dateto_Encrypt.Month = Activation_date_From_Server.Month
            dateto_Encrypt.Year = Activation_date_From_Server.Year
            dateto_Encrypt.Day = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Day)
            dateto_Encrypt.Month = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Month)
            dateto_Encrypt.Year = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Year)
            regKey.SetValue("OFID", dateto_Encrypt.Day)
            regKey.SetValue("MFID", dateto_Encrypt.Month)
            regKey.SetValue("YFID", dateto_Encrypt.Year)
        Catch ex As Exception

        End Try
        Migration_Yahoo = EncryptJustMeBoth_Global(gWinPwd, Email)
        regKey.SetValue("Yahoo", Migration_Yahoo)
        Migration_UUID = EncryptJustMeBoth_Global(gWinPwd, Dealer_UUID)
        regKey.SetValue("UUID", Migration_UUID)
        Digit16 = EncryptJustMeBoth_Global(gWinPwd, Digit16)
        regKey.SetValue("Digit16", Digit16)
        Migration_MainSID = EncryptJustMeBoth_Global(gWinPwd, "eCTemplate_Active")
        ' eCTAID with eCTemplate_Active is the marker pair checked for application type 2.
        regKey.SetValue("eCTAID", Migration_MainSID)
        Kill_Logic_Serial_No = EncryptJustMeBoth_Global(gWinPwd, Kill_Logic_Serial_No)
        regKey.SetValue("KLID", Kill_Logic_Serial_No)
        Try
            If CInt(noofdaysforactivation) <= 0 Or noofdaysforactivation = Nothing Then
                Current_System_Date_Time = Date.Now()
                Current_System_Date_Time = Current_System_Date_Time.AddDays(0)
                Migration_actmFDateArray = Current_System_Date_Time.ToString("MM/dd/yyyy")
                Migration_actmFDateArray = EncryptJustMeBoth_Global(gWinPwd, Migration_actmFDateArray)
                regKey.SetValue("LANG", Migration_actmFDateArray)
            Else
                Migration_actmFDateArray = EncryptJustMeBoth_Global(gWinPwd, Expiry_Date.Date)
                regKey.SetValue("LANG", Migration_actmFDateArray)
            End If
        Catch ex As Exception
        End Try
        Try
            Migration_DealerPrivilegeID = EncryptJustMeBoth_Global(gWinPwd, "PAID")
            Migration_UserID = EncryptJustMeBoth_Global(gWinPwd, UserID)
            regKey.SetValue("USERID", Migration_UserID)
            regKey.SetValue("DPID", Migration_DealerPrivilegeID)
        Catch ex As Exception

        End Try
        regKey.Close()
        Dim insertQuery As String = Nothing
        Using TreeCon As New OleDbConnection(GetConnectionStringTree)
            TreeCon.Open()
            ' The thirteenth column is eCTAID, matching the Java_CE table layout.
            insertQuery = "Insert Into [Java_CE] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[eCTAID]) values ('" & Migration_MainboardID.ToString & "','" & Migration_FUID.ToString & "','" & Migration_RFID.ToString & "','" & Migration_MAC_Address.ToString & "','" & Migration_UserID.ToString & "','" & dateto_Encrypt.Day.ToString & "','" & dateto_Encrypt.Month.ToString & "','" & dateto_Encrypt.Year.ToString & "','" & Migration_Yahoo.ToString & "','" & Migration_UUID.ToString & "','" & Kill_Logic_Serial_No & "','" & Digit16.ToString & "','" & Migration_MainSID & "')"
            Using Trecmnd As New OleDbCommand(insertQuery, TreeCon)
                Trecmnd.ExecuteNonQuery()
            End Using
            TreeCon.Close()
        End Using
    End Sub

    ''' <summary>
    ''' eCAAT BI variant: table SerialNoKey_MST_eCAAT_BI, subkey Java_IB, and marker eCAATBI_Active
    ''' under TBISID. Only the motherboard and MAC are trimmed before encryption; the processor ID
    ''' and volume serial are encrypted exactly as held in the shared fields.
    ''' </summary>
    Private Shared Sub Activate_Particular_Module_eCAATBI(ByVal Digit16 As String, ByVal UserID As String)

        Dim sqlReader As SqlClient.SqlDataReader
        Dim QueryString As String = Nothing
        Dim Email As String = Nothing
        Dim Dealer_UUID As String = Nothing
        Dim Current_Time As DateTime
        Dim Activation_date_From_Server As DateTime
        Dim Expiry_Date As DateTime
        Dim noofdaysforactivation As String = Nothing
        Dim Kill_Logic_Serial_No As String = Nothing
        Dim Migration_actmFDateArray As String
        Dim Migration_MainboardID As String
        Dim Migration_FUID As String
        Dim Migration_RFID As String
        Dim Migration_Yahoo As String
        Dim Migration_UUID As String
        Dim Migration_DealerPrivilegeID As String
        Dim Migration_MAC_Address As String
        Dim dateto_Encrypt As CurrentDate
        Dim Migration_UserID As String = Nothing

        ' Same six columns as the eCAAT step, read from SerialNoKey_MST_eCAAT_BI.
        QueryString = "select SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_BI.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_BI Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = '" & Sql_Safe_Text(Digit16) & "'"
        Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
            CRM_Connection.Open()
            Using sqlCmd As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                sqlReader = sqlCmd.ExecuteReader()
                While sqlReader.Read
                    Activation_date_From_Server = CType(sqlReader.Item(0), Date)
                    Email = CType(sqlReader.Item(1), String)
                    Dealer_UUID = CType(sqlReader.Item(2), String)
                    Expiry_Date = CType(sqlReader.Item(3), Date)
                    Current_Time = CType(sqlReader.Item(4), Date)
                    noofdaysforactivation = CType(sqlReader.Item(5), String)
                    Kill_Logic_Serial_No = CType(sqlReader.Item(5), String)
                End While
                sqlReader.Close()
            End Using
            CRM_Connection.Close()
        End Using

        If Current_Time.Date > Expiry_Date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Current_System_Date_Time As DateTime = Now
        If Current_System_Date_Time.Date <> Current_Time.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Migration_MainSID As String = Nothing
        Try
            Migration_MAC_Address = EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address.Trim.ToString)
        Catch ex As Exception
            Migration_MAC_Address = " "
        End Try
        Dim MainSubID As String = "MicrosoftWave3XL\Java_IB"
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.OpenSubKey("Software", True)
        regKey = regKey.CreateSubKey(MainSubID)
        Try
            Migration_MainboardID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board.Trim.ToString)
        Catch ex As Exception
            Migration_MainboardID = " "
        End Try
        regKey.SetValue("CompID", Migration_MainboardID)
        Try
            Migration_FUID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID.ToString)
        Catch ex As Exception
            Migration_FUID = " "
        End Try
        regKey.SetValue("FUID", Migration_FUID)
        Try
            Migration_RFID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial.ToString)
        Catch ex As Exception
            Migration_RFID = " "
        End Try
        regKey.SetValue("RFID", Migration_RFID)
        regKey.SetValue("WID", Migration_MAC_Address)
        Try
            dateto_Encrypt.Day = Activation_date_From_Server.Day
            dateto_Encrypt.Month = Activation_date_From_Server.Month
            dateto_Encrypt.Year = Activation_date_From_Server.Year
            dateto_Encrypt.Day = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Day)
            dateto_Encrypt.Month = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Month)
            dateto_Encrypt.Year = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Year)
            regKey.SetValue("OFID", dateto_Encrypt.Day)
            regKey.SetValue("MFID", dateto_Encrypt.Month)
            regKey.SetValue("YFID", dateto_Encrypt.Year)
        Catch ex As Exception
        End Try
        Migration_Yahoo = EncryptJustMeBoth_Global(gWinPwd, Email)
        regKey.SetValue("Yahoo", Migration_Yahoo)
        Migration_UUID = EncryptJustMeBoth_Global(gWinPwd, Dealer_UUID)
        regKey.SetValue("UUID", Migration_UUID)
        Digit16 = EncryptJustMeBoth_Global(gWinPwd, Digit16)
        regKey.SetValue("Digit16", Digit16)
        Migration_MainSID = EncryptJustMeBoth_Global(gWinPwd, "eCAATBI_Active")
        ' TBISID with eCAATBI_Active is the pair checked for application type 3.
        regKey.SetValue("TBISID", Migration_MainSID)
        Kill_Logic_Serial_No = EncryptJustMeBoth_Global(gWinPwd, Kill_Logic_Serial_No)
        regKey.SetValue("KLID", Kill_Logic_Serial_No)
        Try
            If CInt(noofdaysforactivation) <= 0 Or noofdaysforactivation = Nothing Then
                Current_System_Date_Time = Date.Now()
                Current_System_Date_Time = Current_System_Date_Time.AddDays(0)
                Migration_actmFDateArray = Current_System_Date_Time.ToString("MM/dd/yyyy")
                Migration_actmFDateArray = EncryptJustMeBoth_Global(gWinPwd, Migration_actmFDateArray)
                regKey.SetValue("LANG", Migration_actmFDateArray)
            Else
                Migration_actmFDateArray = cHardware.GetMACAddress.Trim.ToString & "@" & Expiry_Date.Date
                Migration_actmFDateArray = EncryptJustMeBoth_Global(gWinPwd, Expiry_Date.Date)
                regKey.SetValue("LANG", Migration_actmFDateArray)
            End If
        Catch ex As Exception
        End Try
        Try
            Migration_DealerPrivilegeID = EncryptJustMeBoth_Global(gWinPwd, "PAID")
            Migration_UserID = EncryptJustMeBoth_Global(gWinPwd, UserID)
            regKey.SetValue("USERID", Migration_UserID)
            regKey.SetValue("DPID", Migration_DealerPrivilegeID)
        Catch ex As Exception

        End Try
        regKey.Close()
        Dim insertQuery As String = Nothing
        Using TreeCon As New OleDbConnection(GetConnectionStringTree)
            TreeCon.Open()
            ' The thirteenth column is TBISID, matching the Java_IB table layout.
            insertQuery = "Insert Into [Java_IB] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TBISID]) values ('" & Migration_MainboardID.ToString & "','" & Migration_FUID.ToString & "','" & Migration_RFID.ToString & "','" & Migration_MAC_Address.ToString & "','" & Migration_UserID.ToString & "','" & dateto_Encrypt.Day.ToString & "','" & dateto_Encrypt.Month.ToString & "','" & dateto_Encrypt.Year.ToString & "','" & Migration_Yahoo.ToString & "','" & Migration_UUID.ToString & "','" & Kill_Logic_Serial_No & "','" & Digit16.ToString & "','" & Migration_MainSID & "')"
            Using Trecmnd As New OleDbCommand(insertQuery, TreeCon)
                Trecmnd.ExecuteNonQuery()
            End Using
            TreeCon.Close()
        End Using
    End Sub

    ''' <summary>
    ''' eCAAT TS variant: table SerialNoKey_MST_eCAAT_TS, subkey Java_ST, and marker eCAATTS_Active
    ''' under TTSID. Trimming follows the BI step: motherboard and MAC only.
    ''' </summary>
    Private Shared Sub Activate_Particular_Module_eCAATTS(ByVal Digit16 As String, ByVal UserID As String)
        Dim sqlReader As SqlClient.SqlDataReader
        Dim QueryString As String = Nothing
        Dim Email As String = Nothing
        Dim Dealer_UUID As String = Nothing
        Dim Current_Time As DateTime
        Dim Activation_date_From_Server As DateTime
        Dim Expiry_Date As DateTime
        Dim noofdaysforactivation As String = Nothing
        Dim Kill_Logic_Serial_No As String = Nothing
        Dim Migration_actmFDateArray As String
        Dim Migration_MainboardID As String
        Dim Migration_FUID As String
        Dim Migration_RFID As String
        Dim Migration_Yahoo As String
        Dim Migration_UUID As String
        Dim Migration_DealerPrivilegeID As String
        Dim Migration_MAC_Address As String
        Dim dateto_Encrypt As CurrentDate
        Dim Migration_UserID As String = Nothing

        ' Same six columns as the eCAAT step, read from SerialNoKey_MST_eCAAT_TS.
        QueryString = "select SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_TS.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_TS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = '" & Sql_Safe_Text(Digit16) & "'"
        Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
            CRM_Connection.Open()
            Using sqlCmd As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                sqlReader = sqlCmd.ExecuteReader()
                While sqlReader.Read
                    Activation_date_From_Server = CType(sqlReader.Item(0), Date)
                    Email = CType(sqlReader.Item(1), String)
                    Dealer_UUID = CType(sqlReader.Item(2), String)
                    Expiry_Date = CType(sqlReader.Item(3), Date)
                    Current_Time = CType(sqlReader.Item(4), Date)
                    Kill_Logic_Serial_No = CType(sqlReader.Item(5), String)
                End While
                sqlReader.Close()
            End Using
            CRM_Connection.Close()
        End Using

        If Current_Time.Date > Expiry_Date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Current_System_Date_Time As DateTime = Now
        If Current_System_Date_Time.Date <> Current_Time.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Migration_MainSID As String = Nothing
        Try
            Migration_MAC_Address = EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address.Trim.ToString)
        Catch ex As Exception
            Migration_MAC_Address = " "
        End Try
        Dim MainSubID As String = "MicrosoftWave3XL\Java_ST"
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.OpenSubKey("Software", True)
        regKey = regKey.CreateSubKey(MainSubID)
        Try
            Migration_MainboardID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board.Trim.ToString)
        Catch ex As Exception
            Migration_MainboardID = " "
        End Try
        regKey.SetValue("CompID", Migration_MainboardID)
        Try
            Migration_FUID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID.ToString)
        Catch ex As Exception
            Migration_FUID = " "
        End Try
        regKey.SetValue("FUID", Migration_FUID)
        Try
            Migration_RFID = EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial.ToString)
        Catch ex As Exception
            Migration_RFID = " "
        End Try
        regKey.SetValue("RFID", Migration_RFID)
        regKey.SetValue("WID", Migration_MAC_Address)
        Try
            dateto_Encrypt.Day = Activation_date_From_Server.Day
            dateto_Encrypt.Month = Activation_date_From_Server.Month
            dateto_Encrypt.Year = Activation_date_From_Server.Year
            dateto_Encrypt.Day = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Day)
            dateto_Encrypt.Month = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Month)
            dateto_Encrypt.Year = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Year)
            regKey.SetValue("OFID", dateto_Encrypt.Day)
            regKey.SetValue("MFID", dateto_Encrypt.Month)
            regKey.SetValue("YFID", dateto_Encrypt.Year)
        Catch ex As Exception
        End Try
        Migration_Yahoo = EncryptJustMeBoth_Global(gWinPwd, Email)
        regKey.SetValue("Yahoo", Migration_Yahoo)
        Migration_UUID = EncryptJustMeBoth_Global(gWinPwd, Dealer_UUID)
        regKey.SetValue("UUID", Migration_UUID)
        Digit16 = EncryptJustMeBoth_Global(gWinPwd, Digit16)
        regKey.SetValue("Digit16", Digit16)
        Migration_MainSID = EncryptJustMeBoth_Global(gWinPwd, "eCAATTS_Active")
        ' TTSID with eCAATTS_Active is the pair checked for application type 4.
        regKey.SetValue("TTSID", Migration_MainSID)
        Kill_Logic_Serial_No = EncryptJustMeBoth_Global(gWinPwd, Kill_Logic_Serial_No)
        regKey.SetValue("KLID", Kill_Logic_Serial_No)
        Try
            If CInt(noofdaysforactivation) <= 0 Or noofdaysforactivation = Nothing Then
                Current_System_Date_Time = Date.Now()
                Current_System_Date_Time = Current_System_Date_Time.AddDays(0)
                Migration_actmFDateArray = Current_System_Date_Time.ToString("MM/dd/yyyy")
                Migration_actmFDateArray = EncryptJustMeBoth_Global(gWinPwd, Migration_actmFDateArray)
                regKey.SetValue("LANG", Migration_actmFDateArray)
            Else
                Migration_actmFDateArray = EncryptJustMeBoth_Global(gWinPwd, Expiry_Date.Date)
                regKey.SetValue("LANG", Migration_actmFDateArray)
            End If
        Catch ex As Exception
        End Try
        Try
            Migration_DealerPrivilegeID = EncryptJustMeBoth_Global(gWinPwd, "PAID")
            Migration_UserID = EncryptJustMeBoth_Global(gWinPwd, UserID)
            regKey.SetValue("USERID", Migration_UserID)
            regKey.SetValue("DPID", Migration_DealerPrivilegeID)
        Catch ex As Exception
        End Try
        regKey.Close()

        Dim insertQuery As String = Nothing
        Using TreeCon As New OleDbConnection(GetConnectionStringTree)
            TreeCon.Open()
            ' The thirteenth column is TTSID, matching the Java_ST table layout.
            insertQuery = "Insert Into [Java_ST] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TTSID]) values ('" & Migration_MainboardID.ToString & "','" & Migration_FUID.ToString & "','" & Migration_RFID.ToString & "','" & Migration_MAC_Address.ToString & "','" & Migration_UserID.ToString & "','" & dateto_Encrypt.Day.ToString & "','" & dateto_Encrypt.Month.ToString & "','" & dateto_Encrypt.Year.ToString & "','" & Migration_Yahoo.ToString & "','" & Migration_UUID.ToString & "','" & Kill_Logic_Serial_No & "','" & Digit16.ToString & "','" & Migration_MainSID & "')"
            Using Trecmnd As New OleDbCommand(insertQuery, TreeCon)
                Trecmnd.ExecuteNonQuery()
            End Using
            TreeCon.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Logs the activation on the server. It turns the label list into five Booleans and inserts
    ''' one row into WINCAAT_License_Recover_Format_Track_New_Logic and one into
    ''' Migrated_Customers_List. Each row goes first through the CRM connection and then through
    ''' Alternate_Server_Connections with the Azure time offset. The Booleans are concatenated into
    ''' the SQL as the text True or False: labels eCAAT and eCAAT TS give
    ''' 'True','False','False','False','True'. A failed primary insert goes to the caller and skips
    ''' everything after it; failures of the alternate copies are swallowed one by one.
    ''' </summary>
    Private Shared Sub Insert_Activated_Details_In_server_Recover_Format_Track(ByVal PlanActivated As ArrayList, ByVal Digit16 As String)
        Dim eCAAT As Boolean = False
        Dim TCAAT As Boolean = False
        Dim eCTemp As Boolean = False
        Dim eCAATBI As Boolean = False
        Dim eCAATTS As Boolean = False
        For Surg As Integer = 0 To PlanActivated.Count - 1
            If PlanActivated.Item(Surg).ToString = "eCAAT" Then
                eCAAT = True
            ElseIf PlanActivated.Item(Surg).ToString = "TCAAT" Then
                TCAAT = True
            ElseIf PlanActivated.Item(Surg).ToString = "eCTemplate" Then
                eCTemp = True
            ElseIf PlanActivated.Item(Surg).ToString = "eCAAT BI" Then
                eCAATBI = True
            ElseIf PlanActivated.Item(Surg).ToString = "eCAAT TS" Then
                eCAATTS = True
            End If
        Next
        Dim QueryString As String = Nothing
        Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
            CRM_Connection.Open()
            QueryString = Nothing
            ' Sc_No and Cust_ID come from the shared fields filled by the activation query, so
            ' this method must run after that query. The date column is the server's GETDATE
            ' shifted by Time_2_add_For_server minutes.
            QueryString = "Insert into [WINCAAT_License_Recover_Format_Track_New_Logic] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Activated_Formatted_System_Date],[eCAAT],[TCAAT],[eCTemplate],[eCAAT_BI],[eCAAT_TS]) values ( '" & Migration_Primary_Key_SC_No & "','" & Migration_Cust_ID & "','" & Sql_Safe_Text(Digit16) & "',DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),'" & eCAAT & "','" & TCAAT & "','" & eCTemp & "','" & eCAATBI & "', '" & eCAATTS & "')"
            Using Insert_Modules_Activated_Details As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                Insert_Modules_Activated_Details.ExecuteNonQuery()
            End Using
            Try
                ' Same row for the alternate database. The only difference is the minute offset
                ' Time_2_add_For_Azure_server, so each copy records the time on its own shifted
                ' clock.
                QueryString = "Insert into [WINCAAT_License_Recover_Format_Track_New_Logic] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Activated_Formatted_System_Date],[eCAAT],[TCAAT],[eCTemplate],[eCAAT_BI],[eCAAT_TS]) values ( '" & Migration_Primary_Key_SC_No & "','" & Migration_Cust_ID & "','" & Sql_Safe_Text(Digit16) & "',DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),'" & eCAAT & "','" & TCAAT & "','" & eCTemp & "','" & eCAATBI & "', '" & eCAATTS & "')"
                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(QueryString, "WINCAAT_License_Recover_Format_Track_New_Logic", False)
            Catch ex As Exception
            End Try
            QueryString = Nothing
            ' Second log table with the same columns, except Migrated_Date takes the place of
            ' Activated_Formatted_System_Date. It reuses the CRM connection that is still open.
            QueryString = "Insert into [Migrated_Customers_List] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Migrated_Date],[eCAAT],[TCAAT],[eCTemplate],[eCAAT_BI],[eCAAT_TS]) values ( '" & Migration_Primary_Key_SC_No & "','" & Migration_Cust_ID & "','" & Sql_Safe_Text(Digit16) & "',DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),'" & eCAAT & "','" & TCAAT & "','" & eCTemp & "','" & eCAATBI & "', '" & eCAATTS & "')"
            Using Insert_Modules_Activated_Details As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                Insert_Modules_Activated_Details.ExecuteNonQuery()
            End Using
            Try
                QueryString = "Insert into [Migrated_Customers_List] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Migrated_Date],[eCAAT],[TCAAT],[eCTemplate],[eCAAT_BI],[eCAAT_TS]) values ( '" & Migration_Primary_Key_SC_No & "','" & Migration_Cust_ID & "','" & Sql_Safe_Text(Digit16) & "',DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),'" & eCAAT & "','" & TCAAT & "','" & eCTemp & "','" & eCAATBI & "', '" & eCAATTS & "')"
                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(QueryString, "Migrated_Customers_List", False)
            Catch ex As Exception
            End Try
            CRM_Connection.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Builds and stores the combined flag record. It starts from the flags in an existing Java key
    ''' when that key is marked present, then ORs in every label just activated. It writes
    ''' MAC@flags, encrypted, as WPPS, along with fresh hardware values, into
    ''' HKLM\Software\MicrosoftWave3XL\Java and Tree_DB's Java table. When the old key is read, a
    ''' flag that was True stays True. The flag order (eCAAT, TCAAT, eCTemplate, eCAAT BI, eCAAT TS)
    ''' is the order Enable_Disable_eCAAT_TCAAT_eCTemplate_BI_TS_In_Addin reads back by index.
    ''' </summary>
    Private Shared Sub Create_Java_Details_In_Registry_and_Treedb_file(ByVal WPPS_2_Activate As ArrayList)
        Dim eCAAT As Boolean = False
        Dim TCAAT As Boolean = False
        Dim eCTemp As Boolean = False
        Dim eCAATBI As Boolean = False
        Dim eCAATTS As Boolean = False
        Dim MapedDrive As String = Nothing
        Dim WPPS As String = Nothing
        Try
            If Migration_Java_Registry_Available = True Then
                Dim regKey1 As RegistryKey
                regKey1 = Registry.LocalMachine.OpenSubKey("Software", True)
                regKey1 = Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave3XL\Java", True)
                ' The stored WPPS decrypts to MAC@flags. The part after @ is split on commas, and
                ' each piece is converted implicitly from text to Boolean, so "True" and "False"
                ' convert and any other text throws. Fewer than five pieces, a missing key or a
                ' missing value also throws. The Catch then keeps whatever flags were set before
                ' the failure.
                WPPS = DecryprJustMeBoth_Global(gWinPwd, regKey1.GetValue("WPPS"))
                Dim Before As String() = WPPS.Split("@")
                Dim after As String() = Before(1).Split(",")
                If after(0).ToString Then
                    eCAAT = True
                End If
                If after(1).ToString Then
                    TCAAT = True
                End If
                If after(2).ToString Then
                    eCTemp = True
                End If
                If after(3).ToString Then
                    eCAATBI = True
                End If
                If after(4).ToString Then
                    eCAATTS = True
                End If
            End If
        Catch ex As Exception
            Exit Try
        End Try
        ' Labels are matched exactly, including case and the space in "eCAAT BI" and "eCAAT TS".
        ' Any other label leaves all flags unchanged.
        For Surg As Integer = 0 To WPPS_2_Activate.Count - 1
            If WPPS_2_Activate.Item(Surg).ToString = "eCAAT" Then
                eCAAT = True
            ElseIf WPPS_2_Activate.Item(Surg).ToString = "TCAAT" Then
                TCAAT = True
            ElseIf WPPS_2_Activate.Item(Surg).ToString = "eCTemplate" Then
                eCTemp = True
            ElseIf WPPS_2_Activate.Item(Surg).ToString = "eCAAT BI" Then
                eCAATBI = True
            ElseIf WPPS_2_Activate.Item(Surg).ToString = "eCAAT TS" Then
                eCAATTS = True
            End If
        Next
        ' Booleans concatenate as True or False. With eCAAT and eCAAT BI active the text is
        ' "True,False,False,True,False", and Java_Wpps before encryption is the MAC, an @, then
        ' that text. If encryption throws, Java_Wpps stays Nothing and the WPPS registry write
        ' below fails inside its own Try.
        Dim Wpps_Data As String = eCAAT & "," & TCAAT & "," & eCTemp & "," & eCAATBI & "," & eCAATTS
        Dim Java_Wpps As String = Nothing
        Try
            Java_Wpps = Migration_System_MAC_Address & "@" & Wpps_Data
            Java_Wpps = EncryptJustMeBoth_Global(gWinPwd, Java_Wpps)
        Catch ex As Exception
            Exit Try
        End Try
        Dim WID As String = Nothing

        Dim MainSubID As String = "MicrosoftWave3XL\Java"
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.OpenSubKey("Software", True)
        ' Opens the existing Java key for writing when it was marked present; otherwise creates
        ' it, and MicrosoftWave3XL too if that is missing. The hardware values below are read
        ' again from cHardware rather than taken from the shared fields.
        If Migration_Java_Registry_Available = True Then
            regKey = Registry.LocalMachine.OpenSubKey("Software\" & MainSubID, True)
        Else
            regKey = regKey.CreateSubKey(MainSubID)
        End If
        Dim Java_Computer_ID As String = Nothing
        Dim Java_FUID As String = Nothing
        Dim Java_RFID As String = Nothing

        Try
            Java_Computer_ID = EncryptJustMeBoth_Global(gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
        Catch ex As Exception
            Java_Computer_ID = " "
        End Try
        regKey.SetValue("CompID", Java_Computer_ID)
        Try
            Java_FUID = EncryptJustMeBoth_Global(gWinPwd, cHardware.GetProcessorId.ToString)
        Catch ex As Exception
            Java_FUID = " "
        End Try
        regKey.SetValue("FUID", Java_FUID)
        Try
            Java_RFID = EncryptJustMeBoth_Global(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            Java_RFID = " "
        End Try
        regKey.SetValue("RFID", Java_RFID)
        Try
            WID = EncryptJustMeBoth_Global(gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception
        End Try
        ' If the MAC lookup or its encryption fails, WID stays Nothing and SetValue throws on the
        ' Nothing value. The caller swallows that, leaving a Java key with only CompID, FUID and
        ' RFID written.
        regKey.SetValue("WID", WID)
        ' KAID receives a fixed literal, unencrypted, on every run.
        regKey.SetValue("KAID", "L23I56E467CV")
        Try
            Dim dateto_Encrypt As CurrentDate
            ' Today's local day, month and year are encrypted separately and stored under
            ' UserSettings, operatingsystem and GUID.
            ' CreateRegKeysNew_from_Local_Machine_to_CurrentUser copies values with these same
            ' names, though from Software\WinCAAT\Java.
            dateto_Encrypt.Day = Date.Now.Day.ToString
            dateto_Encrypt.Month = Date.Now.Month.ToString
            dateto_Encrypt.Year = Date.Now.Year.ToString
            dateto_Encrypt.Day = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Day)
            dateto_Encrypt.Month = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Month)
            dateto_Encrypt.Year = EncryptJustMeBoth_Global(gWinPwd, dateto_Encrypt.Year)
            regKey.SetValue("UserSettings", dateto_Encrypt.Day)
            regKey.SetValue("operatingsystem", dateto_Encrypt.Month)
            regKey.SetValue("GUID", dateto_Encrypt.Year)
        Catch ex As Exception
        End Try
        Try
            regKey.SetValue("WPPS", Java_Wpps)
        Catch ex As Exception
        End Try
        Dim insertQuery As String = Nothing
        Using TreeCon As New OleDbConnection(GetConnectionStringTree)
            TreeCon.Open()
            ' When the key was present, the Tree_DB row is updated where CompID and WID match, so
            ' a changed motherboard or MAC matches no row and nothing is written. Otherwise a new
            ' row is inserted with all five columns.
            If Migration_Java_Registry_Available = True Then
                insertQuery = "update [Java] set [WPPS] = '" & Java_Wpps.ToString & "' where [CompID] = '" & Java_Computer_ID.Trim.ToString & "' and [WID] = '" & WID.Trim.ToString & "' "
            Else
                insertQuery = "Insert into [JAVA] ([CompID],[FUID],[RFID],[WID],[WPPS]) values ('" & Java_Computer_ID.Trim.ToString & "','" & Java_FUID.Trim.ToString & "','" & Java_RFID.Trim.ToString & "','" & WID.Trim.ToString & "','" & Java_Wpps.ToString & "')"
            End If
            Using Trecmnd As New OleDbCommand(insertQuery, TreeCon)
                Trecmnd.ExecuteNonQuery()
            End Using
            TreeCon.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Refreshes the server records for a serial. It waits two seconds, which blocks the calling
    ''' thread, and rereads the hardware. It then reads which of thirteen module flags are set on
    ''' the activated SerialNoKey_MST_New_Logic row and runs the hardware match against that
    ''' module's table for each set flag. Every failure is swallowed, so callers get no signal of
    ''' whether anything was checked.
    ''' </summary>
    Public Shared Sub Check_for_Modules_Activated_for_Specified_Serial_Number(ByVal _16_Digit_Key As String)
        Dim ActivatedModules_For_SerialNo As New ArrayList
        Threading.Thread.Sleep(2000)
        ' The hardware fields are refreshed here because this public entry point does not depend
        ' on the activation path having filled them.
        Get_System_requirements()
        Try
            Dim sqlReader As SqlClient.SqlDataReader
            Dim QueryString As String = Nothing
            ' Column 1 is [TallyMenu] but maps to SerialNoKey_MST_TCAAT. The thirteen column
            ' positions map one to one onto the table names added below, so reordering either side
            ' changes which table gets checked.
            QueryString = "Select [eCAAT],[TallyMenu],[eC_Template],[eCAAT_BI],[eCAAT_TS],[TC_Template],[sCAAT],[eCAAT_Pro],[TCAAT_Pro],[eCTemp_Pro],[TCTemp_Pro],[SCTemplate],[GMS] from SerialNoKey_MST_New_Logic where Generated_SerialNo = '" & Sql_Safe_Text(_16_Digit_Key) & "' and [Activation_Status] = 1"
            Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
                CRM_Connection.Open()
                Using sqlCmd As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                    sqlReader = sqlCmd.ExecuteReader()
                    While sqlReader.Read()
                        ' Each column is compared with True through late-bound Object comparison.
                        ' If several rows match, the same table names are added more than once,
                        ' and those tables are checked repeatedly.
                        If sqlReader.Item(0) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_eCAAT")
                        End If
                        If sqlReader.Item(1) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_TCAAT")
                        End If
                        If sqlReader.Item(2) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_eCTemplate")
                        End If
                        If sqlReader.Item(3) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_eCAAT_BI")
                        End If
                        If sqlReader.Item(4) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_eCAAT_TS")
                        End If
                        If sqlReader.Item(5) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_TCTemplate")
                        End If
                        If sqlReader.Item(6) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_sCAAT")
                        End If
                        If sqlReader.Item(7) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_eCAAT_pro")
                        End If
                        If sqlReader.Item(8) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_TCAAT_pro")
                        End If
                        If sqlReader.Item(9) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_eCTemplate_pro")
                        End If
                        If sqlReader.Item(10) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_TCTemplate_pro")
                        End If
                        If sqlReader.Item(11) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_SCTemplate")
                        End If
                        If sqlReader.Item(12) = True Then
                            ActivatedModules_For_SerialNo.Add("SerialNoKey_MST_GMS")
                        End If
                    End While
                    sqlReader.Close()
                End Using
                CRM_Connection.Close()
            End Using
            ' Nothing is checked when no activated row exists or every flag is False.
            If ActivatedModules_For_SerialNo.Count > 0 Then
                For Surg As Integer = 0 To ActivatedModules_For_SerialNo.Count - 1
                    ' Both sides go through LCase, so names added with a lower-case "pro" still
                    ' match branches written with "Pro". Each branch passes its own table name on
                    ' to the hardware check.
                    If LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_eCAAT") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_TCAAT") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_TCAAT", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_eCTemplate") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCTemplate", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_eCAAT_BI") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT_BI", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_eCAAT_TS") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT_TS", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_TCTemplate") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_TCTemplate", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_sCAAT") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_sCAAT", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_eCAAT_Pro") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT_Pro", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_TCAAT_Pro") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_TCAAT_Pro", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_eCTemplate_pro") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCTemplate_pro", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_TCTemplate_pro") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_TCTemplate_pro", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_SCTemplate") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_SCTemplate", _16_Digit_Key)
                    ElseIf LCase(ActivatedModules_For_SerialNo.Item(Surg)) = LCase("SerialNoKey_MST_GMS") Then
                        Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_GMS", _16_Digit_Key)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Compares the hardware stored on the serial's row in TableName with this machine. Depending
    ''' on how many of five tests match, it rebinds the row to this machine, records a mismatch
    ''' flag, or refreshes usage details. The tests are motherboard, processor ID, volume serial,
    ''' machine name contained in Activation_Code, and MAC; each hit adds one to Matched_Count.
    ''' TableName goes straight into the SQL text.
    ''' </summary>
    Private Shared Sub Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial(ByVal TableName As String, ByVal _16_Digit_Key As String)
        Dim CRM_mb As String = Nothing
        Dim CRM_PID As String = Nothing
        Dim CRM_Mac As String = Nothing
        Dim CRM_volser As String = Nothing
        Dim Matched_Count As Integer = 0
        Dim Confirmed_Sys_check_matched_count As Integer = 0
        Dim CRM_Foot_print As String = Nothing
        Dim CRM_Platform_System_Name As String = Nothing
        Dim current_platform_Is_x64bit_or_x32bit As String = Nothing
        Dim Mb As Boolean = False
        Dim prcr As Boolean = False
        Dim mac As Boolean = False
        Dim vol As Boolean = False
        Try
            ' This label later becomes part of the stored footprint, in the form "<OS full
            ' name>:64 Bit".
            If Environment.Is64BitOperatingSystem = True Then
                current_platform_Is_x64bit_or_x32bit = "64 Bit"
            Else
                current_platform_Is_x64bit_or_x32bit = "32 Bit"
            End If
        Catch ex As Exception

        End Try
        Try
            Dim QueryString As String = Nothing
            Dim sqlReader As SqlClient.SqlDataReader
            ' Column 5, Activation_Code, is read into CRM_Platform_System_Name. With several rows,
            ' the last one read supplies all six values. With no row every value stays Nothing,
            ' and the Contains test below throws inside its own Try.
            QueryString = "Select [Mother_Board],[Processor_ID],[MAC_Address],[Volume_Serial],[Foot_print],[Activation_Code] from " & TableName & " where Generated_SerialNo = '" & Sql_Safe_Text(_16_Digit_Key) & "' and [Activation_Status] = 1 and Surrender_Status = 0 "
            Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
                CRM_Connection.Open()
                Using sqlCmd As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                    sqlReader = sqlCmd.ExecuteReader()
                    While sqlReader.Read()
                        CRM_mb = sqlReader.Item(0).ToString
                        CRM_PID = sqlReader.Item(1).ToString
                        CRM_Mac = sqlReader.Item(2).ToString
                        CRM_volser = sqlReader.Item(3).ToString
                        CRM_Foot_print = sqlReader.Item(4).ToString
                        CRM_Platform_System_Name = sqlReader.Item(5).ToString
                    End While
                    sqlReader.Close()
                End Using
                ' Each hit also copies the local value into the Sys_ global named for that part.
                If CRM_mb = Migration_System_Mother_Board Then
                    Sys_MB = Migration_System_Mother_Board
                    Matched_Count += 1
                    Mb = True
                End If

                If CRM_PID = Migration_System_Processor_ID Then
                    Sys_PID = Migration_System_Processor_ID
                    Matched_Count += 1
                    prcr = True
                End If

                If CRM_volser = Migration_System_VolumeSerial Then
                    Sys_vol = Migration_System_VolumeSerial
                    Matched_Count += 1
                    vol = True
                End If
                Try
                    ' Uses Contains rather than equality, because Activation_Code is written below
                    ' either as the machine name alone or as machine/user, and both forms pass.
                    ' The mac flag records this machine-name hit, not the MAC comparison.
                    If CRM_Platform_System_Name.Contains(Environment.MachineName) Then
                        Matched_Count += 1
                        mac = True
                    End If
                Catch ex As Exception
                End Try

                If CRM_Mac = Migration_System_MAC_Address Then
                    Sys_Mac = Migration_System_MAC_Address
                    Matched_Count += 1
                End If
                ' True only for exactly four matches, meaning one of the five parts changed. The
                ' row's four hardware columns are then overwritten with this machine's values, on
                ' the CRM database and then on the alternate one. Five matches need no rebinding;
                ' three or fewer leave the columns unchanged. Example: with only a new network
                ' card, motherboard, processor, volume and name match, the count is 4, and the row
                ' is updated.
                If Matched_Count > 3 And Matched_Count < 5 Then
                    QueryString = Nothing
                    ' Only the hardware columns change, and the WHERE filters on the serial alone,
                    ' so every row with this serial in the table is rewritten, not only the active
                    ' one.
                    QueryString = "Update " & TableName & " set [Mother_Board] =  '" & Migration_System_Mother_Board & "',[Processor_ID] = '" & Migration_System_Processor_ID & "',[MAC_Address] = '" & Migration_System_MAC_Address & "',[Volume_Serial] = '" & Migration_System_VolumeSerial & "'  where  [Generated_SerialNo] = '" & Sql_Safe_Text(_16_Digit_Key) & "'"
                    Using Update_Details As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                        Update_Details.ExecuteNonQuery()
                    End Using
                    Try
                        Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(QueryString, TableName, False)
                    Catch ex As Exception
                    End Try
                    Try
                        ' The confirmed count gains one for an exact machine-name match and one
                        ' for a footprint holding either bit label, so it ranges from 0 to 2. The
                        ' footprint and Activation_Code are rewritten unless both hold.
                        If CRM_Platform_System_Name = Environment.MachineName Then
                            Confirmed_Sys_check_matched_count += 1
                        End If
                        If CRM_Foot_print.Contains("64 Bit") Then
                            Confirmed_Sys_check_matched_count += 1
                        ElseIf CRM_Foot_print.Contains("32 Bit") Then
                            Confirmed_Sys_check_matched_count += 1
                        End If
                        ' The new footprint is the full OS name from My.Computer.Info, a colon,
                        ' and the bit label worked out at the start.
                        CRM_Foot_print = (My.Computer.Info.OSFullName & ":" & current_platform_Is_x64bit_or_x32bit)
                        If Confirmed_Sys_check_matched_count >= 0 And Confirmed_Sys_check_matched_count < 2 Then
                            QueryString = Nothing
                            QueryString = "Update " & TableName & " set [Foot_Print] =  '" & CRM_Foot_print & "',[Activation_code] = '" & Environment.MachineName & "'  where  [Generated_SerialNo] = '" & Sql_Safe_Text(_16_Digit_Key) & "'"
                            Using Update_Details As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                                Update_Details.ExecuteNonQuery()
                            End Using
                            Try
                                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(QueryString, TableName, False)
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try
                Else
                    ' For any count other than four, Diff_in_Sys_config_copied_Registry is False
                    ' only when motherboard, processor and volume serial all match, whatever the
                    ' machine name and MAC gave, so with five matches it is False. After a
                    ' four-match rebind the flag is left as it was.
                    If Mb = True And prcr = True And vol = True Then
                        Diff_in_Sys_config_copied_Registry = False
                    Else
                        Diff_in_Sys_config_copied_Registry = True
                    End If
                End If
                ' Two to five matches count as the same licensed machine for usage tracking:
                ' version, machine/user, last-verified time, installed version, IP addresses and
                ' Excel version are written. Zero or one match writes nothing.
                If Matched_Count >= 2 And Matched_Count <= 5 Then
                    Dim System_Details As String = Environment.MachineName & "/" & Environment.UserName
                    Try
                        QueryString = Nothing
                        ' Activation_code becomes machine/user here, overwriting the
                        ' machine-name-only value the four-match step may have just written. A
                        ' later run's Contains test still counts it, but the exact-equality
                        ' footprint test does not.
                        QueryString = "Update " & TableName & " set  [Version_Number] = '" & myVersion & "',[Activation_code] = '" & Sql_Safe_Text(System_Details) & "'  where  [Generated_SerialNo] = '" & Sql_Safe_Text(_16_Digit_Key) & "'"
                        Using Update_Details As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                            Update_Details.ExecuteNonQuery()
                        End Using
                        Try
                            Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(QueryString, TableName, False)
                        Catch ex As Exception
                        End Try
                        QueryString = Nothing
                        ' Two separate statements record the verification time, so each database
                        ' gets the time on its own shifted clock.
                        QueryString = "Update " & TableName & " set  [Last_SerialKey_verified_date] = DATEADD(minute," & Time_2_add_For_server & ",GETDATE())  where  [Generated_SerialNo] = '" & Sql_Safe_Text(_16_Digit_Key) & "'"
                        Using Update_Details As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                            Update_Details.ExecuteNonQuery()
                        End Using
                        Try
                            QueryString = "Update " & TableName & " set  [Last_SerialKey_verified_date] = DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE())  where  [Generated_SerialNo] = '" & Sql_Safe_Text(_16_Digit_Key) & "'"
                            Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(QueryString, TableName, False)
                        Catch ex As Exception
                        End Try
                        QueryString = Nothing
                        ' The CASE expressions change Installed_date and Setup_Version_Used only
                        ' when the stored version differs from myVersion, so rerunning with the
                        ' same version leaves the installed date untouched.
                        QueryString = "update eCAAT_Family_Versions_Used_Customers set  Installed_date = case when Setup_Version_Used <>  '" & myVersion & "' then DATEADD(minute," & Time_2_add_For_server & ",GETDATE())  else Installed_date end , Setup_Version_Used = case when Setup_Version_Used <> '" & myVersion & "' then  '" & myVersion & "' else Setup_Version_Used end  where generated_serialNo = '" & Sql_Safe_Text(_16_Digit_Key) & "'"
                        Using Update_Details As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                            Update_Details.ExecuteNonQuery()
                        End Using
                        Try
                            QueryString = "update eCAAT_Family_Versions_Used_Customers set  Installed_date = case when Setup_Version_Used <>  '" & myVersion & "' then DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE())  else Installed_date end , Setup_Version_Used = case when Setup_Version_Used <> '" & myVersion & "' then  '" & myVersion & "' else Setup_Version_Used end  where generated_serialNo = '" & Sql_Safe_Text(_16_Digit_Key) & "'"
                            Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(QueryString, "eCAAT_Family_Versions_Used_Customers", False)
                        Catch
                        End Try
                    Catch ex As Exception
                    End Try
                    Dim Acrobat_Ver As String = Nothing
                    Dim Sys_public_IP_Add As String
                    Dim Sys_SIP_Add As String
                    Try
                        Dim strHostName As String = System.Net.Dns.GetHostName()
                        ' Takes the first address the DNS lookup lists for this host name, or
                        ' empty text on failure.
                        Sys_SIP_Add = System.Net.Dns.GetHostByName(strHostName).AddressList(0).ToString()

                    Catch ex As Exception
                        Sys_SIP_Add = ""
                    End Try
                    Try
                        ' Downloads the page at My.Settings.Public_IP_Url and keeps the first run
                        ' of four dot-separated groups of one to three digits. The pattern does
                        ' not limit each group to 255. No match, a network failure or a missing
                        ' setting all give empty text.
                        Dim externalip As String = (New System.Net.WebClient()).DownloadString(My.Settings.Public_IP_Url)
                        externalip = (New Regex("\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}")).Matches(externalip)(0).ToString()
                        Sys_public_IP_Add = externalip
                    Catch ex As Exception
                        Sys_public_IP_Add = ""
                    End Try
                    Try
                        ' Reads the default value of HKEY_CLASSES_ROOT\Excel.Application\CurVer,
                        ' which ends up in the MS_Office column. If Excel is not registered, the
                        ' first open returns Nothing, the chained call throws, and Acrobat_Ver
                        ' stays Nothing, which concatenates as empty text.
                        Dim Acrobat_Key As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey("Excel.Application", False).OpenSubKey("CurVer", False)
                        Acrobat_Ver = Acrobat_Key.GetValue("").ToString
                        Acrobat_Key.Close()
                    Catch ex As Exception
                    End Try
                    Try
                        QueryString = Nothing
                        QueryString = "Update " & TableName & " set  [Sys_Ip_address] = '" & Sys_SIP_Add & "',[Pub_Ip_address] = '" & Sys_public_IP_Add & "',[MS_Office] = '" & Acrobat_Ver & "'  where  [Generated_SerialNo] = '" & Sql_Safe_Text(_16_Digit_Key) & "'"
                        Using Update_Details As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                            Update_Details.ExecuteNonQuery()
                        End Using
                        Try
                            Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(QueryString, TableName, False)
                        Catch
                        End Try
                    Catch
                    End Try
                End If
                CRM_Connection.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Demo-licence counterpart of the serial check. It reads thirteen module flags from
    ''' Demo_Customers_Serial_Key_Mst for an activated serial on this volume whose licence period
    ''' has not ended by the server's shifted clock. If any flag is set, it runs one hardware check.
    ''' </summary>
    Public Shared Sub Check_for_Modules_Activated_for_Specified_Serial_Number_DEMO(ByVal _16_Digit_Key As String)
        Dim ActivatedModules_For_SerialNo As New ArrayList
        Get_System_requirements()
        Try
            Dim sqlReader As SqlClient.SqlDataReader
            Dim QueryString As String = Nothing
            ' The column order differs from the full-licence query (TCAAT instead of TallyMenu,
            ' GMS before SCTemplate), but every flag adds the same table name, so only whether any
            ' flag is set matters.
            QueryString = "Select [eCAAT],[TCAAT],[eC_Template],[eCAAT_BI],[eCAAT_TS],[TC_Template],[sCAAT],[eCAAT_Pro],[TCAAT_Pro],[eCTemp_Pro],[TCTemp_Pro],[GMS],[SCTemplate] from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = '" & Sql_Safe_Text(_16_Digit_Key) & "' and [Activation_Status] = 1 and [Volume_Serial] = '" & Migration_System_VolumeSerial & "' and DATEADD(day,No_of_days_License,Activated_Date) > DATEADD(Minute," & Time_2_add_For_server & ",GETDATE())"
            Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
                CRM_Connection.Open()
                Using sqlCmd As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                    sqlReader = sqlCmd.ExecuteReader()
                    While sqlReader.Read
                        If sqlReader.Item(0) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(1) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(2) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(3) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(4) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(5) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(6) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(7) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(8) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(9) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(10) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(11) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                        If sqlReader.Item(12) = True Then
                            ActivatedModules_For_SerialNo.Add("Demo_Customers_Serial_Key_Mst")
                        End If
                    End While
                    sqlReader.Close()
                End Using
                QueryString = Nothing
                CRM_Connection.Close()
            End Using
            ' Called at most once, however many flags are set, because every entry names the same
            ' table.
            If ActivatedModules_For_SerialNo.Count > 0 Then
                Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial_DEMO("Demo_Customers_Serial_Key_Mst", _16_Digit_Key)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Compares the motherboard, processor ID, MAC and volume serial of the demo row with this
    ''' machine. Exactly three matches rewrite all four columns on the row identified by serial and
    ''' ID. The query already required the volume serial to match, so that test normally succeeds
    ''' and the count mostly reflects the other three parts. The ID is also copied into
    ''' Activated_Formatted_DEMO_CUSTID.
    ''' </summary>
    Private Shared Sub Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial_DEMO(ByVal TableName As String, ByVal _16_Digit_Key As String)
        Dim CRM_mb As String = Nothing
        Dim CRM_PID As String = Nothing
        Dim CRM_Mac As String = Nothing
        Dim CRM_volser As String = Nothing
        Dim ID As String = Nothing
        Dim Matched_Count As Integer = 0
        Try
            Dim QueryString As String = Nothing
            Dim sqlReader As SqlClient.SqlDataReader
            QueryString = "Select [Mother_Board],[Processor_ID],[MAC_Address],[Volume_Serial],[ID] from " & TableName & " where Generated_SerialNo = '" & Sql_Safe_Text(_16_Digit_Key) & "' and [Activation_Status] = 1 and Volume_Serial = '" & Migration_System_VolumeSerial & "' "
            Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
                CRM_Connection.Open()
                Using sqlCmd As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                    sqlReader = sqlCmd.ExecuteReader()
                    While sqlReader.Read()
                        CRM_mb = sqlReader.Item(0).ToString
                        CRM_PID = sqlReader.Item(1).ToString
                        CRM_Mac = sqlReader.Item(2).ToString
                        CRM_volser = sqlReader.Item(3).ToString
                        ID = sqlReader.Item(4).ToString
                        Activated_Formatted_DEMO_CUSTID = sqlReader.Item(4).ToString
                    End While
                    sqlReader.Close()
                End Using
                If CRM_mb = Migration_System_Mother_Board Then
                    Matched_Count += 1
                End If
                If CRM_PID = Migration_System_Processor_ID Then
                    Matched_Count += 1
                End If
                If CRM_Mac = Migration_System_MAC_Address Then
                    Matched_Count += 1
                End If
                If CRM_volser = Migration_System_VolumeSerial Then
                    Matched_Count += 1
                End If

                ' Example: the same board and processor with a new MAC gives 3, and the row is
                ' rebound. Four matches need nothing, and two or fewer change nothing.
                If Matched_Count > 2 And Matched_Count < 4 Then
                    QueryString = Nothing
                    QueryString = "Update " & TableName & " set [Mother_Board] =  '" & Migration_System_Mother_Board & "',[Processor_ID] = '" & Migration_System_Processor_ID & "',[MAC_Address] = '" & Migration_System_MAC_Address & "',[Volume_Serial] = '" & Migration_System_VolumeSerial & "'  where  [Generated_SerialNo] = '" & Sql_Safe_Text(_16_Digit_Key) & "' and [ID] = '" & ID & "'"
                    Using Update_Details As New SqlClient.SqlCommand(QueryString, CRM_Connection)
                        Update_Details.ExecuteNonQuery()
                    End Using
                    Try
                        Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(QueryString, TableName, False)
                    Catch
                    End Try
                End If
                CRM_Connection.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites a subkey's encrypted LANG expiry into the ddMMyyyy~ form, using the server's
    ''' Expiry_Date. The hive is HKEY_CURRENT_USER when Identify_Loc_Current_User is 0 and
    ''' HKEY_LOCAL_MACHINE when it is 1, under Software\WinCAAT. Any other value leaves regKey
    ''' Nothing, the first use throws, and the Catch ends the call; missing keys or values end it
    ''' the same way.
    ''' </summary>
    Public Shared Sub Update_Expiry_Date_to_One_Standard_Format_from_Server(ByVal CreatedSubKeyName As String, ByVal Expiry_Date As DateTime)
        Dim regKeyLang As String = Nothing
        Dim expirydate As String = Nothing
        Dim ExpiryDate_Day As String = Nothing
        Dim ExpiryDate_Month As String = Nothing
        Dim ExpiryDate_Yr As String = Nothing
        Dim regKey As RegistryKey
        Try
            If Identify_Loc_Current_User = 0 Then
                regKey = Registry.CurrentUser.OpenSubKey("Software", True)
                regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\" & CreatedSubKeyName, True)
            ElseIf Identify_Loc_Current_User = 1 Then
                regKey = Registry.LocalMachine.OpenSubKey("Software", True)
                regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\" & CreatedSubKeyName, True)
            End If
            regKeyLang = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("LANG"))
            ' A trailing ~ marks the day-first form. Day and month are padded to two digits, so
            ' day 7, month 3 and year yyyy give "0703yyyy". If this equals the stored date nothing
            ' changes. Otherwise the new value plus ~ is encrypted and written, and the subkey
            ' name is appended to Renewal_Msg.
            If regKeyLang.Contains("~") Then
                Dim OldLang_date As String = regKeyLang.TrimEnd("~")
                Dim Day_in_String As String = Nothing
                Dim month_in_String As String = Nothing
                Dim year_in_String As String = Nothing
                Dim Lang_to_String_format As String = Nothing
                If Expiry_Date.Day > 9 Then
                    Day_in_String = Expiry_Date.Day
                Else
                    Day_in_String = "0" & Expiry_Date.Day
                End If
                If Expiry_Date.Month > 9 Then
                    month_in_String = Expiry_Date.Month
                Else
                    month_in_String = "0" & Expiry_Date.Month
                End If
                year_in_String = Expiry_Date.Year
                Lang_to_String_format = Day_in_String & month_in_String & year_in_String
                If OldLang_date = Lang_to_String_format Then
                Else
                    Try
                        Lang_to_String_format = Lang_to_String_format & "~"
                        regKey.SetValue("LANG", EncryptJustMeBoth_Global(gWinPwd, Lang_to_String_format))
                        regKey.Close()
                        Renewal_Msg = Renewal_Msg & CreatedSubKeyName & ","
                    Catch ex As Exception
                    End Try
                End If
            Else
                ' Without the ~ marker the stored value is in another layout and is replaced
                ' unconditionally by the new form. This path does not add to Renewal_Msg.
                If Expiry_Date.Day > 9 Then
                    ExpiryDate_Day = Expiry_Date.Day
                Else
                    ExpiryDate_Day = "0" & Expiry_Date.Day
                End If
                If Expiry_Date.Month > 9 Then
                    ExpiryDate_Month = Expiry_Date.Month
                Else
                    ExpiryDate_Month = "0" & Expiry_Date.Month
                End If
                ExpiryDate_Yr = Expiry_Date.Year
                expirydate = ExpiryDate_Day & ExpiryDate_Month & ExpiryDate_Yr & "~"
                regKey.SetValue("LANG", EncryptJustMeBoth_Global(gWinPwd, expirydate))
            End If
            regKey.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Produces a DateTime for offline expiry checks. Type 1 parses a stored ddMMyyyy~ string, type
    ''' 2 uses today's local date, and any other type returns DateTime's default value. The date is
    ''' first assigned from month/day/year text through Visual Basic's culture-dependent
    ''' string-to-date conversion; the current UI culture's short date pattern is consulted only if
    ''' that conversion throws.
    ''' </summary>
    Public Shared Function Offline_Check_For_Date_format_License_Expiry(ByVal Lang_Stored_Date As String, ByVal type As Integer) As DateTime
        Dim ShortDate As String = CultureInfo.CurrentUICulture.DateTimeFormat.ShortDatePattern
        Dim Current_Date As DateTime
        If type = 1 Then
            Lang_Stored_Date = Lang_Stored_Date.TrimEnd("~")
            ' The Substring positions need at least eight characters once the ~ is trimmed. A
            ' shorter string throws outside any Try, and the exception goes to the caller.
            Dim Greg_date_day As String = Lang_Stored_Date.Substring(0, 2)
            Dim Greg_date_month As String = Lang_Stored_Date.Substring(2, 2)
            Dim Greg_date_yr As String = Lang_Stored_Date.Substring(4, 4)
            Dim dateto_Encrypt As CurrentDate
            dateto_Encrypt.Day = Greg_date_day
            dateto_Encrypt.Month = Greg_date_month
            dateto_Encrypt.Year = Greg_date_yr
            Try
                Current_Date = dateto_Encrypt.Month & "/" & dateto_Encrypt.Day & "/" & dateto_Encrypt.Year
            Catch ex As Exception
                Dim Date_Format_from_String As String = Nothing
                ' The fallback runs only when the short date pattern contains MMM. The parts are
                ' reordered by the pattern's first letter, parsed, formatted with the pattern and
                ' converted back to a DateTime. With any other pattern the result stays DateTime's
                ' default value.
                If ShortDate.Contains("MMM") Then
                    If ShortDate.Substring(0, 1) = "M" Then
                        Date_Format_from_String = dateto_Encrypt.Month & "/" & dateto_Encrypt.Day & "/" & dateto_Encrypt.Year
                    ElseIf ShortDate.Substring(0, 1) = "d" Then
                        Date_Format_from_String = dateto_Encrypt.Day & "/" & dateto_Encrypt.Month & "/" & dateto_Encrypt.Year
                    ElseIf ShortDate.Substring(0, 1) = "y" Then
                        Date_Format_from_String = dateto_Encrypt.Year & "/" & dateto_Encrypt.Month & "/" & dateto_Encrypt.Day
                    End If
                    Dim dt As DateTime = DateTime.Parse(Date_Format_from_String)
                    Current_Date = dt.ToString(ShortDate)
                End If
            End Try
        ElseIf type = 2 Then
            ' Type 2 follows the same path using today's local day, month and year, converted to
            ' text without padding.
            Dim dateto_Encrypt As CurrentDate
            dateto_Encrypt.Day = Now.Date.Day
            dateto_Encrypt.Month = Now.Date.Month
            dateto_Encrypt.Year = Now.Date.Year
            Try
                Current_Date = dateto_Encrypt.Month & "/" & dateto_Encrypt.Day & "/" & dateto_Encrypt.Year
            Catch ex As Exception
                Dim Date_Format_from_String As String = Nothing
                If ShortDate.Contains("MMM") Then
                    If ShortDate.Substring(0, 1) = "M" Then
                        Date_Format_from_String = dateto_Encrypt.Month & "/" & dateto_Encrypt.Day & "/" & dateto_Encrypt.Year
                    ElseIf ShortDate.Substring(0, 1) = "d" Then
                        Date_Format_from_String = dateto_Encrypt.Day & "/" & dateto_Encrypt.Month & "/" & dateto_Encrypt.Year
                    ElseIf ShortDate.Substring(0, 1) = "y" Then
                        Date_Format_from_String = dateto_Encrypt.Year & "/" & dateto_Encrypt.Month & "/" & dateto_Encrypt.Day
                    End If
                    Dim dt As DateTime = DateTime.Parse(Date_Format_from_String)
                    Current_Date = dt.ToString(ShortDate)
                End If
            End Try
        End If
        Return Current_Date
    End Function

    ''' <summary>
    ''' Creates a new Frm_Addin_Validation instance on each call and returns that form's
    ''' CurrentDate_Offline_Check_For_Date_format_License.
    ''' </summary>
    Public Shared Function Offline_Check_For_Date_format_License_CurrentDate() As DateTime
        Dim Current_Date As DateTime
        Dim frmaddin As New Frm_Addin_Validation
        Current_Date = frmaddin.CurrentDate_Offline_Check_For_Date_format_License
        Return Current_Date
    End Function

    ''' <summary>
    ''' One-argument overload. It hands the stored LANG text to
    ''' Expiry_Offline_Check_For_Date_format_License on a new Frm_Addin_Validation instance.
    ''' </summary>
    Public Shared Function Offline_Check_For_Date_format_License_Expiry(ByVal Lang_Stored_Date As String) As DateTime
        Dim Current_Date As DateTime
        Dim frmaddin As New Frm_Addin_Validation
        Current_Date = frmaddin.Expiry_Offline_Check_For_Date_format_License(Lang_Stored_Date)
        Return Current_Date
    End Function

    ''' <summary>
    ''' True when the current Windows identity is in the built-in Administrators role. Under User
    ''' Account Control, an unelevated process running under an administrator account gets False.
    ''' This matters because the activation steps write to HKEY_LOCAL_MACHINE.
    ''' </summary>
    Public Shared Function Check_for_admin_rights_for_Logged_In_user() As Boolean
        Dim identity = WindowsIdentity.GetCurrent
        Dim principal = New WindowsPrincipal(identity)
        Dim isElevated = principal.IsInRole(WindowsBuiltInRole.Administrator)
        If (isElevated = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the combined WPPS record from HKLM\Software\WinCAAT\Java. When this machine is
    ''' recognised by any one of MAC, CompID or FUID, it runs Validate_For_Tabs_enable for each
    ''' module whose flag is True. Both branches of Identify_Loc_Current_User open the same
    ''' HKEY_LOCAL_MACHINE key. Any other value leaves regKey Nothing, and the Close call ends the
    ''' method through the outer Catch.
    ''' </summary>
    Public Shared Sub Enable_Disable_eCAAT_TCAAT_eCTemplate_BI_TS_In_Addin(ByVal strMotherboardID As String, ByVal FUID As String, ByVal Mac_Add As String)
        Try
            Dim Check_ThreeModules_for_Customer As String = Nothing
            Dim chk_compid As String = Nothing
            Dim chk_FUID As String = Nothing
            Dim regKey As RegistryKey
            If Identify_Loc_Current_User = 0 Then
                regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
            ElseIf Identify_Loc_Current_User = 1 Then
                regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
            End If
            Try
                ' GetValue returns 0 for a missing value, which converts to "0". A failed read
                ' also yields that value, and either way the method ends before decryption.
                Check_ThreeModules_for_Customer = regKey.GetValue("WPPS", 0)
            Catch ex As Exception
                Check_ThreeModules_for_Customer = "0"
            End Try
            Try
                chk_compid = regKey.GetValue("CompID", 0)
                chk_compid = chk_compid.TrimEnd(" ")
            Catch ex As Exception
                chk_compid = ""
            End Try
            Try
                chk_FUID = regKey.GetValue("FUID", 0)
                chk_FUID = chk_FUID.TrimEnd(" ")
            Catch ex As Exception
                chk_FUID = ""
            End Try
            regKey.Close()
            If Check_ThreeModules_for_Customer = "0" Then
                Exit Sub
            End If
            Check_ThreeModules_for_Customer = DecryprJustMeBoth_Global(gWinPwd, Check_ThreeModules_for_Customer)
            Dim AppsArr As String() = Check_ThreeModules_for_Customer.Split("@")
            Check_ThreeModules_for_Customer = AppsArr(1).ToString
            Dim Disable_apps_based_Flag As String() = Check_ThreeModules_for_Customer.Split(",")
            ' The match is case-insensitive and any single hit is enough. CompID and FUID are
            ' compared exactly as stored in the registry, so the arguments must be in that same
            ' stored form. The MAC is compared with the prefix of the decrypted WPPS.
            If LCase(AppsArr(0).ToString) = LCase(Mac_Add.ToString) Or LCase(chk_compid) = LCase(strMotherboardID) Or LCase(FUID) = LCase(chk_FUID) Then
                ' Flag positions follow the order Create_Java_Details_In_Registry_and_Treedb_file
                ' writes: 0 eCAAT, 1 TCAAT, 2 eCTemplate, 3 eCAAT BI, 4 eCAAT TS. A flag counts
                ' only when its text is exactly True.
                If Disable_apps_based_Flag(0) = "True" Then
                    If Validate_For_Tabs_enable(0, strMotherboardID, Check_ThreeModules_for_Customer, FUID) = False Then
                    Else
                    End If
                Else
                End If
                If Disable_apps_based_Flag(1) = "True" Then
                    If Validate_For_Tabs_enable(1, strMotherboardID, Check_ThreeModules_for_Customer, FUID) = False Then
                    Else
                    End If
                Else
                End If
                If Disable_apps_based_Flag(2) = "True" Then
                    If Validate_For_Tabs_enable(2, strMotherboardID, Check_ThreeModules_for_Customer, FUID) = False Then
                    Else
                    End If
                Else
                End If
                If Disable_apps_based_Flag(3) = "True" Then
                    If Validate_For_Tabs_enable(3, strMotherboardID, Check_ThreeModules_for_Customer, FUID) = False Then
                    Else
                    End If
                Else
                End If
                If Disable_apps_based_Flag(4) = "True" Then
                    If Validate_For_Tabs_enable(4, strMotherboardID, Check_ThreeModules_for_Customer, FUID) = False Then
                    Else
                    End If
                Else
                End If
                Try
                    ' A sixth flag is checked as application type 5 only when present; the
                    ' five-flag records built in this class never contain one.
                    If Disable_apps_based_Flag.Length > 5 Then
                        If Disable_apps_based_Flag(5) = "True" Then
                            If Validate_For_Tabs_enable(5, strMotherboardID, Check_ThreeModules_for_Customer, FUID) = False Then
                            Else
                            End If
                        Else
                        End If
                    Else
                    End If
                Catch ex As Exception
                End Try
            Else
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when three things hold: the module's subkey holds CompID and FUID equal to
    ''' the given values, its marker decrypts to that module's _Active text, and its KLID decrypts
    ''' to zero or more. Application_Type picks the subkey under Software\WinCAAT: 0 Java_e, 1
    ''' Java_T, 2 Java_CE, 3 Java_IB, 4 Java_ST, 5 Java_CT. It reads HKEY_CURRENT_USER when
    ''' Identify_Loc_Current_User is 0 and HKEY_LOCAL_MACHINE when it is 1. Any exception, a missing
    ''' key, or a type outside 0 to 5 (MainSubID stays Nothing and the open throws) gives False.
    ''' </summary>
    Public Shared Function Validate_For_Tabs_enable(ByVal Application_Type As Integer, ByVal MotherBoard_ID As String, ByVal WPPS As String, ByVal ProcessorID As String) As Boolean
        Dim MainSubID As String = Nothing
        If Application_Type = 0 Then    'For eCAAT
            MainSubID = "Software\WinCAAT\Java_e"
        ElseIf Application_Type = 1 Then ' For TCAAT
            MainSubID = "Software\WinCAAT\Java_T"
        ElseIf Application_Type = 2 Then  'For eCTemplate
            MainSubID = "Software\WinCAAT\Java_CE"
        ElseIf Application_Type = 3 Then  'For eCAAT BI
            MainSubID = "Software\WinCAAT\Java_IB"
        ElseIf Application_Type = 4 Then  'For eCAAT TS
            MainSubID = "Software\WinCAAT\Java_ST"
        ElseIf Application_Type = 5 Then  'For TCaat Template
            MainSubID = "Software\WinCAAT\Java_CT"
        End If
        Dim regKey As RegistryKey
        Dim tempSysID As String = Nothing
        Dim tempProcID As String = Nothing
        Dim KillLogicval As Integer = 0
        Try
            If Identify_Loc_Current_User = 0 Then
                regKey = Registry.CurrentUser.OpenSubKey(MainSubID, False)
            ElseIf Identify_Loc_Current_User = 1 Then
                regKey = Registry.LocalMachine.OpenSubKey(MainSubID, False)
            End If
            Try
                ' CompID and FUID are trimmed at the end only and compared case-sensitively with
                ' the arguments. A missing value becomes "0" through the GetValue default and so
                ' fails the match.
                tempSysID = regKey.GetValue("CompID", 0)
                tempSysID = tempSysID.TrimEnd(" ")
            Catch ex As Exception
                tempSysID = ""
            End Try
            Try
                tempProcID = regKey.GetValue("FUID", 0)
                tempProcID = tempProcID.TrimEnd(" ")
            Catch ex As Exception
                tempProcID = ""
            End Try
            regKey.Close()
            If (MotherBoard_ID = tempSysID) And (ProcessorID = tempProcID) Then
                If Application_Type = 0 Then    'For eCAAT
                    Try
                        MainSubID = "Software\WinCAAT\Java_e"
                        Dim MainSys_SID As String = Nothing
                        If Identify_Loc_Current_User = 0 Then
                            regKey = Registry.CurrentUser.OpenSubKey(MainSubID, False)
                        ElseIf Identify_Loc_Current_User = 1 Then
                            regKey = Registry.LocalMachine.OpenSubKey(MainSubID, False)
                        End If
                        MainSys_SID = regKey.GetValue("MAINSID", 0)
                        ' KLID decrypts to the day count stored at activation. CInt of non-numeric
                        ' text throws, and the Catch returns False. A stored 12 passes; a stored
                        ' -1 fails.
                        KillLogicval = CInt(DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("KLID", 0)))
                        regKey.Close()
                        MainSys_SID = DecryprJustMeBoth_Global(gWinPwd, MainSys_SID)
                        If Not (MainSys_SID = Nothing) Then
                            ' The marker comparison is exact and case-sensitive.
                            If MainSys_SID = "eCAAT_Active" And KillLogicval >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                End If
                If Application_Type = 1 Then    'For TCAAT
                    Try
                        MainSubID = "Software\WinCAAT\Java_T"
                        Dim MainSys_SID As String = Nothing
                        If Identify_Loc_Current_User = 0 Then
                            regKey = Registry.CurrentUser.OpenSubKey(MainSubID, False)
                        ElseIf Identify_Loc_Current_User = 1 Then
                            regKey = Registry.LocalMachine.OpenSubKey(MainSubID, False)
                        End If
                        ' Type 1 reads its marker from TMAID and expects TCAAT_Active, the pair
                        ' the TCAAT activation step writes.
                        MainSys_SID = regKey.GetValue("TMAID", 0)
                        KillLogicval = CInt(DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("KLID", 0)))
                        regKey.Close()
                        MainSys_SID = DecryprJustMeBoth_Global(gWinPwd, MainSys_SID)
                        If Not (MainSys_SID = Nothing) Then
                            If MainSys_SID = "TCAAT_Active" And KillLogicval >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                End If
                If Application_Type = 2 Then  'For eCTemplate
                    Try
                        MainSubID = "Software\WinCAAT\Java_CE"
                        Dim MainSys_SID As String = Nothing
                        If Identify_Loc_Current_User = 0 Then
                            regKey = Registry.CurrentUser.OpenSubKey(MainSubID, False)
                        ElseIf Identify_Loc_Current_User = 1 Then
                            regKey = Registry.LocalMachine.OpenSubKey(MainSubID, False)
                        End If
                        MainSys_SID = regKey.GetValue("eCTAID", 0)
                        KillLogicval = CInt(DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("KLID", 0)))
                        regKey.Close()
                        MainSys_SID = DecryprJustMeBoth_Global(gWinPwd, MainSys_SID)
                        If Not (MainSys_SID = Nothing) Then
                            If MainSys_SID = "eCTemplate_Active" And KillLogicval >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                End If
                If Application_Type = 3 Then  'For eCAAT BI
                    Try
                        MainSubID = "Software\WinCAAT\Java_IB"
                        Dim MainSys_SID As String = Nothing
                        If Identify_Loc_Current_User = 0 Then
                            regKey = Registry.CurrentUser.OpenSubKey(MainSubID, False)
                        ElseIf Identify_Loc_Current_User = 1 Then
                            regKey = Registry.LocalMachine.OpenSubKey(MainSubID, False)
                        End If
                        MainSys_SID = regKey.GetValue("TBISID", 0)
                        KillLogicval = CInt(DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("KLID", 0)))
                        regKey.Close()
                        MainSys_SID = DecryprJustMeBoth_Global(gWinPwd, MainSys_SID)
                        If Not (MainSys_SID = Nothing) Then
                            If MainSys_SID = "eCAATBI_Active" And KillLogicval >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                End If
                If Application_Type = 4 Then  'For eCAAT TS
                    Try
                        MainSubID = "Software\WinCAAT\Java_ST"
                        Dim MainSys_SID As String = Nothing
                        If Identify_Loc_Current_User = 0 Then
                            regKey = Registry.CurrentUser.OpenSubKey(MainSubID, False)
                        ElseIf Identify_Loc_Current_User = 1 Then
                            regKey = Registry.LocalMachine.OpenSubKey(MainSubID, False)
                        End If
                        MainSys_SID = regKey.GetValue("TTSID", 0)
                        KillLogicval = CInt(DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("KLID", 0)))
                        regKey.Close()
                        MainSys_SID = DecryprJustMeBoth_Global(gWinPwd, MainSys_SID)
                        If Not (MainSys_SID = Nothing) Then
                            If MainSys_SID = "eCAATTS_Active" And KillLogicval >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                End If
                ' Type 5 uses subkey Java_CT, value TCTAID and marker TCTemplate_Active, none of
                ' which the activation steps in this class write.
                If Application_Type = 5 Then  'For TCaat Template
                    Try
                        MainSubID = "Software\WinCAAT\Java_CT"
                        Dim MainSys_SID As String = Nothing
                        If Identify_Loc_Current_User = 0 Then
                            regKey = Registry.CurrentUser.OpenSubKey(MainSubID, False)
                        ElseIf Identify_Loc_Current_User = 1 Then
                            regKey = Registry.LocalMachine.OpenSubKey(MainSubID, False)
                        End If
                        MainSys_SID = regKey.GetValue("TCTAID", 0)
                        KillLogicval = CInt(DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("KLID", 0)))
                        regKey.Close()
                        MainSys_SID = DecryprJustMeBoth_Global(gWinPwd, MainSys_SID)
                        If Not (MainSys_SID = Nothing) Then
                            If MainSys_SID = "TCTemplate_Active" And KillLogicval >= 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    Catch ex As Exception
                        Return False
                    End Try
                End If
            Else
                ' Reached when either hardware value differs from the stored one; no marker is
                ' read in that case.
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies five values (UserSettings, operatingsystem, GUID, WPPS and UType) from
    ''' HKLM\Software\WinCAAT\Java to the same path under HKEY_CURRENT_USER, creating the user key
    ''' if needed. Values are read as strings and written back as strings. A missing source key
    ''' makes the first read throw, and a missing value makes its SetValue throw. The Catch then
    ''' ends the copy, possibly after some values were already written.
    ''' </summary>
    Public Shared Sub CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
        Dim MainSubID As String = "WinCAAT\Java"
        Try
            Dim MicrosoftWave3XL_SubKey As String = "WinCAAT\Java"
            Dim regKey1 As RegistryKey
            ' LocalMachine 
            regKey1 = Registry.LocalMachine.OpenSubKey("Software\" & MicrosoftWave3XL_SubKey, False)
            Dim UserSettings As String = regKey1.GetValue("UserSettings")
            Dim operatingsystem As String = regKey1.GetValue("operatingsystem")
            Dim GUID As String = regKey1.GetValue("GUID")
            Dim WPPS As String = regKey1.GetValue("WPPS")
            Dim UType As String = regKey1.GetValue("UType")
            regKey1.Close()
            regKey1 = Registry.CurrentUser.CreateSubKey("Software\" & MainSubID)
            regKey1.SetValue("UserSettings", UserSettings)
            regKey1.SetValue("operatingsystem", operatingsystem)
            regKey1.SetValue("GUID", GUID)
            regKey1.SetValue("WPPS", WPPS)
            regKey1.SetValue("UType", UType)
            regKey1.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets Password_Reset_Status to 1 on the SerialNoKey_MST_New_Logic row matching both the
    ''' e-mail and the serial. On the CRM database this goes through a parameterised command; on the
    ''' alternate database it goes through a literal query with quotes escaped by Sql_Safe_Text.
    ''' Every failure is swallowed.
    ''' </summary>
    Public Shared Sub Update_Password_Status_In_SerialKeyMaster_Table(ByVal Reg_EmailID As String, ByVal Reg_SerialNo As String)
        Try
            Using CRM_Connection As New SqlClient.SqlConnection(CRM_Connection_String)
                CRM_Connection.Open()
                Dim QueryString As String = Nothing
                QueryString = " Update SerialNoKey_MST_New_Logic set Password_Reset_Status = 1 where Reg_EmailID = @0 and Generated_SerialNo = @1 "
                Using sqlCmd As New SqlClient.SqlCommand
                    sqlCmd.Connection = CRM_Connection
                    sqlCmd.CommandText = QueryString
                    sqlCmd.Parameters.AddWithValue("@0", Reg_EmailID)
                    sqlCmd.Parameters.AddWithValue("@1", Reg_SerialNo)
                    sqlCmd.ExecuteNonQuery()
                    sqlCmd.Cancel()
                End Using
                Try
                    QueryString = "Update [SerialNoKey_MST_New_Logic] set Password_Reset_Status = 1 where Reg_EmailID = '" & Sql_Safe_Text(Reg_EmailID) & "' and Generated_SerialNo = '" & Sql_Safe_Text(Reg_SerialNo) & "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(QueryString, "SerialNoKey_MST_New_Logic", False)
                Catch ex As Exception
                End Try
                CRM_Connection.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal; for example,
    ''' it's becomes it''s.
    ''' </summary>
    Private Shared Function Sql_Safe_Text(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' Holds a day, month and year as text. The activation steps first fill it with plain numbers,
    ''' then replace each field in place with its encrypted form.
    ''' </summary>
    Private Structure CurrentDate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure

End Class
End Namespace
