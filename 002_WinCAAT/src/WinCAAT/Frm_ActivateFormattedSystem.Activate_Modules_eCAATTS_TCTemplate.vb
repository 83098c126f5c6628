' Activates two licensed modules on this machine, one per method, and both methods follow the same
' sequence. Each method looks up the master serial number on the SQL Server named by
' CRM_Connection_String, joining the module's serial key table to SerialNoKey_MST_New_Logic. It
' stops with a message if the license has run out or if the local date differs from the server's
' adjusted date. Otherwise it encrypts hardware identifiers, the activation date parts, serial
' data, a module marker, the remaining-day count, a report date and the client name with
' EncryptJustMeBoth and gWinPwd. It writes them under a WinCAAT subkey of Software in the
' registry, then inserts the same encrypted values as one row into a matching table of the OleDb
' database from GetConnectionStringTree.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization
Imports System.IO
Imports Microsoft.Win32

Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Management

Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activates the eCAATTS module, using registry subkey WinCAAT\Java_ST, table Java_ST and the
    ''' marker value TTSID. It needs Master_SerialNumber set and UserType equal to "0" or "1".
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAATTS()
        Dim DBSERIALNO As String = Nothing
        Dim Generated_SerialNo As String = Nothing
        Dim Activation_GeneratedDate As Date
        Dim LicenseDays As String = Nothing

        Dim Expiry_Date As Date
        Dim Diff_Date As Date
        Dim ssql As String = Nothing
        ' Columns by index: 0 is the activation date, 1 the numeric key, 2 the license day count,
        ' 3 the activation date plus license days, 4 the server time shifted by @TimeToAdd
        ' minutes, and 5 the whole days from that shifted time to the expiry. Example: activated 1
        ' March with 30 days gives an expiry of 31 March, and a shifted server time of 21 March
        ' makes column 5 equal 10.
        ssql = "select SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_TS.No_of_Days_License " +
                                                            ",DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date]" +
                                                            ",DATEADD(minute,@TimeToAdd,GETDATE()), datediff (d, DATEADD(minute,@TimeToAdd,GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate)) as [Diff date]" +
                                                            " from SerialNoKey_MST_eCAAT_TS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No " +
                                                            "and SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo " +
                                                            "where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Dim SrLine_ScNo As String = Nothing

        Using connection As New SqlConnection(CRM_Connection_String)
            connection.Open()
            Using command As New SqlCommand(ssql, connection)
                command.Parameters.AddWithValue("@TimeToAdd", Time_2_add_For_server)
                ' An empty string is sent instead of Nothing, so the query still runs and simply
                ' matches no row.
                command.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                Dim reader As SqlDataReader = command.ExecuteReader()

                ' If several rows match, the last one read wins. If none match, every date stays
                ' at the Date default, 1 January of year 1.
                While reader.Read()
                    Activation_GeneratedDate = reader(0)
                    DBSERIALNO = reader(1)
                    Generated_SerialNo = reader(2)

                    Expiry_Date = reader(3)
                    ' Diff_Date receives the shifted server time from column 4. Column 5, the
                    ' remaining day count, goes into both LicenseDays and SrLine_ScNo.
                    Diff_Date = reader(4)
                    LicenseDays = reader(5)
                    SrLine_ScNo = reader(5).ToString

                End While
                reader.Close()
            End Using
            connection.Close()
        End Using


        ' Activation counts as expired only when the shifted server date is later than the expiry
        ' date, so on the expiry day itself the check passes. WINCER_PF.processThread is closed
        ' before each message box that ends activation.
        If Diff_Date.Date > Expiry_Date.Date Then
            WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim SysTodayDateTime As DateTime = Now

        ' The local clock must be on the same calendar day as the shifted server time. With no
        ' matching row, Diff_Date is the default date, so this check ends activation.
        If SysTodayDateTime.Date <> Diff_Date.Date Then
            WINCER_PF.processThread.Close()
            MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim TM_Yahoo As String = Nothing
        Dim TM_UServId As String = Nothing
        Dim TM_PassWd As String = Nothing


        Dim TM_WID As String
        Try
            ' Each hardware value is encrypted in its own Try. On failure a single space is
            ' stored, so the registry value and the database column are still written.
            TM_WID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim.ToString())
        Catch ex As Exception
            TM_WID = " "
        End Try


        Dim path As String = "WinCAAT\Java_ST"

        'Create a new subkey or open it if already exists 
        'under the Software key of the selected base in Writable mode 
        Dim rKey As RegistryKey

        ' Only "0" (current user) and "1" (local machine) open a hive. Any other UserType leaves
        ' rKey Nothing, and the CreateSubKey call below then throws.
        If UserType = "0" Then
            rKey = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            rKey = Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        ' rKey is reassigned to the module subkey, and every SetValue call below writes there
        ' until Close. A repeated activation overwrites the same value names.
        rKey = rKey.CreateSubKey(path)

        Dim TM_Motherboard As String
        Try
            TM_Motherboard = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString())
        Catch ex As Exception
            TM_Motherboard = " "
        End Try

        rKey.SetValue("CompID", TM_Motherboard)

        Dim TM_ROMID As String
        Try
            TM_ROMID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
        Catch ex As Exception
            TM_ROMID = " "
        End Try

        rKey.SetValue("FUID", TM_ROMID)

        Dim TM_BIOSID As String
        Try
            ' The value stored as RFID comes from the volume serial of drive C.
            TM_BIOSID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch ex As Exception
            TM_BIOSID = " "
        End Try

        rKey.SetValue("RFID", TM_BIOSID)

        rKey.SetValue("WID", TM_WID)

        Dim TM_CurrentDate As New CurrentDate
        Try

            ' The server's activation date, not today's date, is split into day, month and year.
            ' Each part is encrypted in place and written, and these same encrypted fields feed
            ' OFID, MFID and YFID in the insert below.
            TM_CurrentDate.Day = Activation_GeneratedDate.Day
            TM_CurrentDate.Month = Activation_GeneratedDate.Month
            TM_CurrentDate.Year = Activation_GeneratedDate.Year

            TM_CurrentDate.Day = EncryptJustMeBoth(gWinPwd, TM_CurrentDate.Day)
            TM_CurrentDate.Month = EncryptJustMeBoth(gWinPwd, TM_CurrentDate.Month)
            TM_CurrentDate.Year = EncryptJustMeBoth(gWinPwd, TM_CurrentDate.Year)

            rKey.SetValue("OFID", TM_CurrentDate.Day)
            rKey.SetValue("MFID", TM_CurrentDate.Month)
            rKey.SetValue("YFID", TM_CurrentDate.Year)
        Catch ex As Exception

        End Try

        ' These serial and marker writes sit outside any Try, so an exception here ends the method
        ' before the database insert.
        TM_Yahoo = EncryptJustMeBoth(gWinPwd, DBSERIALNO)
        rKey.SetValue("Yahoo", TM_Yahoo)

        TM_UServId = EncryptJustMeBoth(gWinPwd, Generated_SerialNo)
        rKey.SetValue("UUID", TM_UServId)

        TM_PassWd = EncryptJustMeBoth(gWinPwd, Master_SerialNumber)
        rKey.SetValue("Digit16", TM_PassWd)

        ' The encrypted module marker is stored under TTSID here and in the TTSID column below.
        Dim TM_GAMMA As String = EncryptJustMeBoth(gWinPwd, "eCAATTS_Active")
        rKey.SetValue("TTSID", TM_GAMMA)

        ' LicenseDays is overwritten with its encrypted form, which the insert later uses for
        ' KLID.
        LicenseDays = EncryptJustMeBoth(gWinPwd, LicenseDays)
        rKey.SetValue("KLID", LicenseDays)

        Dim TM_JAVA_RPT_Date As String

        Try



            ' The column 5 day count picks the LANG date. Zero or less stores today's local date
            ' as MM/dd/yyyy; otherwise the server expiry date, formatted by
            ' Update_Expiry_Date_to_One_Standard_Format_from_Server, is stored. Example: 10 days
            ' left takes the second branch, while 0 days (expiring today) takes the first. A value
            ' CInt cannot parse throws, is caught, and leaves LANG unwritten.
            If CInt(SrLine_ScNo) <= 0 Or SrLine_ScNo = Nothing Then
                Dim TM_ActivationDate As DateTime = DateTime.Now
                TM_ActivationDate = TM_ActivationDate.AddDays(0)
                TM_JAVA_RPT_Date = TM_ActivationDate.ToString("MM/dd/yyyy")
                TM_JAVA_RPT_Date = EncryptJustMeBoth(gWinPwd, TM_JAVA_RPT_Date)
                rKey.SetValue("LANG", TM_JAVA_RPT_Date)
            Else
                TM_JAVA_RPT_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Expiry_Date.Date)
                TM_JAVA_RPT_Date = EncryptJustMeBoth(gWinPwd, TM_JAVA_RPT_Date)
                rKey.SetValue("LANG", TM_JAVA_RPT_Date)
            End If
        Catch ex As Exception

        End Try

        Dim TM_LNNW As String
        Dim TM_PLVL As String
        Try

            ' TM_PLVL holds the encrypted client name from Txt_ClientName. It is saved as USERID
            ' and reused for the UserId column.
            TM_LNNW = EncryptJustMeBoth(gWinPwd, "PAID")
            TM_PLVL = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            rKey.SetValue("USERID", TM_PLVL)
            rKey.SetValue("DPID", TM_LNNW)

        Catch ex As Exception

        End Try
        ' The key is closed before the database write, so the registry values remain even if the
        ' insert fails.
        rKey.Close()

        Dim ssql1 As String = Nothing

        Try
            Using connection1 As New OleDbConnection(GetConnectionStringTree())
                connection1.Open()

                ' OleDb binds the ? placeholders by position, so the parameter order below must
                ' match the column list. The @ names play no part in binding.
                ssql1 = "Insert Into [Java_ST] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TTSID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                Using command1 As New OleDbCommand(ssql1, connection1)
                    command1.Parameters.AddWithValue("@CompID", TM_Motherboard.ToString)
                    command1.Parameters.AddWithValue("@FUID", TM_ROMID.ToString)
                    command1.Parameters.AddWithValue("@RFID", TM_BIOSID.ToString)
                    command1.Parameters.AddWithValue("@WID", TM_WID.ToString)
                    command1.Parameters.AddWithValue("@UserId", TM_PLVL.ToString)
                    command1.Parameters.AddWithValue("@OFID", TM_CurrentDate.Day.ToString)
                    command1.Parameters.AddWithValue("@MFID", TM_CurrentDate.Month.ToString)
                    command1.Parameters.AddWithValue("@YFID", TM_CurrentDate.Year.ToString)
                    command1.Parameters.AddWithValue("@Yahoo", TM_Yahoo.ToString)
                    command1.Parameters.AddWithValue("@UUID", TM_UServId.ToString)
                    ' KLID and TTSID fall back to an empty string when Nothing, while the other
                    ' values are passed through ToString.
                    command1.Parameters.AddWithValue("@KLID", If(LicenseDays, String.Empty))
                    command1.Parameters.AddWithValue("@Digit16", TM_PassWd.ToString)
                    command1.Parameters.AddWithValue("@TTSID", If(TM_GAMMA, String.Empty))
                    ' Each run inserts a new row, and the statement does not check for an existing
                    ' one.
                    command1.ExecuteNonQuery()
                End Using

                connection1.Close()
            End Using

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the eCAATTS method, but against SerialNoKey_MST_TCTemplate,
    ''' writing to registry subkey WinCAAT\Java_CT and table Java_CT with the marker under TCTAID. A
    ''' change to one method usually needs the same change in the other.
    ''' </summary>
    Private Sub Activate_Particular_Module_TCTemplate()
        Dim DBSERIALNO As String = Nothing
        Dim Generated_SerialNo As String = Nothing
        Dim Activation_GeneratedDate As Date
        Dim LicenseDays As String = Nothing

        Dim Expiry_Date As Date
        Dim Diff_Date As Date
        Dim ssql As String = Nothing
        ' Same column layout as the eCAATTS query, indices 0 to 5, with the activation date and
        ' license days taken from SerialNoKey_MST_TCTemplate.
        ssql = "select SerialNoKey_MST_TCTemplate.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCTemplate.No_of_Days_License " +
                                                            ",DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) as [Expiry Date]" +
                                                            ",DATEADD(minute,@TimeToAdd,GETDATE()), datediff (d, DATEADD(minute,@TimeToAdd,GETDATE()),DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate)) as [Diff date]" +
                                                            " from SerialNoKey_MST_TCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate.Sc_No " +
                                                            "and SerialNoKey_MST_TCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo " +
                                                            "where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Dim SrLine_ScNo As String = Nothing

        Using connection As New SqlConnection(CRM_Connection_String)
            connection.Open()
            Using command As New SqlCommand(ssql, connection)
                command.Parameters.AddWithValue("@TimeToAdd", Time_2_add_For_server)
                command.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                Dim reader As SqlDataReader = command.ExecuteReader()

                ' The last matching row wins. With no row, the dates stay at their defaults, which
                ' the system date check below rejects.
                While reader.Read()
                    Activation_GeneratedDate = reader(0)
                    DBSERIALNO = reader(1)
                    Generated_SerialNo = reader(2)

                    Expiry_Date = reader(3)
                    Diff_Date = reader(4)
                    LicenseDays = reader(5)

                    ' SrLine_ScNo takes column 5 directly here, converted to String because Option
                    ' Strict is Off.
                    SrLine_ScNo = reader(5)

                End While
                reader.Close()
            End Using
            connection.Close()
        End Using


        ' Expired only when the shifted server date is later than the expiry date computed from
        ' the TCTemplate row.
        If Diff_Date.Date > Expiry_Date.Date Then
            WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim SysTodayDateTime As DateTime = Now

        ' The local calendar day must equal the shifted server day, or activation stops before
        ' anything is written.
        If SysTodayDateTime.Date <> Diff_Date.Date Then
            WINCER_PF.processThread.Close()
            MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim TM_Yahoo As String = Nothing
        Dim TM_UServId As String = Nothing
        Dim TM_PassWd As String = Nothing

        Dim TM_WID As String
        Try
            TM_WID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim.ToString())
        Catch ex As Exception
            TM_WID = " "
        End Try


        ' The values written under this subkey match the eCAATTS method except for the marker
        ' name.
        Dim path As String = "WinCAAT\Java_CT"

        'Create a new subkey or open it if already exists 
        'under the Software key of the selected base in Writable mode 
        Dim rKey As RegistryKey

        ' UserType must be "0" or "1"; any other value leaves rKey Nothing before CreateSubKey.
        If UserType = "0" Then
            rKey = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            rKey = Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        rKey = rKey.CreateSubKey(path)

        Dim TM_Motherboard As String
        Try
            TM_Motherboard = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString())
        Catch ex As Exception
            TM_Motherboard = " "
        End Try

        rKey.SetValue("CompID", TM_Motherboard)

        Dim TM_ROMID As String
        Try
            TM_ROMID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
        Catch ex As Exception
            TM_ROMID = " "
        End Try

        rKey.SetValue("FUID", TM_ROMID)

        Dim TM_BIOSID As String
        Try
            TM_BIOSID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch ex As Exception
            TM_BIOSID = " "
        End Try

        rKey.SetValue("RFID", TM_BIOSID)

        rKey.SetValue("WID", TM_WID)

        ' The TCTemplate activation date is split, encrypted part by part, and reused for OFID,
        ' MFID and YFID in the insert.
        Dim TM_CurrentDate As New CurrentDate
        Try

            TM_CurrentDate.Day = Activation_GeneratedDate.Day
            TM_CurrentDate.Month = Activation_GeneratedDate.Month
            TM_CurrentDate.Year = Activation_GeneratedDate.Year

            TM_CurrentDate.Day = EncryptJustMeBoth(gWinPwd, TM_CurrentDate.Day)
            TM_CurrentDate.Month = EncryptJustMeBoth(gWinPwd, TM_CurrentDate.Month)
            TM_CurrentDate.Year = EncryptJustMeBoth(gWinPwd, TM_CurrentDate.Year)

            rKey.SetValue("OFID", TM_CurrentDate.Day)
            rKey.SetValue("MFID", TM_CurrentDate.Month)
            rKey.SetValue("YFID", TM_CurrentDate.Year)
        Catch ex As Exception

        End Try

        TM_Yahoo = EncryptJustMeBoth(gWinPwd, DBSERIALNO)
        rKey.SetValue("Yahoo", TM_Yahoo)

        TM_UServId = EncryptJustMeBoth(gWinPwd, Generated_SerialNo)
        rKey.SetValue("UUID", TM_UServId)

        TM_PassWd = EncryptJustMeBoth(gWinPwd, Master_SerialNumber)
        rKey.SetValue("Digit16", TM_PassWd)

        ' The TCTemplate marker is stored under TCTAID rather than TTSID, both here and in the
        ' table column.
        Dim TM_GAMMA As String = EncryptJustMeBoth(gWinPwd, "TCTemplate_Active")
        rKey.SetValue("TCTAID", TM_GAMMA)

        LicenseDays = EncryptJustMeBoth(gWinPwd, LicenseDays)
        rKey.SetValue("KLID", LicenseDays)

        Dim TM_JAVA_RPT_Date As String

        Try



            ' Zero or fewer remaining days stores today's date, and a positive count stores the
            ' formatted server expiry date. A parse failure leaves LANG unwritten.
            If CInt(SrLine_ScNo) <= 0 Or SrLine_ScNo = Nothing Then

                Dim TM_ActivationDate As DateTime = DateTime.Now
                TM_ActivationDate = TM_ActivationDate.AddDays(0)
                TM_JAVA_RPT_Date = TM_ActivationDate.ToString("MM/dd/yyyy")
                TM_JAVA_RPT_Date = EncryptJustMeBoth(gWinPwd, TM_JAVA_RPT_Date)
                rKey.SetValue("LANG", TM_JAVA_RPT_Date)
            Else
                TM_JAVA_RPT_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Expiry_Date.Date)
                TM_JAVA_RPT_Date = EncryptJustMeBoth(gWinPwd, TM_JAVA_RPT_Date)
                rKey.SetValue("LANG", TM_JAVA_RPT_Date)
            End If
        Catch ex As Exception

        End Try

        Dim TM_LNNW As String
        Dim TM_PLVL As String
        Try

            TM_LNNW = EncryptJustMeBoth(gWinPwd, "PAID")
            TM_PLVL = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            rKey.SetValue("USERID", TM_PLVL)
            rKey.SetValue("DPID", TM_LNNW)


        Catch ex As Exception

        End Try
        ' Closing here keeps the registry values even if the following insert throws and is
        ' swallowed.
        rKey.Close()

        Dim ssql1 As String = Nothing

        Try
            Using connection1 As New OleDbConnection(GetConnectionStringTree())
                connection1.Open()

                ' Placeholders are positional, so the thirteen parameters must stay in this column
                ' order.
                ssql1 = "Insert Into [Java_CT] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TCTAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                Using command1 As New OleDbCommand(ssql1, connection1)
                    command1.Parameters.AddWithValue("@CompID", TM_Motherboard.ToString)
                    command1.Parameters.AddWithValue("@FUID", TM_ROMID.ToString)
                    command1.Parameters.AddWithValue("@RFID", TM_BIOSID.ToString)
                    command1.Parameters.AddWithValue("@WID", TM_WID.ToString)
                    command1.Parameters.AddWithValue("@UserId", TM_PLVL.ToString)
                    command1.Parameters.AddWithValue("@OFID", TM_CurrentDate.Day.ToString)
                    command1.Parameters.AddWithValue("@MFID", TM_CurrentDate.Month.ToString)
                    command1.Parameters.AddWithValue("@YFID", TM_CurrentDate.Year.ToString)
                    command1.Parameters.AddWithValue("@Yahoo", TM_Yahoo.ToString)
                    command1.Parameters.AddWithValue("@UUID", TM_UServId.ToString)
                    command1.Parameters.AddWithValue("@KLID", If(LicenseDays, String.Empty))
                    command1.Parameters.AddWithValue("@Digit16", TM_PassWd.ToString)
                    command1.Parameters.AddWithValue("@TCTAID", If(TM_GAMMA, String.Empty))
                    ' Adds a new Java_CT row on every successful activation.
                    command1.ExecuteNonQuery()
                End Using

                connection1.Close()
            End Using

        Catch ex As Exception

        End Try
    End Sub


End Class
End Namespace
