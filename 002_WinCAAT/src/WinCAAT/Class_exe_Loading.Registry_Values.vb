' Keeps the application's licence state in the registry under Software\WinCAAT, in the
' current-user hive when Identify_Loc_Current_User is 0 and the local-machine hive when it is 1.
' Every value written here first passes through EncryptJustMeBoth_Global with a password, and WPPS
' is read back through DecryprJustMeBoth_Global. Writing an application's access rights also sets
' that application's flag to False in the WPPS list under Software\WinCAAT\Java. Once flags 0
' through 12 are all False, the WinCAAT tree under the current user and the Tree_DB.mdb file are
' removed. CreateRegKeys stores an encrypted date in that same Java key, and a separate routine
' rebuilds Registry_Key_Folder_available from whichever Java_* subkeys exist. Each routine
' swallows its own exceptions, so a failure part-way leaves earlier writes in place and reports
' nothing to the caller.
Imports System.IO
Imports Microsoft.VisualBasic.Logging
Imports System.Management
Imports Microsoft.Win32
Imports System.Data.OleDb


Namespace WinCAAT
Partial Public Class Class_exe_Loading
    ''' <summary>
    ''' Writes AccessRights, encrypted with gWinPwd, into Software\WinCAAT\&lt;CreatedSubKeyName&gt;
    ''' under a value name picked by App_Type. It then passes the same App_Type to
    ''' Update_WPPS_Status_After_License_Expired so the matching WPPS flag becomes False. For
    ''' example, App_Type 2 writes eCTAID and clears WPPS element 2. Values outside 0 to 12 match no
    ''' branch, so nothing is written and WPPS is untouched. The subkey must already exist;
    ''' otherwise OpenSubKey returns Nothing and SetValue throws into the empty Catch.
    ''' </summary>
    Private Shared Sub Modifty_Registry_Values_to_each_Applications(CreatedSubKeyName As String, App_Type As Integer, AccessRights As String)
        Dim key As RegistryKey
        Try


            ' Only 0 and 1 select a hive. Any other value leaves key as Nothing, so the first
            ' SetValue or Close throws into the empty Catch.
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software", True)
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\" & CreatedSubKeyName, True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software", True)
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\" & CreatedSubKeyName, True)
            End If

            ' Each branch closes key before the WPPS update, which opens the separate
            ' Software\WinCAAT\Java key on its own.
            If App_Type = 0 Then
                key.SetValue("MAINSID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(0)

            ElseIf App_Type = 1 Then
                key.SetValue("TMAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(1)
            ElseIf App_Type = 2 Then
                key.SetValue("eCTAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(2)
            ElseIf App_Type = 3 Then
                key.SetValue("TBISID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(3)
            ElseIf App_Type = 4 Then
                key.SetValue("TTSID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(4)
            ElseIf App_Type = 5 Then
                key.SetValue("TCTAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(5)
            ElseIf App_Type = 6 Then
                key.SetValue("SSID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(6)

            ElseIf App_Type = 7 Then
                key.SetValue("MAINSIDPro", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(7)
            ElseIf App_Type = 8 Then
                key.SetValue("TMAIDPro", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(8)
            ElseIf App_Type = 9 Then
                key.SetValue("eCTPAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(9)
            ElseIf App_Type = 10 Then
                key.SetValue("TCTPAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(10)
            ElseIf App_Type = 11 Then
                key.SetValue("SCTID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(11)
            ElseIf App_Type = 12 Then
                key.SetValue("GSTID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                key.Close()
                Update_WPPS_Status_After_License_Expired(12)
            End If


            ' Reached after a branch has already closed key, and also when App_Type matched no
            ' branch.
            key.Close()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Records the licence's day count and DPID, each encrypted with gWinPwd, in
    ''' Software\WinCAAT\&lt;CreatedSubKeyName&gt;. It also stores four machine identifiers taken
    ''' from the Migration_System_*_DEMO members under CompID, FUID, WID and RFID.
    ''' </summary>
    Private Shared Sub Modifty_Registry_Values_For_KLID(CreatedSubKeyName As String, Dif_Days As String, DPID As String)
        Dim key As RegistryKey
        Try


            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software", True)
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\" & CreatedSubKeyName, True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software", True)
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\" & CreatedSubKeyName, True)
            End If
            ' gLicNoofDays is set before any registry write, so it holds Dif_Days even when the
            ' subkey is missing and the writes below fail.
            gLicNoofDays = Dif_Days

            key.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, Dif_Days))
            key.SetValue("DPID", EncryptJustMeBoth_Global(gWinPwd, DPID))
            ' Because of this nested Try, a failure while reading or writing an identifier keeps
            ' KLID, DPID and any earlier identifiers in place, and key is still closed below.
            Try
                key.SetValue("CompID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                key.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                key.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                key.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))
            Catch ex As Exception

            End Try

            key.Close()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Saves the day, month and year of serverdate as three encrypted strings in
    ''' Software\WinCAAT\Java, creating that subkey if it is absent. The gwinpwd parameter shadows
    ''' the global of the same name here, since Visual Basic names are case-insensitive, so the
    ''' caller's value is the one used for encryption.
    ''' </summary>
    Private Shared Sub CreateRegKeys(gwinpwd As String, serverdate As DateTime)
        Dim rd As New CurrentDate
        Try
            ' Integer.ToString adds no padding, so a day of 7 is stored as "7", not "07".
            rd.Day = serverdate.Day.ToString
            rd.Month = serverdate.Month.ToString
            rd.Year = serverdate.Year.ToString
        Catch ex As Exception
            ' Falls back to the local clock's date if copying from serverdate throws.
            rd.Day = DateTime.Now.Day.ToString
            rd.Month = DateTime.Now.Month.ToString
            rd.Year = DateTime.Now.Year.ToString
        End Try

        Try

            Dim rkkey As String
            Dim key As RegistryKey
            rkkey = "WinCAAT\Java"
            rd.Day = EncryptJustMeBoth_Global(gwinpwd, rd.Day)
            rd.Month = EncryptJustMeBoth_Global(gwinpwd, rd.Month)
            rd.Year = EncryptJustMeBoth_Global(gwinpwd, rd.Year)
            ' CreateSubKey opens the subkey when it already exists, so repeated calls overwrite
            ' the three values instead of failing.
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software", True)
                key = key.CreateSubKey(rkkey)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software", True)
                key = key.CreateSubKey(rkkey)
            End If
            ' Day, month and year go into values named UserSettings, operatingsystem and GUID
            ' respectively, and any reader has to use that same mapping.
            key.SetValue("UserSettings", rd.Day)
            key.SetValue("operatingsystem", rd.Month)
            key.SetValue("GUID", rd.Year)

            key.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets one application's flag to False in the encrypted WPPS value of Software\WinCAAT\Java,
    ''' or wipes the licence data once every flag is False.
    ''' </summary>
    Private Shared Sub Update_WPPS_Status_After_License_Expired(App_Type As Integer)

        Try


            Dim rkkey As String
            Dim key As RegistryKey
            rkkey = "WinCAAT\Java"
            Dim myData As String
            myData = Nothing
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software\" & rkkey, True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software\" & rkkey, True)
            End If
            ' A missing WPPS value falls back to "0" before decryption.
            myData = key.GetValue("WPPS", "0")
            myData = DecryprJustMeBoth_Global(gWinPwd, myData)
            ' The decrypted text is split at "@", and only the part after the first "@" is kept as
            ' the flag list. Without an "@", indexing element 1 throws into the Catch and nothing
            ' changes.
            Dim firstPartVal() As String = myData.Split("@")
            myData = firstPartVal(1).ToString
            Dim FinalWPPS_Array As String() = myData.Split(",")
            Dim NewWpps As String
            Dim array_length As Integer = FinalWPPS_Array.Count
            ' Only the element whose index equals App_Type changes, and assigning the Boolean
            ' False stores the text "False". Example: "True,True,True,..." with App_Type 1 becomes
            ' "True,False,True,...".
            For cnt As Integer = 0 To array_length
                If cnt = App_Type Then
                    FinalWPPS_Array(cnt) = False
                End If
            Next

            ' Rebuilds exactly elements 0 through 12. A list with fewer than 13 entries throws
            ' into the Catch before anything is written, and entries past index 12 are dropped.
            NewWpps = FinalWPPS_Array(0) & "," & FinalWPPS_Array(1) & "," & FinalWPPS_Array(2) & "," & FinalWPPS_Array(3) & "," & FinalWPPS_Array(4) & "," & FinalWPPS_Array(5) & "," & FinalWPPS_Array(6) & "," & FinalWPPS_Array(7) & "," & FinalWPPS_Array(8) & "," & FinalWPPS_Array(9) & "," & FinalWPPS_Array(10) & "," & FinalWPPS_Array(11) & "," & FinalWPPS_Array(12)
            ' Matches only when all thirteen rebuilt entries are the text False.
            If NewWpps = "False,False,False,False,False,False,False,False,False,False,False,False,False" Then


                Try
                    ' This removal always targets the current-user hive, even when
                    ' Identify_Loc_Current_User is 1.
                    Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                Catch ex As Exception
                End Try

                Try
                    ' Tree_DB.mdb under pfFolderPath\PRISAREX\eCAAT is deleted as well. If that
                    ' attempt throws, one more Delete is tried and any failure is ignored.
                    If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb") = True Then
                        System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb")
                    End If
                Catch ex As Exception
                    Try
                        System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb")
                    Catch ex1 As Exception
                    End Try
                End Try

            Else
                Dim wppsL As String
                wppsL = Nothing
                ' The value is rebuilt as the current MAC address from cHardware, then "@", then
                ' the updated flags. The prefix read earlier is therefore replaced, not carried
                ' over.
                wppsL = cHardware.GetMACAddress.Trim.ToString & "@" & NewWpps
                key.SetValue("WPPS", EncryptJustMeBoth_Global(gWinPwd, wppsL))
                key.Close()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds Registry_Key_Folder_available with one label for each subkey found under
    ''' Software\WinCAAT: Java_e gives eCAAT, Java_T gives TCAAT, Java_CE gives eC Template and
    ''' Java_IB gives eCAAT BI. Likewise Java_ST gives eCAAT TS, Java_CT gives TC Template, Java_S
    ''' gives SCAAT, Java_eP gives eCAAT_Pro and Java_TP gives TCAAT_Pro. After the clear, labels
    ''' are appended in that order.
    ''' </summary>
    Private Sub Read_registry_Key_Available_in_registry_For_Server_Validation(serverList As ArrayList)
        '***********************************************************************************************************
        Registry_Key_Folder_available.Clear()
        Dim key As RegistryKey
        ' If Identify_Loc_Current_User is neither 0 nor 1, key is never assigned here or in any
        ' probe below. Every probe then sees Nothing and the list stays empty.
        If Identify_Loc_Current_User = 0 Then
            key = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf Identify_Loc_Current_User = 1 Then
            key = Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        ' Each probe has its own Try, so if opening a subkey with write access throws, only that
        ' label is skipped and the later probes still run.
        Try
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_e", True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_e", True)
            End If
            ' OpenSubKey returns Nothing for an absent subkey, which skips the label.
            If key Is Nothing Then
                ' "doesn't exist"
            Else
                For count As Integer = 0 To serverList.Count - 1
                    If serverList.Item(count) = "eCAAT" Then

                    End If
                Next
                Registry_Key_Folder_available.Add("eCAAT")
            End If

        Catch ex As Exception

        End Try
        '***********************************************************************************************************
        Try
            ' Each probe reassigns the same key variable, so the Nothing check below reflects only
            ' this probe's subkey.
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_T", True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_T", True)
            End If

            If key Is Nothing Then
                ' "doesn't exist"
            Else

                Registry_Key_Folder_available.Add("TCAAT")
            End If

        Catch ex As Exception

        End Try
        '***********************************************************************************************************
        Try
            ' A present Java_CE subkey adds "eC Template", a label that contains a space.
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CE", True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CE", True)
            End If

            If key Is Nothing Then
                ' "doesn't exist"
            Else

                Registry_Key_Folder_available.Add("eC Template")
            End If

        Catch ex As Exception

        End Try
        '***********************************************************************************************************
        Try
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_IB", True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_IB", True)
            End If

            If key Is Nothing Then
                ' "doesn't exist"
            Else

                Registry_Key_Folder_available.Add("eCAAT BI")
            End If

        Catch ex As Exception

        End Try
        '***********************************************************************************************************
        Try
            ' Java_ST maps to the label "eCAAT TS", so its letters do not simply follow the subkey
            ' name.
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_ST", True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_ST", True)
            End If

            If key Is Nothing Then
                ' "doesn't exist"
            Else

                Registry_Key_Folder_available.Add("eCAAT TS")
            End If

        Catch ex As Exception

        End Try
        '***********************************************************************************************************
        Try
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CT", True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CT", True)
            End If

            If key Is Nothing Then
                ' "doesn't exist"
            Else

                Registry_Key_Folder_available.Add("TC Template")
            End If

        Catch ex As Exception

        End Try
        '***********************************************************************************************************
        Try
            ' Java_S is checked after Java_CT, so a present SCAAT key always appears after the
            ' template labels in the list.
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_S", True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_S", True)
            End If

            If key Is Nothing Then
                ' "doesn't exist"
            Else
                For count As Integer = 0 To serverList.Count - 1
                    If serverList.Item(count) = "SCAAT" Then

                    End If
                Next
                Registry_Key_Folder_available.Add("SCAAT")
            End If

        Catch ex As Exception

        End Try
        '***********************************************************************************************************
        Try
            ' Java_eP adds eCAAT_Pro, which sits after SCAAT in the list when both subkeys exist.
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_eP", True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_eP", True)
            End If

            If key Is Nothing Then
                ' "doesn't exist"
            Else
                For count As Integer = 0 To serverList.Count - 1
                    If serverList.Item(count) = "eCAAT_Pro" Then

                    End If
                Next
                Registry_Key_Folder_available.Add("eCAAT_Pro")
            End If

        Catch ex As Exception

        End Try

        '***********************************************************************************************************
        Try
            ' This is the last probe: TCAAT_Pro is appended only when Java_TP opens, and the
            ' method then returns without closing any opened key.
            If Identify_Loc_Current_User = 0 Then
                key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_TP", True)
            ElseIf Identify_Loc_Current_User = 1 Then
                key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_TP", True)
            End If

            If key Is Nothing Then
                ' "doesn't exist"
            Else

                Registry_Key_Folder_available.Add("TCAAT_Pro")
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
End Namespace
