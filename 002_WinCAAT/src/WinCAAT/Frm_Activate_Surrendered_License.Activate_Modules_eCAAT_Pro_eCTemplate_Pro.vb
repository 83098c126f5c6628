' Activates one paid module on this machine from a serial number, with one routine for eCAAT Pro
' and one for eCTemplate Pro. Each routine reads the licence row for Master_serialNumber from the
' CRM SQL Server and stops with a message if the licence has expired or the local date differs
' from the server date. It then encrypts hardware identifiers, licence fields and the client name
' with EncryptJustMeBoth and gWinPwd. It writes them as values under a per-module subkey of
' Software in the hive picked by Reactivate_Type_of_user, then inserts the same encrypted set as
' one row into the module's table in the local OleDb database. The two routines differ only in the
' CRM table, the subkey and table name, and the module marker value and its column.
Imports System
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.SqlClient
Imports System.Net.WebException
Imports System.Management

Imports System.Drawing.Printing
Imports System.Drawing.Color
Imports System.StringComparison

Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form


#Region "Activate_Particular_Module_eCAAT"

    ''' <summary>
    ''' Reactivates the eCAAT Pro module for Master_serialNumber. It reads the licence row from the
    ''' CRM server and stops on expiry or a system date mismatch. It then writes encrypted hardware
    ''' and licence values under Software\SelveTec Java_eP, and inserts the same set into the local
    ''' Java_eP table.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAAT_Pro()
        Dim From_Date_Text_Book As Date
        Dim YahooMail As String = Nothing
        Dim UUID As String = Nothing
        Dim Key_Lic_ID As String = Nothing
        Dim Current_Exp_Date As Date
        Dim Current_Date As Date
        Dim Execute_SQL_Query_to_CRM As String
        Dim Diff_Date As String = Nothing

        ' Columns, by index: 0 activation date, 1 numeric key, 2 licence day count, 3 expiry
        ' (activation date plus that count), 4 server time shifted by Time_2_add_For_server
        ' minutes, and 5 whole days from that shifted time to expiry. For example, activation on 1
        ' Jan with 30 days gives expiry 31 Jan, and a shifted server date of 25 Jan gives 6.
        Execute_SQL_Query_to_CRM = "select SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_pro.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_pro.Sc_No and SerialNoKey_MST_eCAAT_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Dim rdrTest As SqlDataReader
        Dim Temp_Ckh_Pro As String
        Dim Temp_Ckh_Pro1 As String
        Dim Temp_Ckh_Pro2 As String
        Dim Temp_Ckh_Pro3 As String
        Dim Temp_Ckh_Pro4 As String
        Dim Temp_Ckh_Pro5 As String
        Dim KeyCounter As String
        Dim Temp_Ckh_Pro7 As String
        Dim Temp_Ckh_Pro8 As String
        Dim key_Null_Space As String
        Dim Key_track2000 As Microsoft.Win32.RegistryKey
        Dim CurrentDate As CurrentDate
        Dim Temp_Ckh_Pro9 As String
        Dim ssSQL1 As String
        Dim New_exp_Date As String
        Dim crm_con As SqlConnection = New SqlConnection(CRM_Connection_String)
        Try
            crm_con.Open()
            Dim crm_com As SqlCommand = New SqlCommand(Execute_SQL_Query_to_CRM, crm_con)
            Try
                crm_com.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                rdrTest = crm_com.ExecuteReader()
                ' Every returned row overwrites the locals, so the last row wins. With no rows,
                ' both dates keep the default Date value, so the expiry test below passes and the
                ' system date test stops the routine.
                Do While rdrTest.Read()
                    From_Date_Text_Book = rdrTest(0)
                    YahooMail = rdrTest(1)
                    UUID = rdrTest(2)
                    Current_Exp_Date = rdrTest(3)
                    Current_Date = rdrTest(4)
                    Key_Lic_ID = rdrTest(5)
                    Diff_Date = rdrTest(5)
                Loop
                rdrTest.Close()
            Finally
                If Not crm_com Is Nothing Then CType(crm_com, IDisposable).Dispose()
            End Try
            crm_con.Close()
        Finally
            If Not crm_con Is Nothing Then CType(crm_con, IDisposable).Dispose()
        End Try

        ' Only calendar dates are compared, so the licence still works on its expiry day. For
        ' example, expiry 31 Jan with a server time of 31 Jan 23:00 is not expired.
        If Current_Date.Date > (Current_Exp_Date.Date) Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Sysdate As Date = Now

        Dim compare_System_server_date As Integer
        ' The local date must equal the shifted server date exactly. A one-day gap, for instance
        ' just after midnight in one clock only, aborts before anything is written.
        compare_System_server_date = DateTime.Compare(Sysdate.Date, Current_Date.Date)
        If (compare_System_server_date) <> 0 Then
            MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        KeyCounter = Nothing
        Temp_Ckh_Pro7 = Nothing
        Temp_Ckh_Pro8 = Nothing
        Try
            ' The MAC address is read before the registry key is opened. Like the other hardware
            ' reads, a failure stores a single unencrypted space instead of aborting.
            Temp_Ckh_Pro3 = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim().ToString())
        Catch ex As Exception
            Temp_Ckh_Pro3 = " "
        End Try
        key_Null_Space = "WinCAAT\Java_eP"
        ' 0 selects HKEY_CURRENT_USER and 1 selects HKEY_LOCAL_MACHINE. Software is opened
        ' writable because the values below are written through the subkey created from it.
        If Reactivate_Type_of_user = 0 Then
            Key_track2000 = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf Reactivate_Type_of_user = 1 Then
            Key_track2000 = Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        ' CreateSubKey opens the subkey if it exists and creates it if not, so reactivation
        ' overwrites earlier values of the same names instead of failing.
        Key_track2000 = Key_track2000.CreateSubKey(key_Null_Space)
        Try
            Temp_Ckh_Pro = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
        Catch ex As Exception
            Temp_Ckh_Pro = " "
        End Try

        Key_track2000.SetValue("CompID", Temp_Ckh_Pro)

        Try
            Temp_Ckh_Pro1 = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
        Catch ex As Exception
            Temp_Ckh_Pro1 = " "
        End Try
        Key_track2000.SetValue("FUID", Temp_Ckh_Pro1)

        Try
            Temp_Ckh_Pro2 = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch ex As Exception
            Temp_Ckh_Pro2 = " "
        End Try
        Key_track2000.SetValue("RFID", Temp_Ckh_Pro2)
        Key_track2000.SetValue("WID", Temp_Ckh_Pro3)


        Try
            ' The activation date is split into day, month and year, and each field is replaced in
            ' place by its encrypted form. The encrypted fields are stored as OFID, MFID and YFID
            ' and reused for the table row. A failure here is swallowed, and these three registry
            ' values are not written.
            CurrentDate.Day = From_Date_Text_Book.Day
            CurrentDate.Month = From_Date_Text_Book.Month
            CurrentDate.Year = From_Date_Text_Book.Year
            CurrentDate.Day = EncryptJustMeBoth(gWinPwd, CurrentDate.Day)
            CurrentDate.Month = EncryptJustMeBoth(gWinPwd, CurrentDate.Month)
            CurrentDate.Year = EncryptJustMeBoth(gWinPwd, CurrentDate.Year)
            Key_track2000.SetValue("OFID", CurrentDate.Day)
            Key_track2000.SetValue("MFID", CurrentDate.Month)
            Key_track2000.SetValue("YFID", CurrentDate.Year)
        Catch ex As Exception
        End Try

        ' These values are not inside a Try, so an exception from encryption or SetValue here
        ' leaves the routine with the key still open and no table row.
        Temp_Ckh_Pro4 = EncryptJustMeBoth(gWinPwd, YahooMail)
        Key_track2000.SetValue("Yahoo", Temp_Ckh_Pro4)
        Temp_Ckh_Pro5 = EncryptJustMeBoth(gWinPwd, UUID)
        Key_track2000.SetValue("UUID", Temp_Ckh_Pro5)
        KeyCounter = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
        Key_track2000.SetValue("Digit16", KeyCounter)

        Temp_Ckh_Pro7 = EncryptJustMeBoth(gWinPwd, "eCAAT_Pro_Active")
        Key_track2000.SetValue("MAINSIDPro", Temp_Ckh_Pro7)

        ' KLID is taken from column 5 of the query, the same column as Diff_Date.
        Key_Lic_ID = EncryptJustMeBoth(gWinPwd, Key_Lic_ID)
        Key_track2000.SetValue("KLID", Key_Lic_ID)

        Try
            ' Because the expired case returned earlier, a count of 0 or less means the expiry
            ' falls on the server's current day. For example, expiry 31 Jan with a server date of
            ' 31 Jan gives 0, so LANG holds today's date as MM/dd/yyyy. Otherwise the server
            ' expiry date is formatted by Update_Expiry_Date_to_One_Standard_Format_from_Server
            ' before encryption.
            If CInt(Diff_Date) <= 0 Or Diff_Date = Nothing Then
                Sysdate = Date.Now
                ' AddDays(0) leaves the date unchanged, so LANG gets exactly today's date.
                Sysdate = Sysdate.AddDays(0)
                New_exp_Date = Sysdate.ToString("MM/dd/yyyy")
                New_exp_Date = EncryptJustMeBoth(gWinPwd, New_exp_Date)
                Key_track2000.SetValue("LANG", New_exp_Date)

            Else
                New_exp_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Current_Exp_Date.Date)
                New_exp_Date = EncryptJustMeBoth(gWinPwd, New_exp_Date)
                Key_track2000.SetValue("LANG", New_exp_Date)
            End If
        Catch ex As Exception

        End Try

        Try

            ' DPID stores the encrypted marker "PAID", and USERID stores the client name typed on
            ' this form. Both are skipped silently if encryption or writing fails.
            Temp_Ckh_Pro9 = EncryptJustMeBoth(gWinPwd, "PAID")
            Temp_Ckh_Pro8 = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            Key_track2000.SetValue("USERID", Temp_Ckh_Pro8)
            Key_track2000.SetValue("DPID", Temp_Ckh_Pro9)

        Catch ex As Exception

        End Try
        ' The key is closed before the database work, so every registry value is already committed
        ' whether or not the insert below succeeds.
        Key_track2000.Close()

        ssSQL1 = Nothing
        Try

            Using conn2 As OleDbConnection = New OleDbConnection(GetConnectionStringTree())
                conn2.Open()
                ' OleDb binds the ? placeholders by position, not by the parameter names, so the
                ' AddWithValue calls must follow the column list order exactly. LANG and DPID are
                ' written only to the registry.
                ssSQL1 = "Insert Into [Java_eP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MAINSIDPro]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Using DBcmd As OleDbCommand = New OleDbCommand(ssSQL1, conn2)
                    DBcmd.Parameters.AddWithValue("@CompID", Temp_Ckh_Pro.ToString())
                    DBcmd.Parameters.AddWithValue("@FUID", Temp_Ckh_Pro1.ToString())
                    DBcmd.Parameters.AddWithValue("@RFID", Temp_Ckh_Pro2.ToString())
                    DBcmd.Parameters.AddWithValue("@WID", Temp_Ckh_Pro3.ToString())
                    DBcmd.Parameters.AddWithValue("@UserId", Temp_Ckh_Pro8.ToString())
                    DBcmd.Parameters.AddWithValue("@OFID", CurrentDate.Day.ToString())
                    DBcmd.Parameters.AddWithValue("@MFID", CurrentDate.Month.ToString())
                    DBcmd.Parameters.AddWithValue("@YFID", CurrentDate.Year.ToString())
                    DBcmd.Parameters.AddWithValue("@Yahoo", Temp_Ckh_Pro4.ToString())
                    DBcmd.Parameters.AddWithValue("@UUID", Temp_Ckh_Pro5.ToString())
                    ' KLID and MAINSIDPro fall back to an empty string when Nothing, while the
                    ' other parameters call ToString and need a value.
                    DBcmd.Parameters.AddWithValue("@KLID", If(Key_Lic_ID, String.Empty))
                    DBcmd.Parameters.AddWithValue("@Digit16", KeyCounter.ToString())
                    DBcmd.Parameters.AddWithValue("@MAINSIDPro", If(Temp_Ckh_Pro7, String.Empty))
                    ' Any failure in opening or inserting is swallowed, so the registry can hold
                    ' the activation without a matching table row.
                    DBcmd.ExecuteNonQuery()

                End Using
                conn2.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub
#End Region


#Region "Activate_Particular_Module_eCTemplate"
    ''' <summary>
    ''' Same flow as the eCAAT Pro activation, but for the eCTemplate Pro module. It reads
    ''' SerialNoKey_MST_eCTemplate_pro and writes under Software\SelveTec Java_CEP and the Java_CEP
    ''' table.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCTemplate_Pro()
        Dim From_Date_Text_Book As Date
        Dim YahooMail As String = Nothing
        Dim UUID As String = Nothing
        Dim Key_Lic_ID As String = Nothing
        Dim Current_Exp_Date As Date
        Dim Current_Date As Date
        Dim Execute_SQL_Query_to_CRM As String
        Dim Diff_Date As String = Nothing

        ' Same column layout as the eCAAT Pro query, but the days, activation date and expiry come
        ' from the eCTemplate Pro licence table.
        Execute_SQL_Query_to_CRM = "select SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate_pro.Sc_No and SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Dim rdrTest As SqlDataReader
        Dim Temp_Ckh_Pro As String
        Dim Temp_Ckh_Pro1 As String
        Dim Temp_Ckh_Pro2 As String
        Dim Temp_Ckh_Pro3 As String
        Dim Temp_Ckh_Pro4 As String
        Dim Temp_Ckh_Pro5 As String
        Dim KeyCounter As String
        Dim Temp_Ckh_Pro7 As String
        Dim Temp_Ckh_Pro8 As String
        Dim key_Null_Space As String
        Dim Key_track2000 As Microsoft.Win32.RegistryKey
        Dim CurrentDate As CurrentDate
        Dim Temp_Ckh_Pro9 As String
        Dim ssSQL1 As String
        Dim New_exp_Date As String
        Dim crm_con As SqlConnection = New SqlConnection(CRM_Connection_String)
        Try
            crm_con.Open()
            Dim crm_com As SqlCommand = New SqlCommand(Execute_SQL_Query_to_CRM, crm_con)
            Try
                crm_com.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                rdrTest = crm_com.ExecuteReader()
                ' As in the eCAAT Pro routine, the last row wins, and no rows leaves default dates
                ' that fail the system date test.
                Do While rdrTest.Read()
                    From_Date_Text_Book = rdrTest(0)
                    YahooMail = rdrTest(1)
                    UUID = rdrTest(2)
                    Current_Exp_Date = rdrTest(3)
                    Current_Date = rdrTest(4)
                    Key_Lic_ID = rdrTest(5)
                    Diff_Date = rdrTest(5)
                Loop
                rdrTest.Close()
            Finally
                If Not crm_com Is Nothing Then CType(crm_com, IDisposable).Dispose()
            End Try
            crm_con.Close()
        Finally
            If Not crm_con Is Nothing Then CType(crm_con, IDisposable).Dispose()
        End Try

        ' Compares calendar dates only, so the expiry day itself is still accepted.
        If Current_Date.Date > (Current_Exp_Date.Date) Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Sysdate As Date = Now

        Dim compare_System_server_date As Integer
        ' Stops unless the local date equals the shifted server date to the day.
        compare_System_server_date = DateTime.Compare(Sysdate.Date, Current_Date.Date)
        If (compare_System_server_date) <> 0 Then
            MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        KeyCounter = Nothing
        Temp_Ckh_Pro7 = Nothing
        Temp_Ckh_Pro8 = Nothing
        Try
            ' A failed MAC read stores a single space, and activation continues.
            Temp_Ckh_Pro3 = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim().ToString())
        Catch ex As Exception
            Temp_Ckh_Pro3 = " "
        End Try
        ' This subkey keeps the eCTemplate Pro values apart from the eCAAT Pro subkey, although
        ' most value names are the same.
        key_Null_Space = "WinCAAT\Java_CEP"
        If Reactivate_Type_of_user = 0 Then
            Key_track2000 = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf Reactivate_Type_of_user = 1 Then
            Key_track2000 = Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        ' Reuses the existing subkey if present, so a second activation overwrites the earlier
        ' values.
        Key_track2000 = Key_track2000.CreateSubKey(key_Null_Space)
        Try
            Temp_Ckh_Pro = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
        Catch ex As Exception
            Temp_Ckh_Pro = " "
        End Try

        Key_track2000.SetValue("CompID", Temp_Ckh_Pro)

        Try
            Temp_Ckh_Pro1 = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
        Catch ex As Exception
            Temp_Ckh_Pro1 = " "
        End Try
        Key_track2000.SetValue("FUID", Temp_Ckh_Pro1)

        Try
            Temp_Ckh_Pro2 = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch ex As Exception
            Temp_Ckh_Pro2 = " "
        End Try
        Key_track2000.SetValue("RFID", Temp_Ckh_Pro2)
        Key_track2000.SetValue("WID", Temp_Ckh_Pro3)


        Try
            ' Day, month and year of the activation date are encrypted in place and stored as
            ' OFID, MFID and YFID. An error here skips these three values without stopping.
            CurrentDate.Day = From_Date_Text_Book.Day
            CurrentDate.Month = From_Date_Text_Book.Month
            CurrentDate.Year = From_Date_Text_Book.Year
            CurrentDate.Day = EncryptJustMeBoth(gWinPwd, CurrentDate.Day)
            CurrentDate.Month = EncryptJustMeBoth(gWinPwd, CurrentDate.Month)
            CurrentDate.Year = EncryptJustMeBoth(gWinPwd, CurrentDate.Year)
            Key_track2000.SetValue("OFID", CurrentDate.Day)
            Key_track2000.SetValue("MFID", CurrentDate.Month)
            Key_track2000.SetValue("YFID", CurrentDate.Year)
        Catch ex As Exception
        End Try

        Temp_Ckh_Pro4 = EncryptJustMeBoth(gWinPwd, YahooMail)
        Key_track2000.SetValue("Yahoo", Temp_Ckh_Pro4)
        Temp_Ckh_Pro5 = EncryptJustMeBoth(gWinPwd, UUID)
        Key_track2000.SetValue("UUID", Temp_Ckh_Pro5)
        KeyCounter = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
        Key_track2000.SetValue("Digit16", KeyCounter)

        ' This module's marker is stored under eCTPAID rather than MAINSIDPro, so the two modules'
        ' markers differ in both value name and content.
        Temp_Ckh_Pro7 = EncryptJustMeBoth(gWinPwd, "eCTemplatePro_Active")
        Key_track2000.SetValue("eCTPAID", Temp_Ckh_Pro7)

        Key_Lic_ID = EncryptJustMeBoth(gWinPwd, Key_Lic_ID)
        Key_track2000.SetValue("KLID", Key_Lic_ID)
        Try
            ' A count of 0 or less means expiry is today, so today's date is stored in LANG.
            ' Otherwise the server expiry date, formatted by the shared helper, is encrypted and
            ' stored.
            If CInt(Diff_Date) <= 0 Or Diff_Date = Nothing Then
                Sysdate = Date.Now
                Sysdate = Sysdate.AddDays(0)
                New_exp_Date = Sysdate.ToString("MM/dd/yyyy")
                New_exp_Date = EncryptJustMeBoth(gWinPwd, New_exp_Date)
                Key_track2000.SetValue("LANG", New_exp_Date)

            Else
                New_exp_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Current_Exp_Date.Date)
                New_exp_Date = EncryptJustMeBoth(gWinPwd, New_exp_Date)
                Key_track2000.SetValue("LANG", New_exp_Date)
            End If
        Catch ex As Exception

        End Try

        Try

            ' Writes the encrypted client name and the "PAID" marker. Failures are ignored.
            Temp_Ckh_Pro9 = EncryptJustMeBoth(gWinPwd, "PAID")
            Temp_Ckh_Pro8 = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            Key_track2000.SetValue("USERID", Temp_Ckh_Pro8)
            Key_track2000.SetValue("DPID", Temp_Ckh_Pro9)
        Catch ex As Exception

        End Try
        ' Closing here commits the registry values before the table insert is tried.
        Key_track2000.Close()

        ssSQL1 = Nothing
        Try

            Using conn2 As OleDbConnection = New OleDbConnection(GetConnectionStringTree())
                conn2.Open()
                ' The column order must match the positional parameters below. The last column
                ' holds the eCTemplate Pro marker.
                ssSQL1 = "Insert Into [Java_CEP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[eCTPAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Using DBcmd As OleDbCommand = New OleDbCommand(ssSQL1, conn2)
                    DBcmd.Parameters.AddWithValue("@CompID", Temp_Ckh_Pro.ToString())
                    DBcmd.Parameters.AddWithValue("@FUID", Temp_Ckh_Pro1.ToString())
                    DBcmd.Parameters.AddWithValue("@RFID", Temp_Ckh_Pro2.ToString())
                    DBcmd.Parameters.AddWithValue("@WID", Temp_Ckh_Pro3.ToString())
                    DBcmd.Parameters.AddWithValue("@UserId", Temp_Ckh_Pro8.ToString())
                    DBcmd.Parameters.AddWithValue("@OFID", CurrentDate.Day.ToString())
                    DBcmd.Parameters.AddWithValue("@MFID", CurrentDate.Month.ToString())
                    DBcmd.Parameters.AddWithValue("@YFID", CurrentDate.Year.ToString())
                    DBcmd.Parameters.AddWithValue("@Yahoo", Temp_Ckh_Pro4.ToString())
                    DBcmd.Parameters.AddWithValue("@UUID", Temp_Ckh_Pro5.ToString())
                    DBcmd.Parameters.AddWithValue("@KLID", If(Key_Lic_ID, String.Empty))
                    DBcmd.Parameters.AddWithValue("@Digit16", KeyCounter.ToString())
                    DBcmd.Parameters.AddWithValue("@eCTPAID", If(Temp_Ckh_Pro7, String.Empty))
                    ' Insert errors are swallowed, leaving the registry values in place without a
                    ' table row.
                    DBcmd.ExecuteNonQuery()

                End Using
                conn2.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
End Namespace
