' Activates a licensed module on this machine in one of two variants, sCAAT or eCAAT_Pro, which
' follow the same sequence against different tables and key names. Each reads the licence row for
' Master_SerialNumber from the SQL Server database at CRM_Connection_String and stops if the
' licence has expired or the local date differs from the server date. Otherwise it collects
' hardware identifiers and the licence values, passes each through EncryptJustMeBoth with gWinPwd,
' and writes them to a registry subkey under Software. It then inserts the same values as one row
' into a local OleDb table whose connection string comes from GetConnectionStringTree. The
' variants share form state: UserType chooses the registry hive and Txt_ClientName supplies the
' user name.
Imports System.Management
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form

#Region "Activate_Particular_Module_sCAAT"
    ''' <summary>
    ''' Runs the activation for the sCAAT module, using the SerialNoKey_MST_sCAAT table, the Java_S
    ''' registry subkey and the Java_S local table.
    ''' </summary>
    Private Sub Activate_Particular_Module_sCAAT()

        Dim dt1 As Date
        Dim yid As String = Nothing
        Dim daysid As String = Nothing
        Dim lid As String = Nothing
        Dim dt2 As Date
        Dim dt4 As Date
        Dim query As String
        Dim MasterLic2 As String = Nothing

        '''''''''Getting_Detils_the SerialNumber_from_MST_table
        query = "select " + "SerialNoKey_MST_sCAAT.Activation_GeneratedDate" + "," + "SerialNoKey_MST_New_Logic.SerialNo_NumericKey" + _
                               "," + "SerialNoKey_MST_sCAAT.No_of_Days_License" + " ,DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) as [Expiry Date]" + _
                               "," + "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate)) as [Diff date]" + _
                               " from SerialNoKey_MST_sCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_sCAAT.Sc_No and SerialNoKey_MST_sCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo" + _
                               " where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        ' The query returns six columns: activation date, numeric key, licence days, expiry
        ' (activation date plus days), server "now" shifted by Time_2_add_For_server minutes, and
        ' the whole-day difference from that shifted now to expiry.
        Using Sqlconnection As New SqlClient.SqlConnection(CRM_Connection_String)

            Sqlconnection.Open()

            Using sqlcmd As New SqlClient.SqlCommand(query, Sqlconnection)

                ' A Nothing serial number is sent as an empty string rather than as a null
                ' parameter.
                sqlcmd.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                Dim rdrSql As SqlClient.SqlDataReader = sqlcmd.ExecuteReader

                ' If several rows match, the last one read wins; if none match, the dates keep
                ' their default value and the string fields stay Nothing.
                Do While rdrSql.Read

                    dt1 = rdrSql.Item(0)
                    yid = rdrSql.Item(1)
                    daysid = rdrSql.Item(2)
                    dt2 = rdrSql.Item(3)
                    dt4 = rdrSql.Item(4)
                    ' Column 5 is the remaining-days difference. It goes to lid for storage and to
                    ' MasterLic2 for the LANG decision further down.
                    lid = rdrSql.Item(5)
                    MasterLic2 = rdrSql.Item(5)

                Loop
                rdrSql.Close()

            End Using
            Sqlconnection.Close()
        End Using
        ' Only calendar dates are compared. With activation day D and 30 licence days, expiry is
        ' D+30, so a server date of D+30 still passes and D+31 stops here. Both failure paths
        ' close WINCER_PF.processThread and exit before anything is written.
        If dt4.Date > dt2.Date Then

            WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


            Exit Sub
        End If
        Dim date11 As Date = Now()
        ' The local clock must show the same calendar day as the shifted server time. When no
        ' licence row was found, dt4 stays at its default date, so this branch is the one that
        ' stops activation.
        If date11.Date <> dt4.Date Then

            WINCER_PF.processThread.Close()
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If


        Dim D1 As String

        D1 = Nothing
        Dim S1 As String

        S1 = Nothing
        Dim USERID As String

        USERID = Nothing
        Dim WID As String
        Try
            ' Each hardware identifier is fetched and then encoded. Any exception during either
            ' step leaves a single space as the stored value.
            WID = cHardware.GetMACAddress().Trim.ToString()
            WID = EncryptJustMeBoth(gWinPwd, WID)
        Catch ex As Exception
            WID = " "
        End Try
        Dim subkey1 As String = ("WinCAAT\Java_S")

        Dim keyRegistryKey1 As RegistryKey

        ' UserType "0" writes under HKEY_CURRENT_USER and "1" under HKEY_LOCAL_MACHINE. Software
        ' is opened writable so that the subkey can be created below it.
        If UserType = "0" Then
            keyRegistryKey1 = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            keyRegistryKey1 = Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        ' CreateSubKey opens WinCAAT\Java_S if it exists or creates it. From here on,
        ' keyRegistryKey1 refers to that subkey rather than to Software.
        keyRegistryKey1 = keyRegistryKey1.CreateSubKey(subkey1)
        Dim MID As String
        Try
            MID = cHardware.GetMotherBoardID().Trim.ToString()
            MID = EncryptJustMeBoth(gWinPwd, MID)
        Catch ex As Exception
            MID = " "
        End Try
        keyRegistryKey1.SetValue("CompID", MID)
        Dim FUID As String
        Try
            ' Unlike the MAC address and motherboard ID, the processor ID and volume serial are
            ' not trimmed before encoding.
            FUID = cHardware.GetProcessorId().ToString()
            FUID = EncryptJustMeBoth(gWinPwd, FUID)
        Catch ex As Exception
            FUID = " "
        End Try


        keyRegistryKey1.SetValue("FUID", FUID)
        Dim RFID As String
        Try
            RFID = cHardware.GetVolumeSerial("C").ToString()
            RFID = EncryptJustMeBoth(gWinPwd, RFID)
        Catch ex As Exception
            RFID = " "
        End Try
        keyRegistryKey1.SetValue("RFID", RFID)

        keyRegistryKey1.SetValue("WID", WID)


        ' The activation date is split into day, month and year, and each part is encoded and
        ' stored separately as OFID, MFID and YFID. A failure here is swallowed, and the remaining
        ' values are still written.
        Dim fileDate As New CurrentDate()
        Try
            fileDate.Day = dt1.Day()
            fileDate.Month = dt1.Month()
            fileDate.Year = dt1.Year()

            fileDate.Day = EncryptJustMeBoth(gWinPwd, fileDate.Day)
            fileDate.Month = EncryptJustMeBoth(gWinPwd, fileDate.Month)
            fileDate.Year = EncryptJustMeBoth(gWinPwd, fileDate.Year)

            keyRegistryKey1.SetValue("OFID", fileDate.Day)
            keyRegistryKey1.SetValue("MFID", fileDate.Month)
            keyRegistryKey1.SetValue("YFID", fileDate.Year)

        Catch ex As Exception

        End Try
        Dim Y1 As String
        ' yid holds the numeric key from column 1 and is stored under "Yahoo". daysid holds the
        ' licence day count and is stored as UUID.
        Y1 = EncryptJustMeBoth(gWinPwd, yid)
        keyRegistryKey1.SetValue("Yahoo", Y1)
        Dim U2 As String
        U2 = EncryptJustMeBoth(gWinPwd, daysid)
        keyRegistryKey1.SetValue("UUID", U2)
        D1 = EncryptJustMeBoth(gWinPwd, Master_SerialNumber)
        keyRegistryKey1.SetValue("Digit16", D1)
        ' The SSID value is the encoded marker string for this module; the eCAAT_Pro variant
        ' writes its own marker under MAINSIDPro instead.
        S1 = EncryptJustMeBoth(gWinPwd, "sCAAT_Active")
        keyRegistryKey1.SetValue("SSID", S1)
        lid = EncryptJustMeBoth(gWinPwd, lid)
        keyRegistryKey1.SetValue("KLID", lid)
        Dim LUPD As String = Nothing

        Try
            ' LANG records the date the licence runs to. With 5 days remaining, it is the expiry
            ' date reformatted by Update_Expiry_Date_to_One_Standard_Format_from_Server. With 0
            ' remaining (expiry is today), it is today's date as MM/dd/yyyy, which is the same
            ' day. AddDays(0) leaves the date unchanged.
            If CInt(MasterLic2) <= 0 Or MasterLic2 = Nothing Then
                Dim strDate As Date = Date.Now
                strDate = strDate.AddDays(0)
                LUPD = strDate.ToString("MM/dd/yyyy")

                LUPD = EncryptJustMeBoth(gWinPwd, LUPD)
                keyRegistryKey1.SetValue("LANG", LUPD)
            Else
                LUPD = Update_Expiry_Date_to_One_Standard_Format_from_Server(dt2.Date)
                LUPD = EncryptJustMeBoth(gWinPwd, LUPD)
                keyRegistryKey1.SetValue("LANG", LUPD)
            End If

        Catch ex As Exception


        End Try
        Try
            Dim Di1 As String
            ' DPID stores the encoded literal "PAID", and USERID stores the encoded client name
            ' typed into the form.
            Di1 = EncryptJustMeBoth(gWinPwd, "PAID")
            USERID = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            keyRegistryKey1.SetValue("USERID", USERID)
            keyRegistryKey1.SetValue("DPID", Di1)
        Catch ex As Exception

        End Try


        ' The registry writes end here. The local database copy follows and does not depend on the
        ' registry having succeeded.
        keyRegistryKey1.Close()

        Dim strinsert As String = Nothing

        Try
            Using Dbconnection As New OleDb.OleDbConnection(GetConnectionStringTree)
                Dbconnection.Open()
                ' OleDb binds "?" placeholders by position, not by name, so the order of the
                ' AddWithValue calls must match the column list exactly. Any failure in opening,
                ' preparing or inserting is swallowed.
                strinsert = "Insert Into [Java_S] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[SSID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                Using dbcmd As New OleDb.OleDbCommand(strinsert, Dbconnection)
                    dbcmd.Parameters.AddWithValue("@CompID", MID.ToString())
                    dbcmd.Parameters.AddWithValue("@FUID", FUID.ToString())
                    dbcmd.Parameters.AddWithValue("@RFID", RFID.ToString())
                    dbcmd.Parameters.AddWithValue("@WID", WID.ToString())
                    dbcmd.Parameters.AddWithValue("@UserId", USERID.ToString())
                    dbcmd.Parameters.AddWithValue("@OFID", fileDate.Day.ToString())
                    dbcmd.Parameters.AddWithValue("@MFID", fileDate.Month.ToString())
                    dbcmd.Parameters.AddWithValue("@YFID", fileDate.Year.ToString())
                    dbcmd.Parameters.AddWithValue("@Yahoo", Y1.ToString())
                    dbcmd.Parameters.AddWithValue("@UUID", U2.ToString())
                    ' lid and S1 are passed through If(..., String.Empty) so that a Nothing value
                    ' becomes an empty string rather than a missing parameter.
                    dbcmd.Parameters.AddWithValue("@KLID", If(lid, String.Empty))
                    dbcmd.Parameters.AddWithValue("@Digit16", D1.ToString())
                    dbcmd.Parameters.AddWithValue("@SSID", If(S1, String.Empty))
                    dbcmd.ExecuteNonQuery()
                End Using
                Dbconnection.Close()
            End Using


        Catch ex As Exception

        End Try


    End Sub
#End Region
#Region "Activate_Particular_Module_eCAAT_Pro"
    ''' <summary>
    ''' Runs the same activation for the eCAAT_Pro module, using SerialNoKey_MST_eCAAT_pro, the
    ''' Java_eP subkey and the Java_eP table. Changes to the shared steps usually need to be made in
    ''' both methods.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAAT_Pro()

        Dim dt1 As Date
        Dim yid As String = Nothing
        Dim daysid As String = Nothing
        Dim lid As String = Nothing
        Dim dt2 As Date
        Dim dt4 As Date
        Dim query As String
        Dim MasterLic2 As String = Nothing

        '''''''''Getting_Detils_the SerialNumber_from_MST_table
        query = "select " + "SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate" + "," + "SerialNoKey_MST_New_Logic.SerialNo_NumericKey" + _
                               "," + "SerialNoKey_MST_eCAAT_pro.No_of_Days_License" + " ,DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) as [Expiry Date]" + _
                               "," + "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate)) as [Diff date]" + _
                               " from SerialNoKey_MST_eCAAT_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_pro.Sc_No and SerialNoKey_MST_eCAAT_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo" + _
                               " where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        ' Same six-column query as the sCAAT variant, drawn from SerialNoKey_MST_eCAAT_pro and
        ' joined to SerialNoKey_MST_New_Logic on both Sc_No and Generated_SerialNo.
        Using Sqlconnection As New SqlClient.SqlConnection(CRM_Connection_String)

            Sqlconnection.Open()

            Using sqlcmd As New SqlClient.SqlCommand(query, Sqlconnection)

                sqlcmd.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                Dim rdrSql As SqlClient.SqlDataReader = sqlcmd.ExecuteReader

                Do While rdrSql.Read

                    dt1 = rdrSql.Item(0)
                    yid = rdrSql.Item(1)
                    daysid = rdrSql.Item(2)
                    dt2 = rdrSql.Item(3)
                    dt4 = rdrSql.Item(4)
                    lid = rdrSql.Item(5)
                    MasterLic2 = rdrSql.Item(5)

                Loop
                rdrSql.Close()

            End Using
            Sqlconnection.Close()
        End Using
        ' Same expiry rule as above: the check compares dates only, so activation is still allowed
        ' on the expiry day itself.
        If dt4.Date > dt2.Date Then

            WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


            Exit Sub
        End If
        Dim date11 As Date = Now()
        ' Same same-day check between the local clock and the shifted server time.
        If date11.Date <> dt4.Date Then

            WINCER_PF.processThread.Close()
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If


        Dim D1 As String
        D1 = Nothing
        Dim U1 As String
        U1 = Nothing
        Dim USERID As String
        USERID = Nothing
        Dim WID As String
        Try
            WID = cHardware.GetMACAddress().Trim.ToString()
            WID = EncryptJustMeBoth(gWinPwd, WID)
        Catch ex As Exception
            WID = " "
        End Try
        ' Values for this module are kept apart from sCAAT under WinCAAT\Java_eP, so activating
        ' one module does not overwrite the other.
        Dim subkey1 As String = ("WinCAAT\Java_eP")

        Dim keyRegistryKey1 As RegistryKey

        If UserType = "0" Then
            keyRegistryKey1 = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            keyRegistryKey1 = Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        keyRegistryKey1 = keyRegistryKey1.CreateSubKey(subkey1)
        Dim MID As String
        Try
            MID = cHardware.GetMotherBoardID().Trim.ToString()
            MID = EncryptJustMeBoth(gWinPwd, MID)
        Catch ex As Exception
            MID = " "
        End Try
        keyRegistryKey1.SetValue("CompID", MID)
        Dim FUID As String
        Try
            FUID = cHardware.GetProcessorId().ToString()
            FUID = EncryptJustMeBoth(gWinPwd, FUID)
        Catch ex As Exception
            FUID = " "
        End Try


        keyRegistryKey1.SetValue("FUID", FUID)
        Dim RFID As String
        Try
            RFID = cHardware.GetVolumeSerial("C").ToString()
            RFID = EncryptJustMeBoth(gWinPwd, RFID)
        Catch ex As Exception
            RFID = " "
        End Try
        keyRegistryKey1.SetValue("RFID", RFID)

        keyRegistryKey1.SetValue("WID", WID)


        Dim fileDate As New CurrentDate()
        Try
            fileDate.Day = dt1.Day()
            fileDate.Month = dt1.Month()
            fileDate.Year = dt1.Year()

            fileDate.Day = EncryptJustMeBoth(gWinPwd, fileDate.Day)
            fileDate.Month = EncryptJustMeBoth(gWinPwd, fileDate.Month)
            fileDate.Year = EncryptJustMeBoth(gWinPwd, fileDate.Year)

            keyRegistryKey1.SetValue("OFID", fileDate.Day)
            keyRegistryKey1.SetValue("MFID", fileDate.Month)
            keyRegistryKey1.SetValue("YFID", fileDate.Year)

        Catch ex As Exception

        End Try
        Dim Y1 As String
        Y1 = EncryptJustMeBoth(gWinPwd, yid)
        keyRegistryKey1.SetValue("Yahoo", Y1)
        Dim U2 As String
        U2 = EncryptJustMeBoth(gWinPwd, daysid)
        keyRegistryKey1.SetValue("UUID", U2)
        D1 = EncryptJustMeBoth(gWinPwd, Master_SerialNumber)
        keyRegistryKey1.SetValue("Digit16", D1)
        ' The module marker is stored under MAINSIDPro rather than SSID. The local insert below
        ' uses the same column name.
        U1 = EncryptJustMeBoth(gWinPwd, "eCAAT_Pro_Active")
        keyRegistryKey1.SetValue("MAINSIDPro", U1)
        lid = EncryptJustMeBoth(gWinPwd, lid)
        keyRegistryKey1.SetValue("KLID", lid)
        Dim LUPD As String = Nothing

        Try
            ' Same LANG rule as above: zero or negative remaining days store today's date, and
            ' otherwise the reformatted expiry date is stored.
            If CInt(MasterLic2) <= 0 Or MasterLic2 = Nothing Then
                Dim strDate As Date = Date.Now
                strDate = strDate.AddDays(0)
                LUPD = strDate.ToString("MM/dd/yyyy")

                LUPD = EncryptJustMeBoth(gWinPwd, LUPD)
                keyRegistryKey1.SetValue("LANG", LUPD)
            Else
                LUPD = Update_Expiry_Date_to_One_Standard_Format_from_Server(dt2.Date)
                LUPD = EncryptJustMeBoth(gWinPwd, LUPD)
                keyRegistryKey1.SetValue("LANG", LUPD)
            End If

        Catch ex As Exception


        End Try
        Try
            Dim Di1 As String
            Di1 = EncryptJustMeBoth(gWinPwd, "PAID")
            USERID = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            keyRegistryKey1.SetValue("USERID", USERID)
            keyRegistryKey1.SetValue("DPID", Di1)
        Catch ex As Exception

        End Try


        keyRegistryKey1.Close()

        Dim strinsert As String = Nothing

        Try
            Using Dbconnection As New OleDb.OleDbConnection(GetConnectionStringTree)
                Dbconnection.Open()
                ' The columns are the same as Java_S except for the last one, MAINSIDPro. The
                ' values are bound positionally in the listed order.
                strinsert = "Insert Into [Java_eP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MAINSIDPro]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                Using dbcmd As New OleDb.OleDbCommand(strinsert, Dbconnection)
                    dbcmd.Parameters.AddWithValue("@CompID", MID.ToString())
                    dbcmd.Parameters.AddWithValue("@FUID", FUID.ToString())
                    dbcmd.Parameters.AddWithValue("@RFID", RFID.ToString())
                    dbcmd.Parameters.AddWithValue("@WID", WID.ToString())
                    dbcmd.Parameters.AddWithValue("@UserId", USERID.ToString())
                    dbcmd.Parameters.AddWithValue("@OFID", fileDate.Day.ToString())
                    dbcmd.Parameters.AddWithValue("@MFID", fileDate.Month.ToString())
                    dbcmd.Parameters.AddWithValue("@YFID", fileDate.Year.ToString())
                    dbcmd.Parameters.AddWithValue("@Yahoo", Y1.ToString())
                    dbcmd.Parameters.AddWithValue("@UUID", U2.ToString())
                    dbcmd.Parameters.AddWithValue("@KLID", If(lid, String.Empty))
                    dbcmd.Parameters.AddWithValue("@Digit16", D1.ToString())
                    ' U1 falls back to an empty string if it is Nothing, matching how lid is
                    ' handled two lines above.
                    dbcmd.Parameters.AddWithValue("@MAINSIDPro", If(U1, String.Empty))
                    dbcmd.ExecuteNonQuery()
                End Using
                Dbconnection.Close()
            End Using


        Catch ex As Exception

        End Try


    End Sub
#End Region


End Class
End Namespace
