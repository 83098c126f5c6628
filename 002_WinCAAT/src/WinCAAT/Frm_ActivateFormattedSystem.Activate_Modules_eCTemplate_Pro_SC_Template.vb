' Activates either the eCTemplate Pro or the SC Template module for the serial number in
' Master_SerialNumber, using two nearly identical methods. The methods differ only in the license
' table they query, the registry subkey, the destination table and the marker value. Each looks up
' the serial on the CRM SQL Server database and reads the server time shifted by
' Time_2_add_For_server minutes. It stops with a message box if that server date is past the
' license expiry or differs from the local date. Otherwise it encrypts hardware identifiers,
' license fields and the client name with EncryptJustMeBoth and gWinPwd, writes them under
' Software\WinCAAT in the registry, and then inserts the same values as one row through
' GetConnectionStringTree.
Imports Microsoft.Win32
Imports System
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb
Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form

    'For eCTemplate Pro
    Private Sub Activate_Particular_Module_eCTemplate_Pro()
        ' Activates eCTemplate Pro, storing its values under the Java_CEP subkey and table with
        ' the eCTPAID marker.
        Dim Licensed_Date_in_CRM As Date
        Dim Activation_date_on_CurrentPc As Date

        Dim sqlr As SqlDataReader
        Dim Validity_date_ As String = Nothing
        Dim get_validity_Date As String = Nothing
        Dim Kl_Id_In_CRM As String = Nothing
        Dim EndDate As Date
        Dim Locked_On_Date As Date
        Dim Current_Date_time As Date

        Dim ip As String = Nothing
        Dim Uname As String = Nothing

        ' Returned columns by index: 0 activation generated date, 1 serial numeric key, 2 number
        ' of licensed days, 3 expiry (generated date plus those days), 4 server time plus
        ' Time_2_add_For_server minutes, 5 whole days from that shifted time to the expiry. The
        ' minute offset is concatenated into the text, while the serial is passed as a parameter.
        Dim sqlstring As String = "select SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate_pro.Sc_No and SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        Using sqlcon1 As New SqlClient.SqlConnection(CRM_Connection_String)
            sqlcon1.Open()
            Using SqlCmd As New Data.SqlClient.SqlCommand(sqlstring, sqlcon1)
                ' If turns a Nothing serial into an empty string so the parameter always carries a
                ' value.
                SqlCmd.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                sqlr = SqlCmd.ExecuteReader
                ' Each row overwrites the locals, so with several matching rows the last one wins;
                ' with no row they keep Nothing and the default Date.
                While sqlr.Read
                    ' The variable names do not follow the columns: Locked_On_Date takes the
                    ' generated date, Validity_date_ the numeric key, Kl_Id_In_CRM the licensed
                    ' day count, Licensed_Date_in_CRM the expiry and EndDate the shifted server
                    ' time.
                    Locked_On_Date = CDate(sqlr.Item(0))
                    Validity_date_ = CStr(sqlr.Item(1))
                    Kl_Id_In_CRM = CStr(sqlr.Item(2))
                    Licensed_Date_in_CRM = CDate(sqlr.Item(3))
                    EndDate = CDate(sqlr.Item(4))
                    ' Both ip and Uname take column 5, the remaining-days figure, as text.
                    ip = CStr(sqlr.Item(5))
                    Uname = CStr(sqlr.Item(5))
                End While
                sqlr.Close()
            End Using
            sqlcon1.Close()
        End Using

        ' An expiry on the 10th with a shifted server date of the 11th shows the expired message,
        ' and nothing is written. With no matching row both dates are the default Date, so this
        ' test fails and the next one shows the system-date message.
        If EndDate.Date > Licensed_Date_in_CRM.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            ' Activation proceeds only when the local calendar date equals the server's shifted
            ' date, so a PC clock set to another day gets the system-date message.
            Current_Date_time = Now
            If Current_Date_time.Date <> EndDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                'Declare Variables ...
                Dim MainBoardId As String = Nothing
                Dim FUid As String = Nothing
                Dim RFID As String = Nothing
                Dim Uid As String = Nothing
                Dim Wid As String = Nothing
                Dim Valdity As String = Nothing
                Dim UserId As String = Nothing
                Dim DPId As String = Nothing
                Dim Key64 As String = Nothing
                Dim UUID As String = Nothing
                Dim Key36 As String = Nothing
                Dim eCTPAID As String = Nothing
                Dim currentDateParts As CurrentDate

                ' The MAC address, like each hardware value below, falls back to a single space if
                ' reading or encrypting it throws, so a value is still written.
                Try
                    Wid = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim.ToString)
                Catch ex As Exception
                    Wid = " "
                End Try

                'Writing into authentication Table
                Dim Subkey As String
                Dim Softkey As Microsoft.Win32.RegistryKey
                Subkey = "WinCAAT\Java_CEP"
                ' UserType 0 writes under HKEY_CURRENT_USER\Software and 1 under
                ' HKEY_LOCAL_MACHINE\Software. The key is opened writable so that CreateSubKey can
                ' create or open WinCAAT\Java_CEP beneath it.
                If UserType = 0 Then
                    Softkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = 1 Then
                    Softkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                End If
                Softkey = Softkey.CreateSubKey(Subkey)

                Try
                    MainBoardId = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
                Catch ex As Exception
                    MainBoardId = " "
                End Try
                ' Registry value names match the column names of the later insert, except LANG and
                ' DPID, which go only to the registry.
                Softkey.SetValue("CompID", MainBoardId)


                Try

                    FUid = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString)
                Catch ex As Exception
                    FUid = " "
                End Try

                Softkey.SetValue("FUID", FUid)


                Try

                    RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
                Catch ex As Exception
                    RFID = " "
                End Try

                Softkey.SetValue("RFID", RFID)
                Softkey.SetValue("WID", Wid)

                Try

                    ' The date parts come from column 0, the activation generated date, and each
                    ' is then replaced by its encrypted form. If any step throws, the remaining
                    ' OFID, MFID and YFID writes are skipped, and the parts keep whatever they
                    ' held, which the insert still uses.
                    currentDateParts.Day = Locked_On_Date.Day
                    currentDateParts.Month = Locked_On_Date.Month
                    currentDateParts.Year = Locked_On_Date.Year

                    currentDateParts.Day = EncryptJustMeBoth(gWinPwd, currentDateParts.Day)
                    currentDateParts.Month = EncryptJustMeBoth(gWinPwd, currentDateParts.Month)
                    currentDateParts.Year = EncryptJustMeBoth(gWinPwd, currentDateParts.Year)
                    Softkey.SetValue("OFID", currentDateParts.Day)
                    Softkey.SetValue("MFID", currentDateParts.Month)
                    Softkey.SetValue("YFID", currentDateParts.Year)

                Catch ex As Exception
                End Try
                ' Yahoo holds the encrypted numeric key from column 1, and UUID holds the
                ' encrypted licensed day count from column 2.
                Uid = EncryptJustMeBoth(gWinPwd, Validity_date_)
                Softkey.SetValue("Yahoo", Uid)


                UUID = EncryptJustMeBoth(gWinPwd, Kl_Id_In_CRM)
                Softkey.SetValue("UUID", UUID)


                'i.	For SC template just use the serial number key36 instead of 64 bit.
                Key36 = EncryptJustMeBoth(gWinPwd, Master_SerialNumber)
                Softkey.SetValue("Digit16", Key36)


                ' This fixed marker identifies the eCTemplate Pro activation. The SC Template
                ' method writes its own marker under SCTID.
                eCTPAID = EncryptJustMeBoth(gWinPwd, "eCTemplatePro_Active")
                Softkey.SetValue("eCTPAID", eCTPAID)


                'Encrypting KLID
                ip = EncryptJustMeBoth(gWinPwd, ip)
                ' KLID holds the encrypted remaining-days value from column 5.
                Softkey.SetValue("KLID", ip)

                Try
                    ' Or evaluates both sides, and CInt throws on non-numeric text; the empty
                    ' Catch then absorbs the error and LANG is not written. A count of zero or
                    ' less, such as an expiry on the shifted server date, stores today's local
                    ' date as MM/dd/yyyy. A positive count such as 10 stores the expiry formatted
                    ' by Update_Expiry_Date_to_One_Standard_Format_from_Server.
                    If CInt(Uname) <= 0 Or Uname = Nothing Then
                        Current_Date_time = Now
                        Current_Date_time = Current_Date_time.AddDays(0)
                        get_validity_Date = Current_Date_time.ToString("MM/dd/yyyy")
                        get_validity_Date = EncryptJustMeBoth(gWinPwd, get_validity_Date)
                        Softkey.SetValue("LANG", get_validity_Date)
                    Else
                        get_validity_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Licensed_Date_in_CRM.Date)
                        get_validity_Date = EncryptJustMeBoth(gWinPwd, get_validity_Date)
                        Softkey.SetValue("LANG", get_validity_Date)
                    End If
                Catch ex As Exception
                End Try



                Try
                    ' DPID stores an encrypted fixed string and USERID the encrypted client name
                    ' from Txt_ClientName. If the name encryption throws, neither value is written
                    ' and UserId stays Nothing.
                    DPId = EncryptJustMeBoth(gWinPwd, "PAID")

                    'Encrypt the Client Name and insert into Registry
                    UserId = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
                    Softkey.SetValue("USERID", UserId)


                    Softkey.SetValue("DPID", DPId)
                Catch ex As Exception
                End Try


                ' The key is closed before the database work, so the registry values remain
                ' whether or not the insert succeeds.
                Softkey.Close()

                Dim InserUserInfoInto_Auth As String = Nothing

                Try
                    Using oleconn As New OleDb.OleDbConnection(GetConnectionStringTree)
                        oleconn.Open()
                        ' OleDb ? placeholders bind by position, so the array order below must
                        ' match the thirteen listed columns.
                        InserUserInfoInto_Auth = "Insert Into [Java_CEP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[eCTPAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Using cmdInsert As New OleDbCommand(InserUserInfoInto_Auth, oleconn)
                            ' ip and the marker are joined with "" so that Nothing becomes an
                            ' empty string. The other entries call ToString, and a Nothing among
                            ' them, such as UserId after a failed name encryption, throws. The
                            ' empty Catch absorbs that error and no row is inserted.
                            For Each paramValue As String In New String() {MainBoardId.ToString, FUid.ToString, RFID.ToString, Wid.ToString, UserId.ToString, currentDateParts.Day.ToString, currentDateParts.Month.ToString, currentDateParts.Year.ToString, Uid.ToString, UUID.ToString, ip & "", Key36.ToString, eCTPAID & ""}
                                cmdInsert.Parameters.AddWithValue("?", paramValue)
                            Next
                            cmdInsert.ExecuteNonQuery()
                        End Using
                        oleconn.Close()
                    End Using
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    'For SC Template
    Private Sub Activate_Particular_Module_SC_Template()
        ' Activates SC Template by the same steps as the eCTemplate Pro method. It reads
        ' SerialNoKey_MST_SCTemplate, writes under WinCAAT\Java_SCT, inserts into Java_SCT and
        ' stores its marker under SCTID.
        Dim Licensed_Date_in_CRM As Date
        Dim Activation_date_on_CurrentPc As Date

        Dim sqlr As SqlDataReader
        Dim Validity_date_ As String = Nothing
        Dim get_validity_Date As String = Nothing
        Dim Kl_Id_In_CRM As String = Nothing
        Dim EndDate As Date
        Dim Locked_On_Date As Date
        Dim Current_Date_time As Date

        Dim ip As String = Nothing
        Dim Uname As String = Nothing

        ' Same six columns in the same order as the eCTemplate Pro query, taken from the SC
        ' Template license table joined on Sc_No and Generated_SerialNo.
        Dim sqlstring As String = "select SerialNoKey_MST_SCTemplate.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_SCTemplate.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_SCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_SCTemplate.Sc_No and SerialNoKey_MST_SCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        Using sqlcon1 As New SqlClient.SqlConnection(CRM_Connection_String)
            sqlcon1.Open()
            Using SqlCmd As New Data.SqlClient.SqlCommand(sqlstring, sqlcon1)
                SqlCmd.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                sqlr = SqlCmd.ExecuteReader
                ' The last matching row wins; with no row the dates stay at their default, which
                ' ends in the system-date message.
                While sqlr.Read
                    Locked_On_Date = CDate(sqlr.Item(0))
                    Validity_date_ = CStr(sqlr.Item(1))
                    Kl_Id_In_CRM = CStr(sqlr.Item(2))
                    Licensed_Date_in_CRM = CDate(sqlr.Item(3))
                    EndDate = CDate(sqlr.Item(4))
                    ip = CStr(sqlr.Item(5))
                    ' As in the other method, ip and Uname both hold the remaining-days text from
                    ' column 5.
                    Uname = CStr(sqlr.Item(5))
                End While
                sqlr.Close()
            End Using
            sqlcon1.Close()
        End Using

        ' A shifted server date after the expiry date means the license has lapsed, and the method
        ' returns after the message.
        If EndDate.Date > Licensed_Date_in_CRM.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            Current_Date_time = Now
            ' A local date that differs from the shifted server date blocks activation.
            If Current_Date_time.Date <> EndDate.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                'Declare Variables ...
                Dim MainBoardId As String = Nothing
                Dim FUid As String = Nothing
                Dim RFID As String = Nothing
                Dim Uid As String = Nothing
                Dim Wid As String = Nothing
                Dim Valdity As String = Nothing
                Dim UserId As String = Nothing
                Dim DPId As String = Nothing
                Dim Key64 As String = Nothing
                Dim UUID As String = Nothing
                Dim Key36 As String = Nothing
                Dim SCTID As String = Nothing
                Dim currentDateParts As CurrentDate

                ' A single space replaces any hardware value that cannot be read or encrypted.
                Try
                    Wid = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim.ToString)
                Catch ex As Exception
                    Wid = " "
                End Try

                'Writing into authentication Table
                Dim Subkey As String
                Dim Softkey As Microsoft.Win32.RegistryKey
                Subkey = "WinCAAT\Java_SCT"
                ' UserType 0 selects the current-user hive and 1 the local-machine hive for
                ' Software\WinCAAT\Java_SCT.
                If UserType = 0 Then
                    Softkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = 1 Then
                    Softkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                End If
                Softkey = Softkey.CreateSubKey(Subkey)

                Try
                    MainBoardId = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
                Catch ex As Exception
                    MainBoardId = " "
                End Try
                Softkey.SetValue("CompID", MainBoardId)


                Try

                    FUid = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString)
                Catch ex As Exception
                    FUid = " "
                End Try

                Softkey.SetValue("FUID", FUid)


                Try

                    RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
                Catch ex As Exception
                    RFID = " "
                End Try

                Softkey.SetValue("RFID", RFID)
                Softkey.SetValue("WID", Wid)

                Try

                    ' The day, month and year of the generated date are encrypted into OFID, MFID
                    ' and YFID. A failure skips the remaining writes but keeps the partly filled
                    ' parts for the insert.
                    currentDateParts.Day = Locked_On_Date.Day
                    currentDateParts.Month = Locked_On_Date.Month
                    currentDateParts.Year = Locked_On_Date.Year

                    currentDateParts.Day = EncryptJustMeBoth(gWinPwd, currentDateParts.Day)
                    currentDateParts.Month = EncryptJustMeBoth(gWinPwd, currentDateParts.Month)
                    currentDateParts.Year = EncryptJustMeBoth(gWinPwd, currentDateParts.Year)
                    Softkey.SetValue("OFID", currentDateParts.Day)
                    Softkey.SetValue("MFID", currentDateParts.Month)
                    Softkey.SetValue("YFID", currentDateParts.Year)

                Catch ex As Exception
                End Try
                ' Yahoo gets the numeric key from column 1, and UUID gets the licensed day count
                ' from column 2.
                Uid = EncryptJustMeBoth(gWinPwd, Validity_date_)
                Softkey.SetValue("Yahoo", Uid)


                UUID = EncryptJustMeBoth(gWinPwd, Kl_Id_In_CRM)
                Softkey.SetValue("UUID", UUID)


                'i.	For SC template just use the serial number key36 instead of 64 bit.
                Key36 = EncryptJustMeBoth(gWinPwd, Master_SerialNumber)
                Softkey.SetValue("Digit16", Key36)


                ' The SCTID marker identifies the SC Template activation in both the registry and
                ' the table.
                SCTID = EncryptJustMeBoth(gWinPwd, "sCTemplate_Active")
                Softkey.SetValue("SCTID", SCTID)


                'Encrypting KLID
                ip = EncryptJustMeBoth(gWinPwd, ip)
                Softkey.SetValue("KLID", ip)

                Try
                    ' Zero or fewer remaining days stores today's local date in LANG; a positive
                    ' count stores the formatted expiry. Text that CInt cannot convert leaves LANG
                    ' unwritten.
                    If CInt(Uname) <= 0 Or Uname = Nothing Then
                        Current_Date_time = Now
                        Current_Date_time = Current_Date_time.AddDays(0)
                        get_validity_Date = Current_Date_time.ToString("MM/dd/yyyy")
                        get_validity_Date = EncryptJustMeBoth(gWinPwd, get_validity_Date)
                        Softkey.SetValue("LANG", get_validity_Date)
                    Else
                        get_validity_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Licensed_Date_in_CRM.Date)
                        get_validity_Date = EncryptJustMeBoth(gWinPwd, get_validity_Date)
                        Softkey.SetValue("LANG", get_validity_Date)
                    End If
                Catch ex As Exception
                End Try



                Try
                    ' If encrypting the client name throws, DPID and USERID are both skipped and
                    ' UserId stays Nothing, which later stops the insert.
                    DPId = EncryptJustMeBoth(gWinPwd, "PAID")

                    'Encrypt the Client Name and insert into Registry
                    UserId = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
                    Softkey.SetValue("USERID", UserId)


                    Softkey.SetValue("DPID", DPId)
                Catch ex As Exception
                End Try


                ' The registry work is complete at this point and is not undone if the table
                ' insert fails.
                Softkey.Close()

                Dim InserUserInfoInto_Auth As String = Nothing

                Try
                    Using oleconn As New OleDb.OleDbConnection(GetConnectionStringTree)
                        oleconn.Open()
                        ' Positional placeholders: the value order in the array must follow this
                        ' column list, ending with SCTID.
                        InserUserInfoInto_Auth = "Insert Into [Java_SCT] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[SCTID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Using cmdInsert As New OleDbCommand(InserUserInfoInto_Auth, oleconn)
                            ' Only ip and SCTID are protected against Nothing by the "" join. A
                            ' Nothing in any other entry throws inside the Try, so the row is
                            ' silently not inserted.
                            For Each paramValue As String In New String() {MainBoardId.ToString, FUid.ToString, RFID.ToString, Wid.ToString, UserId.ToString, currentDateParts.Day.ToString, currentDateParts.Month.ToString, currentDateParts.Year.ToString, Uid.ToString, UUID.ToString, ip & "", Key36.ToString, SCTID & ""}
                                cmdInsert.Parameters.AddWithValue("?", paramValue)
                            Next
                            cmdInsert.ExecuteNonQuery()
                        End Using
                        oleconn.Close()
                    End Using
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

End Class
End Namespace
