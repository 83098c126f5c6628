' Two near-identical activation routines, one per module, read a serial number's license row from
' the SQL Server database at CRM_Connection_String, stop if the license has expired or the local
' date differs from the server's, and then store the activation. Each one writes hardware
' identifiers, the activation date parts, the numeric key, day count, serial number, a module flag
' and the client name under a per-module registry key, every value first passed through
' EncryptJustMeBoth with gWinPwd. It then inserts the same values, without LANG and DPID, as a row
' into a local OleDb table of the same name. Both rely on form state set beforehand:
' Master_serialNumber, Time_2_add_For_server, Reactivate_Type_of_user and Txt_ClientName.
Imports System.Data.SqlClient

Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Activates the eCTemplate module for Master_serialNumber: a server lookup, then two date
    ''' gates, then writes to the registry key WinCAAT\Java_CE and to the Java_CE table.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCTemplate()
        Dim Activation_Generated_Date As DateTime

        Dim NumericKey As String = Nothing
        Dim No_of_Days As String = Nothing
        Dim lkev As String = Nothing
        Dim expiry_Date As DateTime
        Dim current_Server_Date As DateTime
        Dim Diff_Date As String = Nothing

        Dim lang_Date As String = Nothing

        Dim searchCriteria As String = Nothing
        ' Expiry is computed on the server as activation date plus No_of_Days_License, and "now"
        ' is GETDATE shifted by @MinutesToAdd minutes. For example, a 30-day license activated on
        ' day D expires on D+30; read on D+25, [Diff date] is 5. Column order matters, because the
        ' reader reads by index 0 to 5.
        searchCriteria = "select SerialNoKey_MST_eCTemplate.Activation_GeneratedDate," + _
                         "SerialNoKey_MST_New_Logic.SerialNo_NumericKey," + _
                         "SerialNoKey_MST_eCTemplate.No_of_Days_License ," + _
                         "DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date]," + _
                         "DATEADD(minute,@MinutesToAdd,GETDATE())," + _
                         " datediff (d, DATEADD(minute,@MinutesToAdd,GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)) as [Diff date]" + _
                         " from SerialNoKey_MST_eCTemplate " + _
                         "Join SerialNoKey_MST_New_Logic " + _
                         "on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No " + _
                         "and SerialNoKey_MST_eCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo " + _
                         "where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Using CRMconnection As New SqlConnection(CRM_Connection_String)
            CRMconnection.Open()
            Using command As New SqlCommand(searchCriteria, CRMconnection)
                ' A null Master_serialNumber is sent as an empty string, which would match no
                ' serial and leave every variable at its default.
                command.Parameters.AddWithValue("@MinutesToAdd", Time_2_add_For_server)
                command.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                Dim reader As SqlDataReader
                reader = command.ExecuteReader()
                ' When several rows match, the last one read wins. When none match, both dates
                ' stay at DateTime.MinValue, so the expiry test passes but the system-date test
                ' below fails and the method exits.
                While reader.Read
                    Activation_Generated_Date = CDate(reader.Item(0))
                    NumericKey = reader.Item(1)
                    No_of_Days = reader.Item(2)
                    expiry_Date = CDate(reader.Item(3))
                    current_Server_Date = CDate(reader.Item(4))
                    lkev = reader.Item(5)
                    Diff_Date = reader.Item(5)
                End While
                reader.Close()
            End Using
            CRMconnection.Close()
        End Using
        ' Only the date parts are compared, so activation is still allowed on the expiry day
        ' itself and refused from the next day on.
        If current_Server_Date.Date > expiry_Date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        Else
            ' The local clock must fall on the same calendar day as the server's adjusted time;
            ' otherwise nothing is written.
            Dim system_date As Date = Now  ' check for latest system date - Bug 146923

            If system_date.Date = current_Server_Date.Date Then ' changed for bug no-146923
                '' ok go ahead
            Else
                ' for bug no 146892
                System.Windows.Forms.MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            'insert
            Dim Wid As String = Nothing
            Dim Rfid As String = Nothing
            ' Each hardware read falls back to a single space on failure, so the registry value
            ' and the table column still receive a non-null string.
            Try
                Wid = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim.ToString)
            Catch ex As Exception
                Wid = " "
            End Try

            Dim key As String
            key = "WinCAAT\Java_CE"
            Dim R As Microsoft.Win32.RegistryKey
            ' Reactivate_Type_of_user 0 writes under the current user's Software hive; 1 writes
            ' under the machine-wide Software hive, which needs write access to that hive.
            If Reactivate_Type_of_user = 0 Then
                R = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
            ElseIf Reactivate_Type_of_user = 1 Then
                R = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            End If

            ' CreateSubKey opens the module key if it already exists, so values from an earlier
            ' activation are overwritten in place.
            R = R.CreateSubKey(key)
            Dim Cid As String = Nothing
            Dim Fuid As String = Nothing        '' New Daatatabse Design
            Dim yahoo As String = Nothing
            Dim uuid As String = Nothing
            Dim digit16 As String = Nothing
            Dim kl As String = Nothing
            Dim userid As String = Nothing
            Dim DPid As String = Nothing
            '---------------------------------------------------------
            'create reg key values
            Try
                Cid = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
            Catch ex As Exception
                Cid = " "
            End Try
            R.SetValue("CompID", Cid)
            Try
                Fuid = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString)
            Catch ex As Exception
                Fuid = " "
            End Try
            R.SetValue("FUID", Fuid)   '' New Database Design
            Try
                Rfid = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
            Catch ex As Exception
                Rfid = " "
            End Try

            R.SetValue("RFID", Rfid)
            R.SetValue("WID", Wid)
            ' The activation date is split into day, month and year, each stored separately. A
            ' failure here is swallowed, leaving OFID, MFID and YFID unwritten while the remaining
            ' steps still run.
            Dim Cd As CurrentDate
            Try
                Cd.Day = Activation_Generated_Date.Day
                Cd.Month = Activation_Generated_Date.Month
                Cd.Year = Activation_Generated_Date.Year
                Cd.Day = EncryptJustMeBoth(gWinPwd, Cd.Day)
                Cd.Month = EncryptJustMeBoth(gWinPwd, Cd.Month)
                Cd.Year = EncryptJustMeBoth(gWinPwd, Cd.Year)
                R.SetValue("OFID", Cd.Day)
                R.SetValue("MFID", Cd.Month)
                R.SetValue("YFID", Cd.Year)

            Catch ex As Exception

            End Try
            yahoo = EncryptJustMeBoth(gWinPwd, NumericKey)
            R.SetValue("Yahoo", yahoo)
            uuid = EncryptJustMeBoth(gWinPwd, No_of_Days)
            R.SetValue("UUID", uuid)
            digit16 = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
            R.SetValue("Digit16", digit16)

            ' The module marker is a fixed literal passed through the same EncryptJustMeBoth call
            ' as the other values and stored as eCTAID.
            Dim eCTemplate_Active As String = EncryptJustMeBoth(gWinPwd, "eCTemplate_Active")
            R.SetValue("eCTAID", eCTemplate_Active)


            ' lkev was read from the same column as Diff_Date, so KLID holds the server's day
            ' count until expiry.
            kl = EncryptJustMeBoth(gWinPwd, lkev)
            R.SetValue("KLID", kl)
            Try
                ' LANG holds a date. When the day difference is 0 (the expiry day), it is today's
                ' local date formatted MM/dd/yyyy. Otherwise it is the server expiry date passed
                ' through Update_Expiry_Date_to_One_Standard_Format_from_Server; for example, a
                ' difference of 5 stores the date five days ahead. A non-numeric Diff_Date makes
                ' CInt throw, and the empty Catch then leaves LANG unwritten.
                If CInt(Diff_Date) <= 0 Or Diff_Date = Nothing Then
                    system_date = System.DateTime.Now()
                    system_date = system_date.AddDays(0)
                    lang_Date = system_date.ToString("MM/dd/yyyy")
                    lang_Date = EncryptJustMeBoth(gWinPwd, lang_Date)
                    R.SetValue("LANG", lang_Date)
                Else
                    lang_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(expiry_Date.Date)
                    lang_Date = EncryptJustMeBoth(gWinPwd, lang_Date)
                    R.SetValue("LANG", lang_Date)
                End If
            Catch ex As Exception

            End Try

            ' DPID is always the fixed literal "PAID", and USERID comes from the client name typed
            ' into the form; both go only to the registry, not to the table insert below.
            Try
                DPid = EncryptJustMeBoth(gWinPwd, "PAID")
                userid = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
                R.SetValue("USERID", userid)
                R.SetValue("DPID", DPid)
            Catch ex As Exception
            End Try

            ' The registry handle is closed before the database step, so a failed insert never
            ' undoes the registry values already written.
            R.Close()

            Dim j_Str As String = Nothing

            ' Any connection or insert failure is swallowed, so the user gets no message and the
            ' activation exists only in the registry.
            Try
                Using CeTemplateconnection As New OleDb.OleDbConnection(GetConnectionStringTree)
                    CeTemplateconnection.Open()

                    ' OleDb binds "?" placeholders by position, not by name, so the AddWithValue
                    ' calls below must stay in exactly this column order. The parameter names are
                    ' only labels.
                    Dim SqlQuery As String = "Insert Into [Java_CE] " & _
                            "([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[eCTAID]) " & _
                         "values " & _
                     "(?,?,?,?,?,?,?,?,?,?,?,?,?)"

                    j_Str = SqlQuery

                    Using CeTemplate_command As New OleDb.OleDbCommand(j_Str, CeTemplateconnection)
                        CeTemplate_command.Parameters.AddWithValue("@CompID", Cid.ToString)
                        CeTemplate_command.Parameters.AddWithValue("@FUID", Fuid.ToString)
                        CeTemplate_command.Parameters.AddWithValue("@RFID", Rfid.ToString)
                        CeTemplate_command.Parameters.AddWithValue("@WID", Wid.ToString)
                        CeTemplate_command.Parameters.AddWithValue("@UserId", userid.ToString)
                        CeTemplate_command.Parameters.AddWithValue("@OFID", Cd.Day.ToString)
                        CeTemplate_command.Parameters.AddWithValue("@MFID", Cd.Month.ToString)
                        CeTemplate_command.Parameters.AddWithValue("@YFID", Cd.Year.ToString)
                        CeTemplate_command.Parameters.AddWithValue("@Yahoo", yahoo.ToString)
                        CeTemplate_command.Parameters.AddWithValue("@UUID", uuid.ToString)
                        ' KLID and eCTAID are guarded with If(...,""). The other values are
                        ' guaranteed strings by the fallbacks above or by their EncryptJustMeBoth
                        ' results.
                        CeTemplate_command.Parameters.AddWithValue("@KLID", If(kl, ""))
                        CeTemplate_command.Parameters.AddWithValue("@Digit16", digit16.ToString)
                        CeTemplate_command.Parameters.AddWithValue("@eCTAID", If(eCTemplate_Active, ""))
                        CeTemplate_command.ExecuteNonQuery()

                    End Using


                    CeTemplateconnection.Close()
                End Using
            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Activates the SCAAT module. The flow matches the eCTemplate routine step for step, but it
    ''' reads from SerialNoKey_MST_sCAAT, writes to the registry key WinCAAT\Java_S and the Java_S
    ''' table, and stores its module marker as SSID.
    ''' </summary>
    Private Sub Activate_Particular_Module_SCAAT()
        Dim Activation_Generated_Date As DateTime

        Dim NumericKey As String = Nothing
        Dim No_of_Days As String = Nothing
        Dim lkev As String = Nothing
        Dim expiry_Date As DateTime
        Dim current_Server_Date As DateTime
        Dim Diff_Date As String = Nothing

        Dim lang_Date As String = Nothing

        Dim searchCriteria As String = Nothing
        ' The same expiry and day-difference calculation as the eCTemplate query, but against the
        ' sCAAT license table; the column order is again relied on by the index reads below.
        searchCriteria = "select SerialNoKey_MST_sCAAT.Activation_GeneratedDate," + _
                           "SerialNoKey_MST_New_Logic.SerialNo_NumericKey," + _
                           "SerialNoKey_MST_sCAAT.No_of_Days_License ," + _
                           "DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) as [Expiry Date]," + _
                           "DATEADD(minute,@MinutesToAdd,GETDATE())," + _
                           " datediff (d, DATEADD(minute,@MinutesToAdd,GETDATE()),DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate)) as [Diff date]" + _
                           " from SerialNoKey_MST_sCAAT " + _
                           "Join SerialNoKey_MST_New_Logic " + _
                           "on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_sCAAT.Sc_No " + _
                           "and SerialNoKey_MST_sCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo " + _
                           "where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Using CRMconnection As New SqlConnection(CRM_Connection_String)
            CRMconnection.Open()
            Using command As New SqlCommand(searchCriteria, CRMconnection)
                command.Parameters.AddWithValue("@MinutesToAdd", Time_2_add_For_server)
                ' An empty serial matches nothing, which leaves the dates at their defaults so the
                ' date checks stop the method.
                command.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                Dim reader As SqlDataReader
                reader = command.ExecuteReader()
                ' The last matching row wins. Index 5 fills both lkev and Diff_Date.
                While reader.Read
                    Activation_Generated_Date = CDate(reader.Item(0))
                    NumericKey = reader.Item(1)
                    No_of_Days = reader.Item(2)
                    expiry_Date = CDate(reader.Item(3))
                    current_Server_Date = CDate(reader.Item(4))
                    lkev = reader.Item(5)
                    Diff_Date = reader.Item(5)

                End While
                reader.Close()
            End Using
            CRMconnection.Close()
        End Using
        ' A date-only comparison, so the expiry day itself is still accepted.
        If current_Server_Date.Date > expiry_Date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        Else
            Dim system_date As Date = Now ' check for latest system date - Bug 146923

            ' The local date must equal the server's offset date, or the method exits before any
            ' registry or table write.
            If system_date.Date = current_Server_Date.Date Then ' changed for bug no-146923
                '' ok go ahead
            Else
                ' for bug no 146892
                System.Windows.Forms.MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            'insert
            Dim Wid As String = Nothing
            Dim Rfid As String = Nothing
            Try
                Wid = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim.ToString)
            Catch ex As Exception
                Wid = " "
            End Try

            Dim key As String
            ' This registry subkey is separate from the eCTemplate one, so activating one module
            ' leaves the other module's values untouched.
            key = "WinCAAT\Java_S"
            Dim R As Microsoft.Win32.RegistryKey
            ' 0 selects the per-user hive and 1 the machine hive, as in the eCTemplate routine.
            If Reactivate_Type_of_user = 0 Then
                R = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
            ElseIf Reactivate_Type_of_user = 1 Then
                R = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            End If

            R = R.CreateSubKey(key)
            Dim Cid As String = Nothing
            Dim Fuid As String = Nothing        '' New Daatatabse Design
            Dim yahoo As String = Nothing
            Dim uuid As String = Nothing
            Dim digit16 As String = Nothing
            Dim kl As String = Nothing
            Dim userid As String = Nothing
            Dim DPid As String = Nothing
            '---------------------------------------------------------
            'create reg key values
            Try
                Cid = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
            Catch ex As Exception
                Cid = " "
            End Try
            R.SetValue("CompID", Cid)
            Try
                Fuid = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString)
            Catch ex As Exception
                Fuid = " "
            End Try
            R.SetValue("FUID", Fuid)   '' New Database Design
            Try
                Rfid = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
            Catch ex As Exception
                Rfid = " "
            End Try

            R.SetValue("RFID", Rfid)
            R.SetValue("WID", Wid)
            Dim Cd As CurrentDate
            ' The encrypted day, month and year here are reused as the OFID, MFID and YFID insert
            ' parameters, so both stores receive identical strings.
            Try
                Cd.Day = Activation_Generated_Date.Day
                Cd.Month = Activation_Generated_Date.Month
                Cd.Year = Activation_Generated_Date.Year
                Cd.Day = EncryptJustMeBoth(gWinPwd, Cd.Day)
                Cd.Month = EncryptJustMeBoth(gWinPwd, Cd.Month)
                Cd.Year = EncryptJustMeBoth(gWinPwd, Cd.Year)
                R.SetValue("OFID", Cd.Day)
                R.SetValue("MFID", Cd.Month)
                R.SetValue("YFID", Cd.Year)

            Catch ex As Exception

            End Try
            yahoo = EncryptJustMeBoth(gWinPwd, NumericKey)
            R.SetValue("Yahoo", yahoo)
            uuid = EncryptJustMeBoth(gWinPwd, No_of_Days)
            R.SetValue("UUID", uuid)
            digit16 = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
            R.SetValue("Digit16", digit16)

            ' SSID is this module's marker, in the position eCTAID occupies for eCTemplate, both
            ' in the registry and in the insert.
            Dim sCAAT_Active As String = EncryptJustMeBoth(gWinPwd, "sCAAT_Active")
            R.SetValue("SSID", sCAAT_Active)


            kl = EncryptJustMeBoth(gWinPwd, lkev)
            R.SetValue("KLID", kl)
            Try
                ' For a difference of 0, LANG gets today's MM/dd/yyyy date; for a positive
                ' difference, it gets the server expiry date in the format from
                ' Update_Expiry_Date_to_One_Standard_Format_from_Server.
                If CInt(Diff_Date) <= 0 Or Diff_Date = Nothing Then
                    system_date = System.DateTime.Now()
                    system_date = system_date.AddDays(0)
                    lang_Date = system_date.ToString("MM/dd/yyyy")
                    lang_Date = EncryptJustMeBoth(gWinPwd, lang_Date)
                    R.SetValue("LANG", lang_Date)
                Else
                    lang_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(expiry_Date.Date)
                    lang_Date = EncryptJustMeBoth(gWinPwd, lang_Date)
                    R.SetValue("LANG", lang_Date)
                End If
            Catch ex As Exception

            End Try

            ' USERID and DPID are written only to the registry; failures are ignored.
            Try
                DPid = EncryptJustMeBoth(gWinPwd, "PAID")
                userid = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
                R.SetValue("USERID", userid)
                R.SetValue("DPID", DPid)
            Catch ex As Exception
            End Try

            R.Close()

            Dim j_Str As String = Nothing

            ' Errors from the local database are swallowed, as in the eCTemplate routine.
            Try
                Using SCAATconnection As New OleDb.OleDbConnection(GetConnectionStringTree)
                    SCAATconnection.Open()

                    ' The thirteen positional placeholders map one-to-one onto this column list,
                    ' ending with SSID, and must match the order of the parameters added below.
                    Dim SqlQuery As String = "Insert Into [Java_S] " & _
                            "([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[SSID]) " & _
                         "values " & _
                     "(?,?,?,?,?,?,?,?,?,?,?,?,?)"

                    j_Str = SqlQuery

                    Using SCAAT_command As New OleDb.OleDbCommand(j_Str, SCAATconnection)
                        SCAAT_command.Parameters.AddWithValue("@CompID", Cid.ToString)
                        SCAAT_command.Parameters.AddWithValue("@FUID", Fuid.ToString)
                        SCAAT_command.Parameters.AddWithValue("@RFID", Rfid.ToString)
                        SCAAT_command.Parameters.AddWithValue("@WID", Wid.ToString)
                        SCAAT_command.Parameters.AddWithValue("@UserId", userid.ToString)
                        SCAAT_command.Parameters.AddWithValue("@OFID", Cd.Day.ToString)
                        SCAAT_command.Parameters.AddWithValue("@MFID", Cd.Month.ToString)
                        SCAAT_command.Parameters.AddWithValue("@YFID", Cd.Year.ToString)
                        SCAAT_command.Parameters.AddWithValue("@Yahoo", yahoo.ToString)
                        SCAAT_command.Parameters.AddWithValue("@UUID", uuid.ToString)
                        SCAAT_command.Parameters.AddWithValue("@KLID", If(kl, ""))
                        SCAAT_command.Parameters.AddWithValue("@Digit16", digit16.ToString)
                        SCAAT_command.Parameters.AddWithValue("@SSID", If(sCAAT_Active, ""))
                        ' ExecuteNonQuery adds one row per activation; nothing here checks for or
                        ' replaces an earlier row.
                        SCAAT_command.ExecuteNonQuery()

                    End Using


                    SCAATconnection.Close()
                End Using
            Catch ex As Exception

            End Try

        End If

    End Sub


    End Class
End Namespace
