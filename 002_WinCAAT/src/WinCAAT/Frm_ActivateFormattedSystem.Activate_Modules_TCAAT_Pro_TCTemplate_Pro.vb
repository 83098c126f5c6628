' Activates one of two licensed modules on this machine. It reads the license row for
' Master_SerialNumber from the CRM SQL Server database and checks expiry against both the server
' clock and the local clock. If both checks pass, it writes encrypted hardware, serial and license
' values to the registry and inserts the same values into a local OleDb table. The two methods
' follow the same path and differ only in the license table queried, the registry subkey and
' Access table (Java_TP or Java_CTP), and the module marker name and value. Both read form state
' that must already be set: Master_SerialNumber, UserType, Txt_ClientName and the gWinPwd key
' passed to every EncryptJustMeBoth call.
Imports System.ComponentModel
Imports Microsoft.Win32
Imports WINCER_Tab.CustomTabControl
Imports WINCER_PF
Imports WINCER_PF.Operations
Imports WINCER_PF.ManagementClass_Classes
Imports WinCAAT.KeyNumericSerialNumberKeysDS
Imports WinCAAT.KeyNumericSerialNumberKeysDSTableAdapters
Imports System.Data.SqlClient
Imports System.Drawing.Rectangle
Imports System.Management


Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activates the TCAAT Pro module. It writes under Software\WinCAAT\Java_TP and into the
    ''' Java_TP table, with TMAIDPro as the module marker. On an expired license or a mismatched
    ''' system date, it closes processThread, shows a message and writes nothing.
    ''' </summary>
    Private Sub Activate_Particular_Module_TCAAT_Pro()
        Dim TExpiryDateFromClient As Date
        Dim Yahoo As String = Nothing
        Dim Facebook As String = Nothing
        Dim KeyLicenseHistoryID As String = Nothing
        Dim DateofLastLogin As Date
        Dim ServerTime As Date
        Dim SqlcommandText As String = Nothing
        Dim NumDaysOutput As String = Nothing
        Dim InputVariables As String = Nothing
        ' Returns six columns: the activation date, the numeric key, the licensed day count, the
        ' expiry date (activation date plus licensed days), the server time shifted by
        ' @MinutesToAdd, and the whole days from that shifted time to expiry. For example,
        ' activation 10 days before server time with a 30 day license gives a Diff date of 20.
        SqlcommandText = "select " &
                    "SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate," &
                    "SerialNoKey_MST_New_Logic.SerialNo_NumericKey," &
                     "SerialNoKey_MST_TCAAT_pro.No_of_Days_License ," &
                    "DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate) as [Expiry Date]," &
                    "DATEADD(minute,@MinutesToAdd,GETDATE())," &
                    " datediff (d, DATEADD(minute,@MinutesToAdd,GETDATE()),DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate)) as [Diff date] " &
                    "from SerialNoKey_MST_TCAAT_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT_pro.Sc_No and SerialNoKey_MST_TCAAT_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        Using sqlConnection As New SqlClient.SqlConnection(WinCAAT.Activation_Global_Variables.CRM_Connection_String)
            sqlConnection.Open()
            Using sqlCommand As New SqlClient.SqlCommand(SqlcommandText, sqlConnection)
                ' Time_2_add_For_server is added in minutes to GETDATE(), so both the server time
                ' and the Diff date are computed from the shifted clock.
                sqlCommand.Parameters.AddWithValue("@MinutesToAdd", WinCAAT.Activation_Global_Variables.Time_2_add_For_server)
                ' A null Master_SerialNumber is sent as an empty string, because AddWithValue with
                ' Nothing would leave the parameter without a value.
                sqlCommand.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                Dim sqlReader As SqlClient.SqlDataReader
                sqlReader = sqlCommand.ExecuteReader
                ' Each matching row overwrites the locals, so the last row read wins. With no
                ' rows, the Date locals stay at Date.MinValue and the strings stay Nothing.
                While sqlReader.Read
                    ' Column 0 is the activation generated date; it is later split into the day,
                    ' month and year stored as OFID, MFID and YFID.
                    DateofLastLogin = sqlReader(0)
                    ' Yahoo receives the numeric serial key and Facebook receives the licensed day
                    ' count. These are later stored encrypted as Yahoo and UUID.
                    Yahoo = sqlReader(1)
                    Facebook = sqlReader(2)
                    TExpiryDateFromClient = sqlReader(3)
                    ServerTime = sqlReader(4)
                    ' Column 5, the Diff date, feeds both the KLID value and the day count tested
                    ' before LANG is written.
                    KeyLicenseHistoryID = sqlReader(5)
                    NumDaysOutput = sqlReader(5).ToString
                End While
                sqlReader.Close()
            End Using
            sqlConnection.Close()
        End Using
        ' Compares calendar dates only. Expiry on the same day as server time still passes, and
        ' the license counts as expired from the next day onward.
        If ServerTime.Date > TExpiryDateFromClient.Date Then
            processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number." & "Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim CurrentSysTime As Date = Now
            ' The local date must equal the shifted server date. When no row was found, the server
            ' time is Date.MinValue, so this branch is taken and the date message is shown.
            If (CurrentSysTime.Date <> ServerTime.Date) Then
                processThread.Close()
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim Reg_ClientName As String = Nothing
                Dim Reg_WinUserName As String = Nothing
                Dim KeyWID As RegistryKey

                Try

                    ' Each hardware read is wrapped so that a failure stores a single space
                    ' instead. This lets the registry value and the Access row still be written.
                    Reg_WinUserName = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress.Trim.ToString)
                Catch ex As Exception
                    Reg_WinUserName = " "
                End Try

                InputVariables = "WinCAAT\Java_TP"

                ' UserType must be "0" (per-user hive) or "1" (machine hive), because KeyWID is
                ' opened only in those two cases. The machine hive needs write access to
                ' HKLM\Software.
                If UserType = "0" Then
                    KeyWID = Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = "1" Then
                    KeyWID = Registry.LocalMachine.OpenSubKey("Software", True)
                End If

                ' CreateSubKey opens Software\WinCAAT\Java_TP if it exists or creates it, and the
                ' result replaces the Software handle for all later writes.
                KeyWID = KeyWID.CreateSubKey(InputVariables)

                'Enryption of Reg Variables
                Dim Reg_CompID As String
                Try

                    Reg_CompID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
                Catch ex As Exception
                    Reg_CompID = " "
                End Try


                KeyWID.SetValue("CompID", Reg_CompID)

                Dim Reg_FUID As String
                Try

                    Reg_FUID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId.ToString)
                Catch ex As Exception
                    Reg_FUID = " "
                End Try


                KeyWID.SetValue("FUID", Reg_FUID)

                Dim Reg_RFID As String

                Try

                    Reg_RFID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString)
                Catch ex As Exception
                    Reg_RFID = " "
                End Try


                KeyWID.SetValue("RFID", Reg_RFID)


                KeyWID.SetValue("WID", Reg_WinUserName)
                ' Each date part is first copied as a number and then replaced with its encrypted
                ' form. The same encrypted values are written to the registry here and reused for
                ' the Access insert. If anything here throws, the three registry values are
                ' skipped without notice.
                Dim TimeOfGeneration As CurrentDate
                Try
                    TimeOfGeneration.Day = DateofLastLogin.Day
                    TimeOfGeneration.Month = DateofLastLogin.Month
                    TimeOfGeneration.Year = DateofLastLogin.Year
                    TimeOfGeneration.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, TimeOfGeneration.Day)
                    TimeOfGeneration.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, TimeOfGeneration.Month)
                    TimeOfGeneration.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, TimeOfGeneration.Year)

                    KeyWID.SetValue("OFID", TimeOfGeneration.Day)
                    KeyWID.SetValue("MFID", TimeOfGeneration.Month)
                    KeyWID.SetValue("YFID", TimeOfGeneration.Year)
                Catch ex As Exception

                End Try
                Dim Reg_Yahoo As String
                ' These three encryptions run outside any Try, so an exception from
                ' EncryptJustMeBoth on these values ends the method before the remaining registry
                ' values and the Access row are written.
                Reg_Yahoo = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Yahoo)
                KeyWID.SetValue("Yahoo", Reg_Yahoo)
                Dim Reg_UUID As String
                Reg_UUID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Facebook)
                KeyWID.SetValue("UUID", Reg_UUID)
                Dim Reg_Sc_No As String
                Reg_Sc_No = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Master_SerialNumber)
                KeyWID.SetValue("Digit16", Reg_Sc_No)
                Dim Reg_TCAATPro As String
                ' The marker is a fixed module name encrypted with the same key; the TCTemplate
                ' method writes its own name under a different value name.
                Reg_TCAATPro = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "TCAAT_Pro_Active")

                KeyWID.SetValue("TMAIDPro", Reg_TCAATPro)
                ' KeyLicenseHistoryID is overwritten with its encrypted form, so the KLID
                ' parameter later sends the encrypted value.
                KeyLicenseHistoryID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KeyLicenseHistoryID)
                KeyWID.SetValue("KLID", KeyLicenseHistoryID)

                Dim Reg_Expiry_Date As String
                Try
                    ' A Diff date of zero or below stores today's local date in LANG. A positive
                    ' value stores the server-side expiry date after it passes through
                    ' Update_Expiry_Date_to_One_Standard_Format_from_Server. Either way, the value
                    ' is encrypted before it is written.
                    If (CInt(NumDaysOutput) <= 0 Or (NumDaysOutput) = Nothing) Then

                        CurrentSysTime = Date.Now
                        ' AddDays(0) leaves the date unchanged, so LANG holds today's date in
                        ' MM/dd/yyyy form.
                        CurrentSysTime = CurrentSysTime.AddDays(0)
                        Reg_Expiry_Date = CurrentSysTime.ToString("MM/dd/yyyy")
                        Reg_Expiry_Date = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Reg_Expiry_Date)
                        KeyWID.SetValue("LANG", Reg_Expiry_Date)
                    Else
                        Reg_Expiry_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(TExpiryDateFromClient.Date)
                        Reg_Expiry_Date = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Reg_Expiry_Date)
                        KeyWID.SetValue("LANG", Reg_Expiry_Date)
                    End If
                Catch ex As Exception

                End Try

                Dim Reg_DPID As String
                Try

                    Reg_DPID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "PAID")
                    ' The client name is taken from the form's text box at this point. If this
                    ' block throws, Reg_ClientName stays Nothing and its ToString call in the
                    ' insert fails inside that Try, so no Access row is written.
                    Reg_ClientName = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_ClientName.Text)
                    KeyWID.SetValue("USERID", Reg_ClientName)
                    KeyWID.SetValue("DPID", Reg_DPID)
                Catch ex As Exception

                End Try

                ' The registry key is closed before the Access step, so everything written so far
                ' persists even if the insert fails.
                KeyWID.Close()
                Dim Access_Table As String
                Access_Table = Nothing
                Try
                    Using objConnection As New System.Data.OleDb.OleDbConnection(Activation_Global_Variables.GetConnectionStringTree)
                        objConnection.Open()
                        ' OleDb binds ? placeholders by position and ignores parameter names, so
                        ' the AddWithValue calls must stay in the same order as this column list.
                        Access_Table = "Insert Into [Java_TP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TMAIDPro]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                        Using objCmd As New System.Data.OleDb.OleDbCommand(Access_Table, objConnection)
                            objCmd.Parameters.AddWithValue("@CompID", Reg_CompID.ToString())
                            objCmd.Parameters.AddWithValue("@FUID", Reg_FUID.ToString())
                            objCmd.Parameters.AddWithValue("@RFID", Reg_RFID.ToString())
                            objCmd.Parameters.AddWithValue("@WID", Reg_WinUserName.ToString())
                            objCmd.Parameters.AddWithValue("@UserId", Reg_ClientName.ToString())
                            objCmd.Parameters.AddWithValue("@OFID", TimeOfGeneration.Day.ToString())
                            objCmd.Parameters.AddWithValue("@MFID", TimeOfGeneration.Month.ToString())
                            objCmd.Parameters.AddWithValue("@YFID", TimeOfGeneration.Year.ToString())
                            objCmd.Parameters.AddWithValue("@Yahoo", Reg_Yahoo.ToString())
                            objCmd.Parameters.AddWithValue("@UUID", Reg_UUID.ToString())
                            ' If() replaces Nothing with an empty string for the two values that
                            ' could be unset.
                            objCmd.Parameters.AddWithValue("@KLID", If(KeyLicenseHistoryID, String.Empty))
                            objCmd.Parameters.AddWithValue("@Digit16", Reg_Sc_No.ToString())
                            objCmd.Parameters.AddWithValue("@TMAIDPro", If(Reg_TCAATPro, String.Empty))
                            objCmd.ExecuteNonQuery()
                        End Using
                        objConnection.Close()
                    End Using
                Catch ex As Exception

                End Try
            End If

        End If
    End Sub
    ''' <summary>
    ''' Activates the TCTemplate Pro module through the same steps as the TCAAT Pro method. It
    ''' queries SerialNoKey_MST_TCTemplate_pro, writes under Software\WinCAAT\Java_CTP and into
    ''' Java_CTP, and uses TCTPAID as the marker. On failure it shows a message and returns without
    ''' calling processThread.Close.
    ''' </summary>
    Private Sub Activate_Particular_Module_TCTemplate_Pro()
        Dim TExpiryDateFromClient As Date
        Dim Yahoo As String = Nothing
        Dim Facebook As String = Nothing
        Dim KeyLicenseHistoryID As String = Nothing
        Dim DateofLastLogin As Date
        Dim ServerTime As Date
        Dim SqlcommandText As String = Nothing
        Dim NumDaysOutput As String = Nothing
        Dim InputVariables As String = Nothing
        ' Same six-column shape as the TCAAT Pro query, read from the TCTemplate license table.
        SqlcommandText = "select " &
                    "SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate," &
                    "SerialNoKey_MST_New_Logic.SerialNo_NumericKey," &
                     "SerialNoKey_MST_TCTemplate_pro.No_of_Days_License ," &
                    "DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate) as [Expiry Date]," &
                    "DATEADD(minute,@MinutesToAdd,GETDATE())," &
                    " datediff (d, DATEADD(minute,@MinutesToAdd,GETDATE()),DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate)) as [Diff date] " &
                    "from SerialNoKey_MST_TCTemplate_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate_pro.Sc_No and SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        Using sqlConnection As New SqlClient.SqlConnection(WinCAAT.Activation_Global_Variables.CRM_Connection_String)
            sqlConnection.Open()
            Using sqlCommand As New SqlClient.SqlCommand(SqlcommandText, sqlConnection)
                sqlCommand.Parameters.AddWithValue("@MinutesToAdd", WinCAAT.Activation_Global_Variables.Time_2_add_For_server)
                sqlCommand.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                Dim sqlReader As SqlClient.SqlDataReader
                sqlReader = sqlCommand.ExecuteReader
                While sqlReader.Read
                    DateofLastLogin = sqlReader(0)
                    Yahoo = sqlReader(1)
                    Facebook = sqlReader(2)
                    TExpiryDateFromClient = sqlReader(3)
                    ServerTime = sqlReader(4)
                    KeyLicenseHistoryID = sqlReader(5)
                    ' The Diff date is assigned to a String directly, so it goes through VB's
                    ' implicit conversion rather than an explicit ToString.
                    NumDaysOutput = sqlReader(5)
                End While
                sqlReader.Close()
            End Using
            sqlConnection.Close()
        End Using
        ' The single-line If runs both the message and Exit Sub only when the condition holds, so
        ' nothing is written for an expired license.
        If ServerTime.Date > TExpiryDateFromClient.Date Then MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub

        Dim CurrentSysTime As Date = Now
        ' Exits when the local calendar date differs from the shifted server date.
        If (CurrentSysTime.Date <> ServerTime.Date) Then MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub

        Dim Reg_ClientName As String = Nothing
        Dim Reg_WinUserName As String = Nothing
        Dim KeyWID As RegistryKey
        Try

            Reg_WinUserName = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception
            Reg_WinUserName = " "
        End Try

        ' This module's values go under Software\WinCAAT\Java_CTP, separate from the TCAAT Pro
        ' subkey.
        InputVariables = "WinCAAT\Java_CTP"

        ' UserType is compared with the numbers 0 and 1 here, so VB converts it for the
        ' comparison. Any other value leaves KeyWID unassigned before CreateSubKey.
        If UserType = 0 Then
            KeyWID = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = 1 Then
            KeyWID = Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        KeyWID = KeyWID.CreateSubKey(InputVariables)

        'Enryption of Reg Variables
        Dim Reg_CompID As String
        Try

            Reg_CompID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
        Catch ex As Exception
            Reg_CompID = " "
        End Try


        KeyWID.SetValue("CompID", Reg_CompID)

        Dim Reg_FUID As String
        Try

            Reg_FUID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId.ToString)
        Catch ex As Exception
            Reg_FUID = " "
        End Try


        KeyWID.SetValue("FUID", Reg_FUID)

        Dim Reg_RFID As String

        Try

            Reg_RFID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            Reg_RFID = " "
        End Try


        KeyWID.SetValue("RFID", Reg_RFID)


        KeyWID.SetValue("WID", Reg_WinUserName)
        Dim TimeOfGeneration As CurrentDate
        Try
            TimeOfGeneration.Day = DateofLastLogin.Day
            TimeOfGeneration.Month = DateofLastLogin.Month
            TimeOfGeneration.Year = DateofLastLogin.Year
            TimeOfGeneration.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, TimeOfGeneration.Day)
            TimeOfGeneration.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, TimeOfGeneration.Month)
            TimeOfGeneration.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, TimeOfGeneration.Year)

            KeyWID.SetValue("OFID", TimeOfGeneration.Day)
            KeyWID.SetValue("MFID", TimeOfGeneration.Month)
            KeyWID.SetValue("YFID", TimeOfGeneration.Year)
        Catch ex As Exception

        End Try
        Dim Reg_Yahoo As String
        Reg_Yahoo = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Yahoo)
        KeyWID.SetValue("Yahoo", Reg_Yahoo)
        Dim Reg_UUID As String
        Reg_UUID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Facebook)
        KeyWID.SetValue("UUID", Reg_UUID)
        Dim Reg_Sc_No As String
        Reg_Sc_No = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Master_SerialNumber)
        KeyWID.SetValue("Digit16", Reg_Sc_No)
        Dim Reg_TCAATPro As String
        ' The variable name is shared with the TCAAT method, but the value encrypted and stored is
        ' the TCTemplate Pro marker.
        Reg_TCAATPro = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "TCTemplatePro_Active")

        KeyWID.SetValue("TCTPAID", Reg_TCAATPro)
        KeyLicenseHistoryID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KeyLicenseHistoryID)
        KeyWID.SetValue("KLID", KeyLicenseHistoryID)

        Dim Reg_Expiry_Date As String
        Try
            ' The same rule applies as for TCAAT Pro: a Diff date of zero or below stores today's
            ' date, otherwise the formatted server expiry date.
            If (CInt(NumDaysOutput) <= 0 Or (NumDaysOutput) = Nothing) Then

                CurrentSysTime = Date.Now
                CurrentSysTime = CurrentSysTime.AddDays(0)
                Reg_Expiry_Date = CurrentSysTime.ToString("MM/dd/yyyy")
                Reg_Expiry_Date = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Reg_Expiry_Date)
                KeyWID.SetValue("LANG", Reg_Expiry_Date)
            Else
                Reg_Expiry_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(TExpiryDateFromClient.Date)
                Reg_Expiry_Date = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Reg_Expiry_Date)
                KeyWID.SetValue("LANG", Reg_Expiry_Date)
            End If
        Catch ex As Exception

        End Try

        Dim Reg_DPID As String
        Try

            Reg_DPID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "PAID")
            Reg_ClientName = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_ClientName.Text)
            KeyWID.SetValue("USERID", Reg_ClientName)
            KeyWID.SetValue("DPID", Reg_DPID)
        Catch ex As Exception

        End Try

        KeyWID.Close()
        Dim Access_Table As String
        Access_Table = Nothing
        Try
            Using objConnection As New System.Data.OleDb.OleDbConnection(Activation_Global_Variables.GetConnectionStringTree)
                objConnection.Open()
                ' The last column is TCTPAID instead of TMAIDPro. The parameters below still
                ' follow column order, because OleDb binds them by position.
                Access_Table = "Insert Into [Java_CTP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TCTPAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                Using objCmd As New System.Data.OleDb.OleDbCommand(Access_Table, objConnection)
                    objCmd.Parameters.AddWithValue("@CompID", Reg_CompID.ToString())
                    objCmd.Parameters.AddWithValue("@FUID", Reg_FUID.ToString())
                    objCmd.Parameters.AddWithValue("@RFID", Reg_RFID.ToString())
                    objCmd.Parameters.AddWithValue("@WID", Reg_WinUserName.ToString())
                    objCmd.Parameters.AddWithValue("@UserId", Reg_ClientName.ToString())
                    objCmd.Parameters.AddWithValue("@OFID", TimeOfGeneration.Day.ToString())
                    objCmd.Parameters.AddWithValue("@MFID", TimeOfGeneration.Month.ToString())
                    objCmd.Parameters.AddWithValue("@YFID", TimeOfGeneration.Year.ToString())
                    objCmd.Parameters.AddWithValue("@Yahoo", Reg_Yahoo.ToString())
                    objCmd.Parameters.AddWithValue("@UUID", Reg_UUID.ToString())
                    objCmd.Parameters.AddWithValue("@KLID", If(KeyLicenseHistoryID, String.Empty))
                    objCmd.Parameters.AddWithValue("@Digit16", Reg_Sc_No.ToString())
                    objCmd.Parameters.AddWithValue("@TCTPAID", If(Reg_TCAATPro, String.Empty))
                    objCmd.ExecuteNonQuery()
                End Using
                objConnection.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub


End Class
End Namespace
