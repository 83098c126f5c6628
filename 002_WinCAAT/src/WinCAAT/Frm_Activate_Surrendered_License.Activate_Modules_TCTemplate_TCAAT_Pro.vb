' Re-activates two separately licensed modules by reading a serial number's licence row from the
' server database and storing the results in the registry and in a local table. Each method
' queries the module's serial-key table joined to SerialNoKey_MST_New_Logic for
' Master_serialNumber, then stops with a message if the licence has expired or the local date
' differs from the server-adjusted date. It then opens a WinCAAT subkey under HKCU or HKLM, chosen
' by Reactivate_Type_of_user, and writes hardware identifiers, the activation date, licence
' values, a module marker, a LANG date and the client name, each passed through EncryptJustMeBoth
' with gWinPwd. The registry key is closed before the same encrypted values are inserted as one
' row into a table named like the subkey.
Imports System.Data.SqlClient


Imports System.IO
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Management

Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form


    '*************************************************
    '*************************************************
    ''******************* Activate Particular Module TCTemplate for Re-activation Menu **********************
    Private Sub Activate_Particular_Module_TCTemplate()

        ' Drive letter passed to cHardware.GetVolumeSerial for the RFID value.
        Dim Harddrive As String = "C"

        Dim Yahoo, UUID, KeyLicenseID As String
        Dim ActDate As Date
        Dim todaydifference, Experydifference As Date
        Dim Lanswitch As String


        Dim UUIDQuery As String
        ' Columns, in reader order: 0 activation date, 1 numeric key, 2 licence day count, 3
        ' expiry (activation date plus day count), 4 server GETDATE() shifted by
        ' Time_2_add_For_server minutes, 5 whole days from that shifted time to expiry. For
        ' example, 30 licence days with 12 days left gives column 5 = 12.
        UUIDQuery = "select SerialNoKey_MST_TCTemplate.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCTemplate.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_TCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate.Sc_No and SerialNoKey_MST_TCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        Dim Sdr1 As SqlDataReader

        Using sc1 As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
            sc1.Open()
            Using cmd1 As New SqlCommand(UUIDQuery, sc1)
                ' A Nothing serial number is sent as an empty string rather than DBNull.
                cmd1.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                Sdr1 = cmd1.ExecuteReader()
                ' Each row overwrites the locals, so only the last row counts. With no rows all
                ' dates keep their default value, the expiry test below is false, and the
                ' system-date test then stops the method.
                While Sdr1.Read()
                    ActDate = Sdr1.Item(0)
                    Yahoo = Sdr1.Item(1)
                    ' UUID receives column 2, the licence day count. KeyLicenseID and Lanswitch
                    ' both receive column 5, the day difference.
                    UUID = Sdr1.Item(2)
                    Experydifference = Sdr1.Item(3)
                    todaydifference = Sdr1.Item(4)
                    KeyLicenseID = Sdr1.Item(5)
                    Lanswitch = Sdr1.Item(5)
                End While
                Sdr1.Close()
            End Using
            sc1.Close()
        End Using

        ' Compared by date only, against the server-adjusted clock. With expiry on day D+30 and a
        ' server date of D+31, the method stops here and nothing is written.
        If todaydifference.Date > Experydifference.Date Then

            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Currentdate As DateTime = Now
        ' The local calendar date must equal the server-adjusted date. A server time just past
        ' midnight against a local time just before midnight also fails this test.
        If Currentdate.Date <> todaydifference.Date Then

            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        Dim DigitkeyID As String = Nothing
        Dim User_DigitkeyID As String = Nothing
        Dim User_ClientNameID As String = Nothing
        Dim User_UserId As String
        Dim Path As String
        Dim regRoot As RegistryKey
        Dim Dtnow As CurrentDate
        Dim encryptWinid_datamigration As String

        Try
            ' Every hardware read is wrapped, so a failing read stores a single space instead of
            ' stopping activation. WID is computed here but written to the registry after RFID.
            encryptWinid_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception
            encryptWinid_datamigration = " "
        End Try


        ' Subkey under Software that receives every value below, and also the name of the local
        ' table used at the end.
        Path = "WinCAAT\" & "Java_CT"

        '--->Open Soft virtual
        If Reactivate_Type_of_user = 0 Then
            ' Opened writable, because CreateSubKey and SetValue below need write access. Only 0
            ' and 1 select a hive.
            regRoot = Registry.CurrentUser.OpenSubKey("Software", True)

        ElseIf Reactivate_Type_of_user = 1 Then
            regRoot = Registry.LocalMachine.OpenSubKey("Software", True)

        End If

        '---> create key.
        regRoot = regRoot.CreateSubKey(Path)

        '---> Create soft key entries.
        Dim encryptCompID_datamigration As String
        Try
            encryptCompID_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
        Catch ex As Exception
            encryptCompID_datamigration = " "
        End Try
        ' CompID comes from the motherboard id, FUID from the processor id, RFID from the C:
        ' volume serial and WID from the MAC address.
        regRoot.SetValue("CompID", encryptCompID_datamigration)

        Dim encryptProcessorId_datamigration As String


        Try
            encryptProcessorId_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId.ToString)
        Catch ex As Exception
            encryptProcessorId_datamigration = " "
        End Try
        regRoot.SetValue("FUID", encryptProcessorId_datamigration)

        Dim encryptVolumeSerial_datamigration As String

        Try
            encryptVolumeSerial_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial(Harddrive).ToString)
        Catch ex As Exception
            encryptVolumeSerial_datamigration = " "
        End Try
        regRoot.SetValue("RFID", encryptVolumeSerial_datamigration)


        regRoot.SetValue("WID", encryptWinid_datamigration)

        Try
            ' Day, month and year are stored as separate unpadded strings (day 5 becomes "5"),
            ' each passed through EncryptJustMeBoth. Any failure here is swallowed, and the
            ' entries not yet written are skipped.
            Dtnow.Day = CStr(ActDate.Day)
            Dtnow.Month = CStr(ActDate.Month)
            Dtnow.Year = CStr(ActDate.Year)


            Dtnow.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Dtnow.Day)
            Dtnow.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Dtnow.Month)
            Dtnow.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Dtnow.Year)

            regRoot.SetValue("OFID", Dtnow.Day)
            regRoot.SetValue("MFID", Dtnow.Month)
            regRoot.SetValue("YFID", Dtnow.Year)

        Catch ex As Exception
        End Try

        Dim encryptYahoo_datamigration As String

        ' Yahoo holds the server's SerialNo_NumericKey column.
        encryptYahoo_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Yahoo)

        regRoot.SetValue("Yahoo", encryptYahoo_datamigration)

        Dim EncryptUUID_datamigration As String


        EncryptUUID_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, UUID)


        regRoot.SetValue("UUID", EncryptUUID_datamigration)

        ' Digit16 stores the serial number entered for re-activation.
        DigitkeyID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Master_serialNumber)
        regRoot.SetValue("Digit16", DigitkeyID)
        ' TCTAID holds a fixed module text, so it is the same for every serial number activated
        ' for this module.
        User_DigitkeyID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "TCTemplate_Active")
        regRoot.SetValue("TCTAID", User_DigitkeyID)
        ' KeyLicenseID is replaced by its encrypted form, and that form is what the table insert
        ' receives.
        KeyLicenseID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KeyLicenseID)
        regRoot.SetValue("KLID", KeyLicenseID)



        Try
            ' A day difference of zero or less stores today's local date as MM/dd/yyyy. A positive
            ' difference, for example 12, stores the expiry date as formatted by
            ' Update_Expiry_Date_to_One_Standard_Format_from_Server. Or evaluates both operands,
            ' and a value CInt cannot convert raises an exception that the empty Catch swallows,
            ' so LANG is left unwritten.
            If CInt(Lanswitch) <= 0 Or Lanswitch = Nothing Then


                Currentdate = Date.Now
                ' Adding zero days leaves the date unchanged.
                Currentdate = Currentdate.AddDays(0)
                Dim numericMonthdifferencetoday As String = Currentdate.ToString("MM/dd/yyyy")
                numericMonthdifferencetoday = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, numericMonthdifferencetoday)
                regRoot.SetValue("LANG", numericMonthdifferencetoday)
            Else


                Dim numericMonthdifference As String
                numericMonthdifference = Update_Expiry_Date_to_One_Standard_Format_from_Server(Experydifference.Date)
                numericMonthdifference = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, numericMonthdifference)
                regRoot.SetValue("LANG", numericMonthdifference)


            End If
        Catch ex As Exception

        End Try
        Try
            ' DPID always holds the fixed text "PAID". USERID holds whatever is in the client-name
            ' box at call time.
            User_UserId = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "PAID")
            User_ClientNameID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_ClientName.Text)
            regRoot.SetValue("USERID", User_ClientNameID)
            regRoot.SetValue("DPID", User_UserId)

        Catch ex As Exception

        End Try

        ' All registry writes are finished and the key is released before the table insert, so a
        ' failed insert does not roll back the registry.
        regRoot.Close()

        Dim WinsqlExecute_reactive_data As String = Nothing

        Try
            Using _Connection As New OleDb.OleDbConnection(Activation_Global_Variables.GetConnectionStringTree)
                _Connection.Open()

                ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls
                ' below must keep the column order. LANG and DPID have no column here.
                WinsqlExecute_reactive_data = "Insert Into [Java_CT] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TCTAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"


                Using cmd1234 As New OleDb.OleDbCommand(WinsqlExecute_reactive_data, _Connection)
                    cmd1234.Parameters.AddWithValue("@CompID", encryptCompID_datamigration.ToString)
                    cmd1234.Parameters.AddWithValue("@FUID", encryptProcessorId_datamigration.ToString)
                    cmd1234.Parameters.AddWithValue("@RFID", encryptVolumeSerial_datamigration.ToString)
                    cmd1234.Parameters.AddWithValue("@WID", encryptWinid_datamigration.ToString)
                    ' If the client-name block above failed, User_ClientNameID is Nothing.
                    ' ToString then throws, the outer Catch swallows the exception, and no row is
                    ' inserted.
                    cmd1234.Parameters.AddWithValue("@UserId", User_ClientNameID.ToString)
                    cmd1234.Parameters.AddWithValue("@OFID", Dtnow.Day.ToString)
                    cmd1234.Parameters.AddWithValue("@MFID", Dtnow.Month.ToString)
                    cmd1234.Parameters.AddWithValue("@YFID", Dtnow.Year.ToString)
                    cmd1234.Parameters.AddWithValue("@Yahoo", encryptYahoo_datamigration.ToString)
                    cmd1234.Parameters.AddWithValue("@UUID", EncryptUUID_datamigration.ToString)
                    cmd1234.Parameters.AddWithValue("@KLID", KeyLicenseID)
                    cmd1234.Parameters.AddWithValue("@Digit16", DigitkeyID.ToString)
                    cmd1234.Parameters.AddWithValue("@TCTAID", User_DigitkeyID)
                    cmd1234.ExecuteNonQuery()
                End Using

                _Connection.Close()
            End Using


        Catch ex As Exception

        End Try

    End Sub
    '*************************************************
    '*************************************************

    '*************************************************
    '*************************************************
    ''******************* Activate Particular Module TCAAT_Pro for Re-activation Menu *****************
    Private Sub Activate_Particular_Module_TCAAT_Pro()

        ' Same flow as the TCTemplate method, but against SerialNoKey_MST_TCAAT_pro, the Java_TP
        ' subkey and table, and the TMAIDPro marker.
        Dim Harddrive As String = "C"

        Dim Yahoo, UUID, KeyLicenseID As String
        Dim ActDate As Date
        Dim todaydifference, Experydifference As Date
        Dim Lanswitch As String
        Dim UUIDQuery As String
        ' Same column layout as the TCTemplate query: the day difference is column 5 and the
        ' shifted server time is column 4.
        UUIDQuery = "select SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCAAT_pro.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_TCAAT_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT_pro.Sc_No and SerialNoKey_MST_TCAAT_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        Dim Sdr1 As SqlDataReader

        Using sc1 As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
            sc1.Open()
            Using cmd1 As New SqlCommand(UUIDQuery, sc1)
                ' A Nothing serial number becomes an empty string, which matches no row.
                cmd1.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                Sdr1 = cmd1.ExecuteReader()
                ' Only the last row read is kept. With no rows the default dates make the
                ' system-date check below stop the method.
                While Sdr1.Read()
                    ActDate = Sdr1.Item(0)

                    Yahoo = Sdr1.Item(1)

                    UUID = Sdr1.Item(2)

                    Experydifference = Sdr1.Item(3)

                    todaydifference = Sdr1.Item(4)
                    KeyLicenseID = Sdr1.Item(5)
                    ' Lanswitch is taken as text so that CInt can parse it later. KeyLicenseID
                    ' gets the same column-5 value.
                    Lanswitch = Sdr1.Item(5).ToString
                End While
                Sdr1.Close()
            End Using
            sc1.Close()
        End Using

        ' Expired licences stop here, before any registry or table write.
        If todaydifference.Date > Experydifference.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Currentdate As DateTime = Now
        ' The local date must match the server date shifted by Time_2_add_For_server minutes.
        If Currentdate.Date <> todaydifference.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim DigitkeyID As String = Nothing
        Dim User_DigitkeyID As String = Nothing
        Dim User_ClientNameID As String = Nothing
        Dim User_UserId As String
        Dim Path As String
        Dim regRoot As RegistryKey
        Dim Dtnow As CurrentDate
        Dim encryptWinid_datamigration As String

        Try

            ' A failed MAC read stores a single space.
            encryptWinid_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception
            encryptWinid_datamigration = " "
        End Try


        ' The subkey name and the insert target table below must stay the same name.
        Path = "WinCAAT\" & "Java_TP"


        '--->Open Soft virtual
        If Reactivate_Type_of_user = 0 Then
            ' Writable Software key in the current user hive for type 0, in the machine hive for
            ' type 1.
            regRoot = Registry.CurrentUser.OpenSubKey("Software", True)

        ElseIf Reactivate_Type_of_user = 1 Then
            regRoot = Registry.LocalMachine.OpenSubKey("Software", True)

        End If

        '---> create key.
        regRoot = regRoot.CreateSubKey(Path)

        '---> Create soft key entries.
        Dim encryptCompID_datamigration As String
        Try
            encryptCompID_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
        Catch ex As Exception
            encryptCompID_datamigration = " "
        End Try
        regRoot.SetValue("CompID", encryptCompID_datamigration)

        Dim encryptProcessorId_datamigration As String
        Try
            encryptProcessorId_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId.ToString)
        Catch ex As Exception
            encryptProcessorId_datamigration = " "
        End Try
        regRoot.SetValue("FUID", encryptProcessorId_datamigration)

        Dim encryptVolumeSerial_datamigration As String

        Try
            ' Volume serial of drive C. Failures fall back to a single space, as with CompID and
            ' FUID.
            encryptVolumeSerial_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial(Harddrive).ToString)
        Catch ex As Exception
            encryptVolumeSerial_datamigration = " "
        End Try
        regRoot.SetValue("RFID", encryptVolumeSerial_datamigration)


        regRoot.SetValue("WID", encryptWinid_datamigration)

        Try
            ' Unpadded date parts from the server activation date. An exception here silently
            ' skips OFID, MFID and YFID.
            Dtnow.Day = CStr(ActDate.Day)
            Dtnow.Month = CStr(ActDate.Month)
            Dtnow.Year = CStr(ActDate.Year)


            Dtnow.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Dtnow.Day)
            Dtnow.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Dtnow.Month)
            Dtnow.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Dtnow.Year)

            regRoot.SetValue("OFID", Dtnow.Day)
            regRoot.SetValue("MFID", Dtnow.Month)
            regRoot.SetValue("YFID", Dtnow.Year)

        Catch ex As Exception
        End Try

        Dim encryptYahoo_datamigration As String

        encryptYahoo_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Yahoo)

        regRoot.SetValue("Yahoo", encryptYahoo_datamigration)


        Dim EncryptUUID_datamigration As String

        ' UUID receives the licence day count read from column 2.
        EncryptUUID_datamigration = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, UUID)


        regRoot.SetValue("UUID", EncryptUUID_datamigration)

        DigitkeyID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Master_serialNumber)
        regRoot.SetValue("Digit16", DigitkeyID)
        ' The module marker is stored under TMAIDPro, and the insert uses the same column name.
        User_DigitkeyID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "TCAAT_Pro_Active")
        regRoot.SetValue("TMAIDPro", User_DigitkeyID)

        KeyLicenseID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KeyLicenseID)
        regRoot.SetValue("KLID", KeyLicenseID)

        Try
            ' Zero or a negative day difference stores today's date. A positive difference stores
            ' the server expiry date in the format produced by
            ' Update_Expiry_Date_to_One_Standard_Format_from_Server. A conversion failure leaves
            ' LANG unwritten.
            If CInt(Lanswitch) <= 0 Or Lanswitch = Nothing Then

                Currentdate = Date.Now
                Currentdate = Currentdate.AddDays(0)
                Dim numericMonthdifferencetoday As String = Currentdate.ToString("MM/dd/yyyy")
                numericMonthdifferencetoday = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, numericMonthdifferencetoday)
                regRoot.SetValue("LANG", numericMonthdifferencetoday)
            Else

                Dim numericMonthdifference As String
                numericMonthdifference = Update_Expiry_Date_to_One_Standard_Format_from_Server(Experydifference.Date)
                numericMonthdifference = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, numericMonthdifference)
                regRoot.SetValue("LANG", numericMonthdifference)

            End If
        Catch ex As Exception

        End Try
        ' USERID comes from Txt_ClientName and DPID from the fixed text "PAID". Errors are
        ' swallowed, which leaves User_ClientNameID as Nothing.
        Try
            User_UserId = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "PAID")
            User_ClientNameID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_ClientName.Text)
            regRoot.SetValue("USERID", User_ClientNameID)
            regRoot.SetValue("DPID", User_UserId)
        Catch ex As Exception

        End Try

        ' The registry key is closed before the table write, so registry values persist even when
        ' the insert fails.
        regRoot.Close()

        Dim WinsqlExecute_reactive_data As String = Nothing
        Try
            Using _Connection As New OleDb.OleDbConnection(Activation_Global_Variables.GetConnectionStringTree)
                _Connection.Open()

                ' Positional ? parameters: the AddWithValue order below must match this column
                ' list exactly.
                WinsqlExecute_reactive_data = "Insert Into [Java_TP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TMAIDPro]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                Using cmd1234 As New OleDb.OleDbCommand(WinsqlExecute_reactive_data, _Connection)
                    cmd1234.Parameters.AddWithValue("@CompID", encryptCompID_datamigration.ToString)
                    cmd1234.Parameters.AddWithValue("@FUID", encryptProcessorId_datamigration.ToString)
                    cmd1234.Parameters.AddWithValue("@RFID", encryptVolumeSerial_datamigration.ToString)
                    cmd1234.Parameters.AddWithValue("@WID", encryptWinid_datamigration.ToString)
                    ' A Nothing client id makes ToString throw, and the outer Catch then skips the
                    ' insert without any message.
                    cmd1234.Parameters.AddWithValue("@UserId", User_ClientNameID.ToString)
                    cmd1234.Parameters.AddWithValue("@OFID", Dtnow.Day.ToString)
                    cmd1234.Parameters.AddWithValue("@MFID", Dtnow.Month.ToString)
                    cmd1234.Parameters.AddWithValue("@YFID", Dtnow.Year.ToString)
                    cmd1234.Parameters.AddWithValue("@Yahoo", encryptYahoo_datamigration.ToString)
                    cmd1234.Parameters.AddWithValue("@UUID", EncryptUUID_datamigration.ToString)
                    cmd1234.Parameters.AddWithValue("@KLID", KeyLicenseID)
                    cmd1234.Parameters.AddWithValue("@Digit16", DigitkeyID.ToString)
                    cmd1234.Parameters.AddWithValue("@TMAIDPro", User_DigitkeyID)

                    cmd1234.ExecuteNonQuery()
                End Using

                _Connection.Close()

            End Using

        Catch ex As Exception

        End Try

    End Sub
    '*************************************************
    '*************************************************


End Class
End Namespace
