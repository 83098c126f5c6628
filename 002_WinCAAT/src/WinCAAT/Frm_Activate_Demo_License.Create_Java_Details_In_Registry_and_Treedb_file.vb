' Records which products are activated and refreshes their help files. The activation routine
' reads the encrypted product-flag list already stored under Software\WinCAAT\Java and merges in
' the newly activated product names. It then writes the encrypted record, hardware identifiers and
' the current date back to that key, and mirrors the record into the Java table of the tree
' database. The background worker fetches the latest help-file build names from the CRM SQL
' server, downloads help files for products whose registry flags are set, and stores each version
' under HKLM. UserType picks the registry hive, gWinPwd is the key for every encrypt/decrypt call,
' and Java_Registry_Available decides between update and create paths.
Imports System.Data
Imports System.Management
Imports Microsoft.VisualBasic
Imports System.DirectoryServices
Imports Microsoft.Win32
Imports System
Imports System.Net.NetworkInformation
Imports System.IO
Imports System.Net.Mail
Imports System.ComponentModel
Imports SelveTec.PRISAREX_PF.Core.Configuration

Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the stored record as "&lt;MAC&gt;@&lt;thirteen comma-separated flags&gt;", encrypts
    ''' it, and writes it together with hardware IDs to the registry and the tree database. Flags
    ''' already stored are kept True and flags named in WPPS_2_Activate are set True; no flag is
    ''' ever cleared here.
    ''' </summary>
    Private Sub Create_Java_Details_In_Registry_and_Treedb_file(ByVal WPPS_2_Activate As ArrayList)
        ' Each Boolean maps to one fixed position in the stored flag list. The order declared here
        ' and below is the order used for both reading and writing.
        Dim javae, javaT, javaCE, javaIB, javaST, javaCT As Boolean
        javae = False
        javaT = False
        javaCE = False
        javaIB = False
        javaST = False
        javaCT = False
        Dim javaGSTCAAT, javaL, javaP, javaCEP, javaCTP, javaSC, javaGST As Boolean
        javaGSTCAAT = False
        javaL = False
        javaP = False
        javaCEP = False
        javaCTP = False
        javaSC = False
        javaGST = False
        Dim WPPS As String = Nothing
        Dim WPPS_java_Decrypt As String = Nothing
        Try
            ' Previous flags are read only when the Java key already exists, so a new activation
            ' adds to earlier ones instead of replacing them.
            If Java_Registry_Available = True Then
                Dim Java_Key As RegistryKey = Nothing
                ' "0" selects the per-user hive and "1" the machine hive. Any other value leaves
                ' Java_Key as Nothing, so GetValue throws, the outer Catch skips the merge, and
                ' all flags start False.
                If UserType = "0" Then
                    Java_Key = Registry.CurrentUser.OpenSubKey("Software", True)
                    Java_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", True)
                ElseIf UserType = "1" Then
                    Java_Key = Registry.LocalMachine.OpenSubKey("Software", True)
                    Java_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", True)
                End If
                ' The decrypted text has the form "<MAC>@<flags>", so element 1 after splitting on
                ' "@" is the comma-separated flag list.
                WPPS_java_Decrypt = DecryprJustMeBoth(gWinPwd, Java_Key.GetValue("WPPS"))
                Dim Java_Split() As String = WPPS_java_Decrypt.Split("@")
                Dim Java_Demo_deci() As String

                Java_Demo_deci = Java_Split(1).Split(",")
                ' CBool parses the stored "True"/"False" text. For example, "True,False,..." sets
                ' only javae here.
                If CBool(Java_Demo_deci(0).ToString) = True Then javae = True
                If CBool(Java_Demo_deci(1).ToString) = True Then javaT = True
                If CBool(Java_Demo_deci(2).ToString) = True Then javaCE = True
                If CBool(Java_Demo_deci(3).ToString) = True Then javaIB = True
                If CBool(Java_Demo_deci(4).ToString) = True Then javaST = True
                If CBool(Java_Demo_deci(5).ToString) = True Then javaCT = True
                'SCAAT
                If CBool(Java_Demo_deci(6).ToString) = True Then javaGSTCAAT = True

                ' Positions 7 to 12 get their own Try. A stored list with only seven entries
                ' throws on index 7, which leaves the remaining flags False while keeping the
                ' seven already read.
                Try
                    If CBool(Java_Demo_deci(7).ToString) = True Then javaL = True
                    If CBool(Java_Demo_deci(8).ToString) = True Then javaP = True
                    If CBool(Java_Demo_deci(9).ToString) = True Then javaCEP = True
                    If CBool(Java_Demo_deci(10).ToString) = True Then javaCTP = True
                    If CBool(Java_Demo_deci(11).ToString) = True Then javaSC = True
                    If CBool(Java_Demo_deci(12).ToString) = True Then javaGST = True
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

        End Try
        ' Names are compared case-insensitively by lower-casing both sides. Unrecognised names are
        ' ignored, and a duplicate name simply sets the same flag True again.
        For WPPS_Activation_Length = 0 To WPPS_2_Activate.Count - 1
            If LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("eCAAT") Then
                javae = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("TCAAT") Then
                javaT = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("eCTemplate") Then
                javaCE = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("eCAAT BI") Then
                javaIB = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("eCAAT TS") Then
                javaST = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("TCTemplate") Then
                javaCT = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("sCAAT") Then
                javaGSTCAAT = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("eCAAT_Pro") Then
                javaL = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("TCAAT_Pro") Then
                javaP = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("eCTemplate_Pro") Then
                javaCEP = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("TCTemplate_Pro") Then
                javaCTP = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("SCTemplate") Then
                javaSC = True
            ElseIf LCase(WPPS_2_Activate(WPPS_Activation_Length).ToString) = LCase("GSTCAAT") Then
                javaGST = True
            End If
        Next
        ' Concatenating a Boolean yields "True" or "False". For example, a first activation of
        ' only "TCAAT" gives
        ' "False,True,False,False,False,False,False,False,False,False,False,False,False".
        WPPS = CBool(javae) & "," & CBool(javaT) & "," & CBool(javaCE) & "," & CBool(javaIB) & "," & CBool(javaST) & "," & CBool(javaCT) & "," & CBool(javaGSTCAAT) & "," & CBool(javaL) & "," & CBool(javaP) & "," & CBool(javaCEP) & "," & CBool(javaCTP) & "," & CBool(javaSC) & "," & CBool(javaGST)
        Dim Mac_java As String = Nothing
        Try
            ' The MAC prefix ties the flag list to this machine before the whole string is
            ' encrypted with gWinPwd.
            Mac_java = System_MAC_Address & "@" & WPPS
            Mac_java = EncryptJustMeBoth(gWinPwd, Mac_java)
        Catch ex As Exception

        End Try
        Dim WID As String = Nothing
        Dim influ_id As String = "WinCAAT\Java"
        Dim CompID, FUID, RFID As String
        Dim Product_Key_WPPS_Java_Reg_Key As RegistryKey = Nothing
        ' If the key exists it is reopened writable. Otherwise CreateSubKey builds the nested
        ' WinCAAT\Java path under the writable Software key.
        If UserType = "0" Then
            Product_Key_WPPS_Java_Reg_Key = Registry.CurrentUser.OpenSubKey("Software", True)
            If Java_Registry_Available = True Then
                Product_Key_WPPS_Java_Reg_Key = Registry.CurrentUser.OpenSubKey("Software\" + influ_id, True)
            Else
                Product_Key_WPPS_Java_Reg_Key = Product_Key_WPPS_Java_Reg_Key.CreateSubKey(influ_id)
            End If

        ElseIf UserType = "1" Then
            Product_Key_WPPS_Java_Reg_Key = Registry.LocalMachine.OpenSubKey("Software", True)
            If Java_Registry_Available = True Then
                Product_Key_WPPS_Java_Reg_Key = Registry.LocalMachine.OpenSubKey("Software\" + influ_id, True)
            Else
                Product_Key_WPPS_Java_Reg_Key = Product_Key_WPPS_Java_Reg_Key.CreateSubKey(influ_id)
            End If
        End If
        ' Each hardware ID is encrypted separately. If reading or encrypting fails, a single space
        ' is stored, so the value name still exists in the key.
        Try
            CompID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
        Catch ex As Exception
            CompID = " "
        End Try
        Product_Key_WPPS_Java_Reg_Key.SetValue("CompID", CompID)
        Try
            FUID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString)
        Catch ex As Exception
            FUID = " "
        End Try
        Product_Key_WPPS_Java_Reg_Key.SetValue("FUID", FUID)
        Try
            RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            RFID = " "
        End Try
        Product_Key_WPPS_Java_Reg_Key.SetValue("RFID", RFID)
        Try
            ' Unlike CompID, FUID and RFID, this ID gets no fallback value when the lookup fails.
            WID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception

        End Try
        Product_Key_WPPS_Java_Reg_Key.SetValue("WID", WID)
        'enter key name and value for attribute
        Product_Key_WPPS_Java_Reg_Key.SetValue("KAID", "L23I56E467CV")
        ' Day, month and year are each encrypted and stored under the value names "UserSettings",
        ' "operatingsystem" and "GUID" respectively. Any reader must use the same mapping.
        Try
            Dim dtCurrent As CurrentDate
            dtCurrent.Day = System.DateTime.Now.Day.ToString()
            dtCurrent.Month = System.DateTime.Now.Month.ToString()
            dtCurrent.Year = System.DateTime.Now.Year.ToString()
            dtCurrent.Day = EncryptJustMeBoth(gWinPwd, dtCurrent.Day)
            dtCurrent.Month = EncryptJustMeBoth(gWinPwd, dtCurrent.Month)
            dtCurrent.Year = EncryptJustMeBoth(gWinPwd, dtCurrent.Year)

            Product_Key_WPPS_Java_Reg_Key.SetValue("UserSettings", dtCurrent.Day)
            Product_Key_WPPS_Java_Reg_Key.SetValue("operatingsystem", dtCurrent.Month)
            Product_Key_WPPS_Java_Reg_Key.SetValue("GUID", dtCurrent.Year)
        Catch ex As Exception

        End Try
        Try
            Product_Key_WPPS_Java_Reg_Key.SetValue("WPPS", Mac_java)
        Catch ex As Exception

        End Try
        Try
            ' DeleteValue throws when "END" is absent, and the empty Catch lets that case pass.
            Product_Key_WPPS_Java_Reg_Key.DeleteValue("END")
        Catch ex As Exception

        End Try
        ' UType records, in encrypted form, which hive the activation was written to.
        If UserType = "0" Then
            Product_Key_WPPS_Java_Reg_Key.SetValue("UType", EncryptJustMeBoth(gWinPwd, CStr(0)))
        ElseIf UserType = "1" Then
            Product_Key_WPPS_Java_Reg_Key.SetValue("UType", EncryptJustMeBoth(gWinPwd, CStr(1)))
        End If
        Dim Insert_java_Treedb As String = Nothing
        Try
            'Write the Registration Details to treedb File

            Using conn As OleDb.OleDbConnection = New OleDb.OleDbConnection(GetConnectionStringTree())
                conn.Open()
                ' If the registry key already existed, the matching row is assumed to exist and
                ' only its WPPS is updated, matched by CompID and WID. Otherwise a full row is
                ' inserted.
                If Java_Registry_Available = True Then
                    Insert_java_Treedb = "update [Java] set [WPPS] = ? where [CompID] = ? and [WID] = ? "
                Else
                    Insert_java_Treedb = "Insert into [JAVA] ([CompID],[FUID],[RFID],[WID],[WPPS]) values (?,?,?,?,?)"
                End If
                Using command As OleDb.OleDbCommand = New OleDb.OleDbCommand(Insert_java_Treedb, conn)
                    ' OleDb placeholders are positional "?", so the AddWithValue calls must follow
                    ' the placeholder order; the parameter names play no part in matching.
                    If Java_Registry_Available = True Then
                        command.Parameters.AddWithValue("@WPPS", Mac_java.ToString)
                        command.Parameters.AddWithValue("@CompID", CompID.Trim.ToString)
                        command.Parameters.AddWithValue("@WID", WID.Trim.ToString)
                    Else
                        command.Parameters.AddWithValue("@CompID", CompID.Trim.ToString)
                        command.Parameters.AddWithValue("@FUID", FUID.Trim.ToString)
                        command.Parameters.AddWithValue("@RFID", RFID.Trim.ToString)
                        command.Parameters.AddWithValue("@WID", WID.Trim.ToString)
                        command.Parameters.AddWithValue("@WPPS", Mac_java.ToString)
                    End If
                    command.ExecuteNonQuery()
                End Using
                conn.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker thread. It collects the latest help build names first, then
    ''' handles each product whose availability flag is set.
    ''' </summary>
    Private Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Called before any of the Java_*_Registry_Available flags below are tested.
        Check_Microsoft_Wave_3xl_SubKey_available()
        Dim Latest_build_version As New ArrayList
        Dim Help_version As String = Nothing
        Dim reader As SqlClient.SqlDataReader
        Using conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(CRM_Connection_String)
            conn.Open()
            ' Each UNION branch returns the maximum value of one help-file column, and the outer
            ' filter drops empty results. Entries are then matched by file name and split on "@"
            ' to obtain the version.
            Help_version = "select * from (  SELECT eCAAT_Chm as 'Latest_Builds' " _
                         + "FROM Server_setup_version where eCAAT_Chm =(select max(eCAAT_Chm) from Server_setup_version) " _
                         + " UNION ALL  SELECT TCAAT_Chm " _
                         + "FROM Server_setup_version  where TCAAT_Chm =(select max(TCAAT_Chm) from Server_setup_version) " _
                         + " UNION ALL  SELECT eCTemplate_chm FROM Server_setup_version " _
                         + " where eCTemplate_chm =(select max(eCTemplate_chm) from Server_setup_version) " _
                         + " UNION ALL  SELECT eCAAT_BI_Chm FROM Server_setup_version " _
                         + " where eCAAT_BI_Chm =(select max(eCAAT_BI_Chm) from Server_setup_version) " _
                         + " UNION ALL  SELECT eCAAT_TS_Chm FROM Server_setup_version " _
                         + " where eCAAT_TS_Chm =(select max(eCAAT_TS_Chm) from Server_setup_version) " _
                         + " UNION ALL  SELECT TCTemplate_chm FROM Server_setup_version " _
                         + " where TCTemplate_chm =(select max(TCTemplate_chm) from Server_setup_version) " _
                         + " UNION ALL  SELECT SCAAT_Chm FROM Server_setup_version " _
                         + " where SCAAT_Chm =(select max(SCAAT_Chm) from Server_setup_version) " _
                         + " ) as T where T.Latest_Builds <> ''"
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand(Help_version)
                command.Connection = conn
                reader = command.ExecuteReader()
                ' Only the first column is read, so the list holds one string per non-empty
                ' product entry.
                While reader.Read()
                    Latest_build_version.Add(reader(0).ToString)
                End While
                reader.Close()
            End Using
            conn.Close()
        End Using
        Dim Latest_Version() As String
        ' One Try covers all products, so an exception for one product stops processing of the
        ' products after it.
        Try
            If Java_e_Registry_Available = True Then
                Downloading_Help_From_Server("eCAAT.chm")
                For Help_file_Available = 0 To Latest_build_version.Count - 1
                    If Latest_build_version(Help_file_Available).ToString.Contains("eCAAT.chm@") = True Then
                        ' For example, an entry "eCAAT.chm@5" splits into {"eCAAT.chm", "5"}, and
                        ' element 1 ("5") is the version written to the registry.
                        Latest_Version = Latest_build_version(Help_file_Available).ToString.Split("@")
                        Exit For
                    End If
                Next

                ' The version is stored encrypted under HKLM\Software\WinCAAT\Java_e as value
                ' "eChm".
                If Latest_Version IsNot Nothing Then Updating_of_Latest_Version_Number_In_registry("Java_e", "eChm", Latest_Version(1))
            End If

            If Java_T_Registry_Available = True Then
                Downloading_Help_From_Server("TCAAT.chm")
                ' Reset so that a match found for an earlier product is not reused when this
                ' product has no entry.
                Latest_Version = Nothing
                For Help_file_Available = 0 To Latest_build_version.Count - 1
                    If Latest_build_version(Help_file_Available).ToString.Contains("TCAAT.chm") = True Then
                        Latest_Version = Latest_build_version(Help_file_Available).ToString.Split("@")
                        Exit For
                    End If
                Next
                If Latest_Version IsNot Nothing Then Updating_of_Latest_Version_Number_In_registry("Java_T", "TChm", Latest_Version(1))
            End If
            If Java_IB_Registry_Available = True Then
                Downloading_Help_From_Server("eCAAT_BI.chm")
                Latest_Version = Nothing
                For Help_file_Available = 0 To Latest_build_version.Count - 1
                    If Latest_build_version(Help_file_Available).ToString.Contains("eCAAT_BI.chm") = True Then
                        Latest_Version = Latest_build_version(Help_file_Available).ToString.Split("@")
                        Exit For
                    End If
                Next
                If Latest_Version IsNot Nothing Then Updating_of_Latest_Version_Number_In_registry("Java_IB", "IBChm", Latest_Version(1))
            End If
            If Java_ST_Registry_Available = True Then
                Downloading_Help_From_Server("eCAAT_TS.chm")
                Latest_Version = Nothing
                For Help_file_Available = 0 To Latest_build_version.Count - 1
                    If Latest_build_version(Help_file_Available).ToString.Contains("eCAAT_TS.chm") = True Then
                        Latest_Version = Latest_build_version(Help_file_Available).ToString.Split("@")
                        Exit For
                    End If
                Next
                If Latest_Version IsNot Nothing Then Updating_of_Latest_Version_Number_In_registry("Java_ST", "STChm", Latest_Version(1))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Downloads one help file by name from the setup server. Any failure, such as no network
    ''' access, is swallowed and the caller continues with the next product.
    ''' </summary>
    Private Sub Downloading_Help_From_Server(ByVal mychm_Name As String)
        Try
            If File.Exists(pfFolderPath & "\Prisarex\eCAAT\" & mychm_Name & "") Then
                File.Delete(pfFolderPath & "\Prisarex\eCAAT\" & mychm_Name & "")
                My.Computer.Network.DownloadFile("https://selvetec.example/setups/New/" & mychm_Name & "", "C:\ProgramData\PRISAREX\eCAAT\" & mychm_Name & "")
            Else
                My.Computer.Network.DownloadFile("https://selvetec.example/setups/New/" & mychm_Name & "", "C:\ProgramData\PRISAREX\eCAAT\" & mychm_Name & "")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Always writes to HKLM, whatever the UserType, storing the version encrypted with gWinPwd
    ''' under Software\WinCAAT\&lt;regkey_key_To_update&gt;. If the subkey is missing, OpenSubKey
    ''' returns Nothing, SetValue throws, and the Catch silently skips the update.
    ''' </summary>
    Private Sub Updating_of_Latest_Version_Number_In_registry(ByVal regkey_key_To_update As String, ByVal Key As String, ByVal version As String)
        Try
            Dim regkey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software", True)
            regkey.Close()
            regkey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\" & regkey_key_To_update, True)
            regkey.SetValue(Key, EncryptJustMeBoth(gWinPwd, version))
            regkey.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
