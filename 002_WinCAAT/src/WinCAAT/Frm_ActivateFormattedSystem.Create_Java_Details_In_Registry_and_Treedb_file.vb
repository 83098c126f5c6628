' Records which product modules are activated on this machine and refreshes help files for the
' activated ones. Create_Java_Details_In_Registry_and_Treedb_file merges the module flags already
' stored in the WinCAAT\Java registry key with the names the caller asks to activate. It writes
' the merged flags, encrypted hardware identifiers and the current date back to that key, then
' mirrors the record into the [Java] table of the OLE DB tree database. BackgroundWorker_DoWork
' reads the newest help-file builds from the SQL Server table Server_setup_version and, for each
' module whose registry flag is set, downloads its help file and stores its version number in the
' registry. Values are encrypted with EncryptJustMeBoth and gWinPwd before being written.
Imports System.Data.OleDb
Imports System.Data.SqlClient


Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits Form



    ''' <summary>
    ''' Activation only ever adds modules: every flag starts False and can only be switched to True,
    ''' either from the stored registry value or from a matching name in WPPS_2_Activate. UserType
    ''' "0" writes under the current user's hive and "1" under the local machine's.
    ''' </summary>
    Private Sub Create_Java_Details_In_Registry_and_Treedb_file(ByVal WPPS_2_Activate As ArrayList)

        ' The thirteen flags below form the comma list stored in the WPPS value, in this
        ' declaration order, so a flag's position is its index when the list is parsed back.
        Dim eCAAT As Boolean = False
        Dim TCAAT As Boolean = False
        Dim eCTTemplate As Boolean = False
        Dim BI_eCAAT As Boolean = False
        Dim TS_eCAAT As Boolean = False
        Dim TCTTemplate As Boolean = False
        Dim SCAAT As Boolean = False
        'New Stuff For JAVA created on  09/03/2021
        Dim ECAATPro As Boolean = False
        Dim TCAATPro As Boolean = False
        Dim ECTTemplatePro As Boolean = False
        Dim TCTTemplatePro As Boolean = False
        Dim SCTemplate As Boolean = False
        Dim GSTCAAT As Boolean = False
        Dim WPPSCODING As String = Nothing


        Dim DecodedString As String = Nothing



        Try
            If Java_Registry_Available = True Then

                Dim REG As Microsoft.Win32.RegistryKey
                ' Only the second OpenSubKey result is kept, so REG ends up as
                ' Software\WinCAAT\Java in the hive chosen by UserType.
                If UserType = "0" Then
                    REG = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                    REG = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", True)
                ElseIf UserType = "1" Then

                    REG = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)

                    REG = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", True)
                End If

                ' The decrypted value has the form "<MAC>@<flag>,<flag>,...". Only the part after
                ' the first "@" is parsed, and each field is expected to be "True" or "False" so
                ' that CBool can read it.
                DecodedString = DecryprJustMeBoth(gWinPwd, REG.GetValue("WPPS"))
                Dim WPPS As String() = DecodedString.Split("@")
                Dim Java As String() = WPPS(1).Split(",")
                If CBool(Java(0).ToString) Then
                    eCAAT = True
                End If
                If CBool(Java(1).ToString) Then
                    TCAAT = True
                End If
                If CBool(Java(2).ToString) Then
                    eCTTemplate = True
                End If
                If CBool(Java(3).ToString) Then
                    BI_eCAAT = True
                End If
                If CBool(Java(4).ToString) Then
                    TS_eCAAT = True
                End If
                If CBool(Java(5).ToString) Then
                    TCTTemplate = True
                End If
                If CBool(Java(6).ToString) Then
                    SCAAT = True
                End If
                'New Stuff For JAVA
                Try
                    If CBool(Java(7).ToString) Then
                        ECAATPro = True
                    End If
                    If CBool(Java(8).ToString) Then
                        TCAATPro = True
                    End If
                    If CBool(Java(9).ToString) Then
                        ECTTemplatePro = True
                    End If
                    If CBool(Java(10).ToString) Then
                        TCTTemplatePro = True
                    End If
                    If CBool(Java(11).ToString) Then
                        SCTemplate = True
                    End If
                    If CBool(Java(12).ToString) Then
                        GSTCAAT = True
                    End If

                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception
        End Try

        ' Names are compared case-insensitively through LCase. Unknown names are ignored, and a
        ' repeated name just sets the same flag again.
        For i As Integer = 0 To WPPS_2_Activate.Count - 1
            If LCase(WPPS_2_Activate.Item(i).ToString) = LCase("eCAAT") Then
                eCAAT = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("TCAAT") Then
                TCAAT = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("eCTemplate") Then
                eCTTemplate = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("eCAAT BI") Then
                BI_eCAAT = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("eCAAT TS") Then
                TS_eCAAT = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("TCTemplate") Then
                TCTTemplate = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("sCAAT") Then
                SCAAT = True
                'New Java Functionality
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("eCAAT_Pro") Then
                ECAATPro = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("TCAAT_Pro") Then
                TCAATPro = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("eCTemplate_Pro") Then
                ECTTemplatePro = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("TCTemplate_Pro") Then
                TCTTemplatePro = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("SCTemplate") Then
                SCTemplate = True
            ElseIf LCase(WPPS_2_Activate.Item(i).ToString) = LCase("GSTCAAT") Then
                GSTCAAT = True

            End If
        Next

        ' Concatenating Booleans yields "True"/"False". For example, activating only "TCAAT" and
        ' "eCAAT_Pro" with no stored value gives
        ' "False,True,False,False,False,False,False,True,False,False,False,False,False", which
        ' CBool reads back at the next activation.
        WPPSCODING = eCAAT & "," & TCAAT & "," & eCTTemplate & "," & BI_eCAAT & "," & TS_eCAAT & "," & TCTTemplate & "," & SCAAT & "," & ECAATPro & "," & TCAATPro & "," & ECTTemplatePro & "," & TCTTemplatePro & "," & SCTemplate & "," & GSTCAAT
        Dim encode As String = Nothing

        Try
            ' Prefixing System_MAC_Address and "@" recreates the layout that the parsing above
            ' splits on.
            encode = System_MAC_Address & "@" & WPPSCODING
            encode = EncryptJustMeBoth(gWinPwd, encode)
        Catch ex As Exception

        End Try

        Dim CompID As String
        Dim FUID As String
        Dim RFID As String
        Dim WID As String = Nothing
        Dim KeyPath As String = "WinCAAT\Java"

        ' If the Java key was not found earlier, CreateSubKey builds WinCAAT\Java under the
        ' writable Software key; otherwise the existing key is opened for writing.
        Dim writekey_WPPS_Reg As Microsoft.Win32.RegistryKey
        If UserType = "0" Then
            writekey_WPPS_Reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
            If Java_Registry_Available = True Then
                writekey_WPPS_Reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & KeyPath, True)
            Else
                writekey_WPPS_Reg = writekey_WPPS_Reg.CreateSubKey(KeyPath)
            End If

        ElseIf UserType = "1" Then
            writekey_WPPS_Reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            If Java_Registry_Available = True Then
                writekey_WPPS_Reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & KeyPath, True)
            Else
                writekey_WPPS_Reg = writekey_WPPS_Reg.CreateSubKey(KeyPath)
            End If

        End If

        Try
            ' Each identifier is encrypted before storage. If a lookup fails, CompID, FUID and
            ' RFID fall back to a single unencrypted space, while WID keeps its initial Nothing.
            CompID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
        Catch ex As Exception
            CompID = " "
        End Try
        writekey_WPPS_Reg.SetValue("CompID", CompID)

        Try
            FUID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
        Catch ex As Exception
            FUID = " "

        End Try
        writekey_WPPS_Reg.SetValue("FUID", FUID)

        Try
            RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch ex As Exception
            RFID = " "

        End Try
        writekey_WPPS_Reg.SetValue("RFID", RFID)

        Try
            WID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim().ToString())

        Catch ex As Exception

        End Try
        writekey_WPPS_Reg.SetValue("WID", WID)

        writekey_WPPS_Reg.SetValue("KAID", "L23I56E467CV")

        Try
            ' Day, month and year are stored without zero padding (5 March gives "5" and "3") and
            ' are each encrypted separately under the three value names below.
            Dim Today_Date As CurrentDate
            With Today_Date
                .Day = Date.Now.Day.ToString()
                .Month = Date.Now.Month.ToString()
                .Year = Date.Now.Year.ToString()
                .Day = EncryptJustMeBoth(gWinPwd, .Day)
                .Month = EncryptJustMeBoth(gWinPwd, .Month)
                .Year = EncryptJustMeBoth(gWinPwd, .Year)

                writekey_WPPS_Reg.SetValue("UserSettings", .Day)

                writekey_WPPS_Reg.SetValue("operatingsystem", .Month)

                writekey_WPPS_Reg.SetValue("GUID", .Year)
            End With
        Catch ex As Exception
        End Try
        Try
            writekey_WPPS_Reg.SetValue("WPPS", encode)
        Catch ex As Exception

        End Try
        Try
            ' This DeleteValue overload raises an error when "END" is absent, so the Catch makes
            ' the removal a no-op in that case.
            writekey_WPPS_Reg.DeleteValue("END")
        Catch ex As Exception

        End Try

        If UserType = "0" Then
            ' UType records, in encrypted form, which hive the activation was written to, using
            ' the same 0/1 codes as UserType.
            writekey_WPPS_Reg.SetValue("UType", EncryptJustMeBoth(gWinPwd, 0))
        ElseIf UserType = "1" Then
            writekey_WPPS_Reg.SetValue("UType", EncryptJustMeBoth(gWinPwd, 1))
        End If


        Dim Java_Assigned_version As String = Nothing


        '>>++++++++++ Sql Connection Open +++++++++<<
        Try

            Using conn As OleDbConnection = New OleDbConnection(GetConnectionStringTree)
                conn.Open()
                ' The branch reuses the flag read at the start of the method. An existing registry
                ' record updates the row matched by CompID and WID, while a first activation
                ' inserts a new row.
                If Java_Registry_Available = True Then
                    Java_Assigned_version = "update [Java] set [WPPS] = ? where [CompID] = ? and [WID] = ? "
                Else
                    Java_Assigned_version = "Insert into [JAVA] ([CompID],[FUID],[RFID],[WID],[WPPS]) values (?,?,?,?,?)"
                End If

                '>>++++++++++ Execute the Command +++++++++<<
                Using command As OleDbCommand = New OleDbCommand(Java_Assigned_version, conn)
                    ' OLE DB binds "?" placeholders by position, not by name, so the AddWithValue
                    ' calls must stay in the same order as the placeholders in each statement.
                    If Java_Registry_Available = True Then
                        command.Parameters.AddWithValue("@WPPS", encode.ToString())
                        command.Parameters.AddWithValue("@CompID", CompID.Trim().ToString())
                        command.Parameters.AddWithValue("@WID", WID.Trim().ToString())
                    Else
                        command.Parameters.AddWithValue("@CompID", CompID.Trim().ToString())
                        command.Parameters.AddWithValue("@FUID", FUID.Trim().ToString())
                        command.Parameters.AddWithValue("@RFID", RFID.Trim().ToString())
                        command.Parameters.AddWithValue("@WID", WID.Trim().ToString())
                        command.Parameters.AddWithValue("@WPPS", encode.ToString())
                    End If
                    command.ExecuteNonQuery()

                End Using

                '>>++++++++++ Close the Connection +++++++++<<
                conn.Close()
            End Using
        Catch ex As Exception

        End Try
        Exit Sub

    End Sub
    ''' <summary>
    ''' Runs on the BackgroundWorker's thread. Check_Microsoft_Wave_3xl_SubKey_available is called
    ''' before the Java_*_Registry_Available flags below are tested.
    ''' </summary>
    Private Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Check_Microsoft_Wave_3xl_SubKey_available()
        Dim Latest_Version As ArrayList = New ArrayList
        Dim sqlQuery As String = Nothing

        Dim reader As SqlDataReader


        Using connection As New SqlConnection(CRM_Connection_String)

            connection.Open()
            ' For each of seven help-file columns, the query selects the rows holding that
            ' column's maximum value, unions them, and drops empty strings. Ties return duplicate
            ' rows, and only the first match per module is used below.
            sqlQuery = "select * from (  SELECT eCAAT_Chm as 'Latest_Builds' FROM Server_setup_version where eCAAT_Chm =(select max(eCAAT_Chm) from Server_setup_version)  UNION ALL  SELECT TCAAT_Chm FROM Server_setup_version  where TCAAT_Chm =(select max(TCAAT_Chm) from Server_setup_version)  UNION ALL  SELECT eCTemplate_chm FROM Server_setup_version  where eCTemplate_chm =(select max(eCTemplate_chm) from Server_setup_version)  UNION ALL  SELECT eCAAT_BI_Chm FROM Server_setup_version  where eCAAT_BI_Chm =(select max(eCAAT_BI_Chm) from Server_setup_version)  UNION ALL  SELECT eCAAT_TS_Chm FROM Server_setup_version  where eCAAT_TS_Chm =(select max(eCAAT_TS_Chm) from Server_setup_version)  UNION ALL  SELECT TCTemplate_chm FROM Server_setup_version  where TCTemplate_chm =(select max(TCTemplate_chm) from Server_setup_version)  UNION ALL  SELECT SCAAT_Chm FROM Server_setup_version  where SCAAT_Chm =(select max(SCAAT_Chm) from Server_setup_version)  ) as T where T.Latest_Builds <> ''"

            Using command As New SqlCommand(sqlQuery)
                command.Connection = connection

                reader = command.ExecuteReader

                While reader.Read()

                    Latest_Version.Add(reader.Item(0).ToString)

                End While


                reader.Close()

            End Using
            connection.Close()

        End Using

        'For Java
        Dim add_name_version() As String

        Try


            If Java_e_Registry_Available = True Then

                Call Downloading_Help_From_Server("eCAAT.chm")

                For i As Integer = 0 To Latest_Version.Count - 1

                    If LCase(Latest_Version.Item(i).ToString).Contains("ecaat.chm@") Then
                        add_name_version = Latest_Version.Item(i).ToString.Split("@")
                        Exit For
                    End If

                Next

                ' If no row matched, add_name_version is Nothing and the version update is skipped.
                ' The modules after this one are still processed.
                If add_name_version IsNot Nothing Then
                    Call Updating_of_Latest_Version_Number_In_registry("Java_e", "eChm", add_name_version(1))
                End If

            End If

            If Java_T_Registry_Available = True Then

                Call Downloading_Help_From_Server("TCAAT.chm")
                ' Resetting the array stops a match left over from a previous module being written
                ' under this module's key.
                add_name_version = Nothing

                For i As Integer = 0 To Latest_Version.Count - 1

                    ' This search does not require "@". A matching entry without "@" makes index 1
                    ' throw, and the outer Catch then ends all remaining module checks.
                    If LCase(Latest_Version.Item(i).ToString).Contains("tcaat.chm") Then
                        add_name_version = Latest_Version.Item(i).ToString.Split("@")
                        Exit For
                    End If

                Next

                If add_name_version IsNot Nothing Then
                    Call Updating_of_Latest_Version_Number_In_registry("Java_T", "TChm", add_name_version(1))
                End If

            End If

            If Java_CE_Registry_Available = True Then

            End If

            If Java_IB_Registry_Available = True Then

                Call Downloading_Help_From_Server("eCAAT_BI.chm")
                add_name_version = Nothing

                For i As Integer = 0 To Latest_Version.Count - 1

                    If LCase(Latest_Version.Item(i).ToString).Contains("ecaat_bi.chm") Then
                        add_name_version = Latest_Version.Item(i).ToString.Split("@")
                        Exit For
                    End If

                Next

                If add_name_version IsNot Nothing Then
                    Call Updating_of_Latest_Version_Number_In_registry("Java_IB", "IBChm", add_name_version(1))
                End If

            End If


            If Java_ST_Registry_Available = True Then

                Call Downloading_Help_From_Server("eCAAT_TS.chm")
                add_name_version = Nothing

                For i As Integer = 0 To Latest_Version.Count - 1

                    If LCase(Latest_Version.Item(i).ToString).Contains("ecaat_ts.chm") Then
                        add_name_version = Latest_Version.Item(i).ToString.Split("@")
                        Exit For
                    End If

                Next

                If add_name_version IsNot Nothing Then
                    Call Updating_of_Latest_Version_Number_In_registry("Java_ST", "STChm", add_name_version(1))
                End If

            End If

            If Java_CT_Registry_Available = True Then


            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Download failures are swallowed, so the caller goes on to update the version number even
    ''' when no file arrived.
    ''' </summary>
    Private Sub Downloading_Help_From_Server(ByVal mychm_Name As String)

        Try
            ' The existing copy is deleted first because this DownloadFile overload raises an
            ' error rather than overwrite an existing file. Both branches download to the same
            ' fixed ProgramData path.
            If System.IO.File.Exists(pfFolderPath & "\Prisarex\eCAAT\" & mychm_Name & "") Then

                System.IO.File.Delete(pfFolderPath & "\Prisarex\eCAAT\" & mychm_Name & "")
                My.Computer.Network.DownloadFile("https://downloads.example/setups/New/" & mychm_Name & "", "C:\ProgramData\PRISAREX\eCAAT\" & mychm_Name & "")
            Else

                My.Computer.Network.DownloadFile("https://downloads.example/setups/New/" & mychm_Name & "", "C:\ProgramData\PRISAREX\eCAAT\" & mychm_Name & "")

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Always writes under the local-machine hive, regardless of UserType. The version is encrypted
    ''' and stored under the value name Key.
    ''' </summary>
    Private Sub Updating_of_Latest_Version_Number_In_registry(ByVal regkey_key_To_update As String, Key As String, ByVal version As String)
        Try
            Dim writekey_Server_Version As Microsoft.Win32.RegistryKey
            writekey_Server_Version = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            writekey_Server_Version.Close()
            ' If the WinCAAT subkey named by regkey_key_To_update does not exist, OpenSubKey
            ' returns Nothing, SetValue then throws, and the Catch leaves the version unwritten.
            writekey_Server_Version = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\" & regkey_key_To_update & "", True)

            writekey_Server_Version.SetValue(Key, EncryptJustMeBoth(gWinPwd, version))

            writekey_Server_Version.Close()
        Catch ex As Exception

        End Try

    End Sub

End Class

End Namespace
