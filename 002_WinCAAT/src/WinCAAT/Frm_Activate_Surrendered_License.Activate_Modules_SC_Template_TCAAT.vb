' Activates a surrendered license for one of two modules by checking its serial number against SQL
' Server and then storing values passed through EncryptJustMeBoth in the registry and in a local
' OLE DB table. Both methods take the same path: read the activation date, license length, expiry
' and server-adjusted current date for Master_serialNumber, stop with a message if the license has
' expired or the local date differs from the server date, then write the registry values and
' insert the same values as one row. They rely on form state (Master_serialNumber,
' Time_2_add_For_server, Reactivate_Type_of_user, gWinPwd, Txt_ClientName) being set beforehand.
' They differ only in source table, registry subkey, target table and module marker value.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Activates the SC Template module: validates the serial against SerialNoKey_MST_SCTemplate,
    ''' then writes under WinCAAT\Java_SCT and into the Java_SCT table, with SCTID as the module
    ''' marker.
    ''' </summary>
    Private Sub Activate_Particular_Module_SC_Template()
        Dim st_activation_date As Date
        Dim serial_numeric_key As String = Nothing
        Dim time_diff_in_days As String = Nothing
        Dim Gst_activation_Key As String = Nothing
        Dim st_expiry_date As Date
        Dim end_date As Date
        Dim Current_minuts_Days As String = Nothing

        Dim str_Get_Activation_Date As String
        ' Returns six columns: activation date, numeric key, license length in days, expiry
        ' (activation plus length), server time shifted by @Minutes, and whole days from that
        ' shifted time to expiry. Example: activated 1 Mar for 30 days gives expiry 31 Mar; on a
        ' shifted server date of 25 Mar the last column is 6.
        str_Get_Activation_Date = "select SerialNoKey_MST_SCTemplate.Activation_GeneratedDate," &
           "SerialNoKey_MST_New_Logic.SerialNo_NumericKey," &
           "SerialNoKey_MST_SCTemplate.No_of_Days_License ," &
            "DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) as [Expiry Date]," &
             "DATEADD(minute,@Minutes,GETDATE())," &
            " datediff (d, " &
             "DATEADD(minute,@Minutes,GETDATE())," &
             "DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_SCTemplate" &
 " Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_SCTemplate.Sc_No" &
 " and SerialNoKey_MST_SCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo" &
" where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Dim Str_Get_Activation_Date1 As String
        Using SqlConnection1 As New SqlConnection(CRM_Connection_String)
            SqlConnection1.Open()
            Using dbcmd As New SqlCommand(str_Get_Activation_Date, SqlConnection1)
                ' The minute offset moves the server clock before both the expiry comparison and
                ' the day difference, so it affects every date check that follows.
                dbcmd.Parameters.AddWithValue("@Minutes", Time_2_add_For_server)
                ' A Nothing serial is sent as an empty string, which matches no row.
                dbcmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                Dim Reader As SqlDataReader
                Reader = dbcmd.ExecuteReader()
                ' If several rows match, the last one wins. If none match, every Date stays at its
                ' default (1 Jan 0001), so the expiry check passes and the system-date check below
                ' ends the method.
                While Reader.Read()
                    st_activation_date = Reader.Item(0)
                    serial_numeric_key = Reader.Item(1)
                    ' time_diff_in_days receives column 2, the license length, not the day
                    ' difference.
                    time_diff_in_days = Reader.Item(2)
                    st_expiry_date = Reader.Item(3)
                    end_date = Reader.Item(4)
                    ' Gst_activation_Key and Current_minuts_Days both take column 5, the day
                    ' difference up to expiry.
                    Gst_activation_Key = Reader.Item(5)
                    Current_minuts_Days = Reader.Item(5)
                End While
                Reader.Close()
            End Using
            SqlConnection1.Close()
        End Using

        ' Compares calendar days only. A shifted server date of 1 Apr against an expiry of 31 Mar
        ' counts as expired, while the expiry day itself is still allowed.
        If end_date.Date > st_expiry_date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim CurrentDate1 As Date = Now
        ' The local clock must fall on the same calendar day as the shifted server time; otherwise
        ' nothing is written to the registry or the table.
        If CurrentDate1.Date <> end_date.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        Str_Get_Activation_Date1 = Nothing
        Dim Yahoo_UID As String = Nothing
        Dim Uuid As String = Nothing
        Dim digit16 As String = Nothing

        Dim WinID As String
        Try
            ' Hardware reads are each wrapped so that a failure stores a single space instead of
            ' stopping activation.
            WinID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim.ToString())
        Catch ex As Exception
            WinID = " "
        End Try

        Dim Tree_node2 As String = "WinCAAT" & "\" & "Java_SCT"
        Dim Key2 As Microsoft.Win32.RegistryKey
        ' 0 selects HKEY_CURRENT_USER and 1 selects HKEY_LOCAL_MACHINE. Any other value leaves
        ' Key2 Nothing, so CreateSubKey below would throw, so callers must set 0 or 1.
        If Reactivate_Type_of_user = 0 Then
            Key2 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf Reactivate_Type_of_user = 1 Then
            Key2 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        ' CreateSubKey opens the subkey if it already exists, so reactivation overwrites earlier
        ' values under the same names.
        Key2 = Key2.CreateSubKey(Tree_node2)

        Dim CompID As String
        Try
            CompID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
        Catch ex As Exception
            CompID = " "
        End Try
        Key2.SetValue("CompID", CompID)

        Dim FUID As String
        Try
            FUID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
        Catch ex As Exception
            FUID = " "
        End Try
        Key2.SetValue("FUID", FUID)


        Dim RFID As String
        Try
            RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch ex As Exception
            RFID = " "
        End Try
        Key2.SetValue("RFID", RFID)

        Key2.SetValue("WID", WinID)       'WID

        ' The start date is split into day, month and year and each part is encrypted separately.
        ' The same CurrentDate fields are reused for the table insert below, so a failure here
        ' leaves the insert with whatever the fields held at that point.
        Dim CurrentDate11 As New CurrentDate
        Try
            CurrentDate11.Day = st_activation_date.Day
            CurrentDate11.Month = st_activation_date.Month
            CurrentDate11.Year = st_activation_date.Year


            CurrentDate11.Day = EncryptJustMeBoth(gWinPwd, CurrentDate11.Day)
            CurrentDate11.Month = EncryptJustMeBoth(gWinPwd, CurrentDate11.Month)
            CurrentDate11.Year = EncryptJustMeBoth(gWinPwd, CurrentDate11.Year)

            Key2.SetValue("OFID", CurrentDate11.Day)    'Starting Date of Licence
            Key2.SetValue("MFID", CurrentDate11.Month)    'Starting Date of Licence
            Key2.SetValue("YFID", CurrentDate11.Year)    'Starting Date of Licence

        Catch ex As Exception
        End Try

        Yahoo_UID = EncryptJustMeBoth(gWinPwd, serial_numeric_key)
        Key2.SetValue("Yahoo", Yahoo_UID)

        ' The UUID value carries the license length read from column 2.
        Uuid = EncryptJustMeBoth(gWinPwd, time_diff_in_days)
        Key2.SetValue("UUID", Uuid)                  'UUID

        digit16 = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
        Key2.SetValue("Digit16", digit16)

        ' A fixed marker string, encrypted like the other values, records which module this key
        ' belongs to.
        Dim Sc_Template As String = EncryptJustMeBoth(gWinPwd, "sCTemplate_Active")
        Key2.SetValue("SCTID", Sc_Template)

        Gst_activation_Key = EncryptJustMeBoth(gWinPwd, Gst_activation_Key)
        Key2.SetValue("KLID", Gst_activation_Key)

        Try
            ' With Or both sides are evaluated, and CInt of a Nothing string gives 0. Because the
            ' expiry check already passed, the difference is normally 0 or more, so this branch
            ' covers a license that expires today. On 31 Mar with expiry 31 Mar, LANG gets today's
            ' date as MM/dd/yyyy. With 6 days left, LANG gets the expiry passed through
            ' Update_Expiry_Date_to_One_Standard_Format_from_Server. A value CInt cannot parse
            ' throws and LANG is not written.
            If CInt(Current_minuts_Days) <= 0 Or Current_minuts_Days = Nothing Then
                Dim CurrentDate2 As Date = Date.Now
                CurrentDate2 = CurrentDate2.AddDays(0)
                Str_Get_Activation_Date1 = CurrentDate2.ToString("MM/dd/yyyy")
                Str_Get_Activation_Date1 = EncryptJustMeBoth(gWinPwd, Str_Get_Activation_Date1)
                Key2.SetValue("LANG", Str_Get_Activation_Date1)
            Else
                Str_Get_Activation_Date1 = Update_Expiry_Date_to_One_Standard_Format_from_Server(st_expiry_date.Date)
                Str_Get_Activation_Date1 = EncryptJustMeBoth(gWinPwd, Str_Get_Activation_Date1)
                Key2.SetValue("LANG", Str_Get_Activation_Date1)
            End If
        Catch ex As Exception
        End Try


        '---------------GTM Nodal id

        Dim UserId As String
        Dim GTB As String

        ' If encryption fails here, UserId stays Nothing, and UserId.ToString() in the insert
        ' below throws inside that block's Try, so no table row is written.
        Try

            GTB = EncryptJustMeBoth(gWinPwd, "PAID")
            UserId = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)   'GTM User id from product
            Key2.SetValue("USERID", UserId)   ' Logon id for GTM
            Key2.SetValue("DPID", GTB)    'Nodal id for GTM  

        Catch ex As Exception

        End Try


        ' The key must stay open until every SetValue above has run, and it is closed before the
        ' table write so the registry is complete even if the insert fails.
        Key2.Close()

        'Save License data in Java file

        Dim Binding_data23 As String
        Binding_data23 = Nothing
        Try
            ' The row goes to the OLE DB source from GetConnectionStringTree. Any failure here is
            ' swallowed with no message, leaving only the registry values.
            Using conn3 = New OleDbConnection(GetConnectionStringTree)
                conn3.Open()
                ' OLE DB binds ? placeholders by position, so the parameters below must be added
                ' in exactly this column order.
                Binding_data23 = "Insert Into [Java_SCT] ([CompID]" &
                        ",[FUID]" &
                        ",[RFID]" &
                        ",[WID]" &
                        ",[UserId]" &
                        ",[OFID]" &
                        ",[MFID]" &
                        ",[YFID]" &
                        ",[Yahoo]" &
                        ",[UUID]" &
                        ",[KLID]" &
                        ",[Digit16]" &
                        ",[SCTID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Using oAdapter As New OleDbCommand(Binding_data23, conn3)
                    oAdapter.Parameters.AddWithValue("?", CompID.ToString())
                    oAdapter.Parameters.AddWithValue("?", FUID.ToString())
                    oAdapter.Parameters.AddWithValue("?", RFID.ToString())
                    oAdapter.Parameters.AddWithValue("?", WinID.ToString())
                    oAdapter.Parameters.AddWithValue("?", UserId.ToString())
                    oAdapter.Parameters.AddWithValue("?", CurrentDate11.Day.ToString())
                    oAdapter.Parameters.AddWithValue("?", CurrentDate11.Month.ToString())
                    oAdapter.Parameters.AddWithValue("?", CurrentDate11.Year.ToString())
                    oAdapter.Parameters.AddWithValue("?", Yahoo_UID.ToString())
                    oAdapter.Parameters.AddWithValue("?", Uuid.ToString())
                    ' Gst_activation_Key and the marker are guarded against Nothing; the other
                    ' values use ToString and would throw if Nothing.
                    oAdapter.Parameters.AddWithValue("?", If(Gst_activation_Key, String.Empty))
                    oAdapter.Parameters.AddWithValue("?", digit16.ToString())
                    oAdapter.Parameters.AddWithValue("?", If(Sc_Template, String.Empty))
                    oAdapter.ExecuteNonQuery()
                End Using
                conn3.Close()
            End Using
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Activates the TCAAT module. It follows the same steps as the SC Template method but reads
    ''' SerialNoKey_MST_TCAAT and writes under WinCAAT\Java_T and into the Java_T table, with TMAID
    ''' as the module marker.
    ''' </summary>
    Private Sub Activate_Particular_Module_TCAAT()
        Dim st_activation_date As Date
        Dim serial_numeric_key As String = Nothing
        Dim time_diff_in_days As String = Nothing
        Dim Gst_activation_Key As String = Nothing
        Dim st_expiry_date As Date
        Dim end_date As Date
        Dim Current_minuts_Days As String = Nothing

        Dim str_Get_Activation_Date As String
        str_Get_Activation_Date = "select SerialNoKey_MST_TCAAT.Activation_GeneratedDate," &
           "SerialNoKey_MST_New_Logic.SerialNo_NumericKey," &
           "SerialNoKey_MST_TCAAT.No_of_Days_License ," &
            "DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date]," &
             "DATEADD(minute,@Minutes,GETDATE())," &
            " datediff (d, " &
             "DATEADD(minute,@Minutes,GETDATE())," &
             "DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_TCAAT" &
 " Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No" &
 " and SerialNoKey_MST_TCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo" &
" where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Dim Str_Get_Activation_Date1 As String
        Using SqlConnection1 As New SqlConnection(CRM_Connection_String)
            SqlConnection1.Open()
            Using dbcmd As New SqlCommand(str_Get_Activation_Date, SqlConnection1)
                ' The same minute offset as in the SC Template query shifts the server time used
                ' for both the expiry check and the day difference.
                dbcmd.Parameters.AddWithValue("@Minutes", Time_2_add_For_server)
                dbcmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                Dim Reader As SqlDataReader
                Reader = dbcmd.ExecuteReader()
                While Reader.Read()
                    st_activation_date = Reader.Item(0)
                    serial_numeric_key = Reader.Item(1)
                    time_diff_in_days = Reader.Item(2)
                    st_expiry_date = Reader.Item(3)
                    end_date = Reader.Item(4)
                    Gst_activation_Key = Reader.Item(5)
                    ' Unlike the SC Template method, column 5 is converted with ToString, so a
                    ' DBNull becomes an empty string. CInt then fails on it below, and LANG is
                    ' skipped.
                    Current_minuts_Days = Reader.Item(5).ToString()
                End While
                Reader.Close()
            End Using
            SqlConnection1.Close()
        End Using

        ' Same whole-day rule: expired only when the shifted server date is later than the expiry
        ' date.
        If end_date.Date > st_expiry_date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim CurrentDate1 As Date = Now
        If CurrentDate1.Date <> end_date.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        Str_Get_Activation_Date1 = Nothing
        Dim Yahoo_UID As String = Nothing
        Dim Uuid As String = Nothing
        Dim digit16 As String = Nothing

        Dim WinID As String
        Try
            WinID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim.ToString())
        Catch ex As Exception
            WinID = " "
        End Try

        Dim Tree_node2 As String = "WinCAAT" & "\" & "Java_T"
        Dim Key2 As Microsoft.Win32.RegistryKey

        ' Only 0 or 1 gives a registry root; any other value leaves Key2 Nothing before
        ' CreateSubKey.
        If Reactivate_Type_of_user = 0 Then
            Key2 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf Reactivate_Type_of_user = 1 Then
            Key2 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        Key2 = Key2.CreateSubKey(Tree_node2)

        Dim CompID As String
        Try
            CompID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
        Catch ex As Exception
            CompID = " "
        End Try
        Key2.SetValue("CompID", CompID)

        Dim FUID As String
        Try
            FUID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
        Catch ex As Exception
            FUID = " "
        End Try
        Key2.SetValue("FUID", FUID)


        Dim RFID As String
        Try
            RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch ex As Exception
            RFID = " "
        End Try
        Key2.SetValue("RFID", RFID)

        Key2.SetValue("WID", WinID)       'WID

        Dim CurrentDate11 As New CurrentDate
        Try
            CurrentDate11.Day = st_activation_date.Day
            CurrentDate11.Month = st_activation_date.Month
            CurrentDate11.Year = st_activation_date.Year


            CurrentDate11.Day = EncryptJustMeBoth(gWinPwd, CurrentDate11.Day)
            CurrentDate11.Month = EncryptJustMeBoth(gWinPwd, CurrentDate11.Month)
            CurrentDate11.Year = EncryptJustMeBoth(gWinPwd, CurrentDate11.Year)

            Key2.SetValue("OFID", CurrentDate11.Day)    'Starting Date of Licence
            Key2.SetValue("MFID", CurrentDate11.Month)    'Starting Date of Licence
            Key2.SetValue("YFID", CurrentDate11.Year)    'Starting Date of Licence

        Catch ex As Exception
        End Try

        Yahoo_UID = EncryptJustMeBoth(gWinPwd, serial_numeric_key)
        Key2.SetValue("Yahoo", Yahoo_UID)

        Uuid = EncryptJustMeBoth(gWinPwd, time_diff_in_days)
        Key2.SetValue("UUID", Uuid)                  'UUID

        digit16 = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
        Key2.SetValue("Digit16", digit16)

        ' TMAID marks this key as TCAAT, in the same way SCTID marks the SC Template key.
        Dim Tcaat_Active As String = EncryptJustMeBoth(gWinPwd, "TCAAT_Active")
        Key2.SetValue("TMAID", Tcaat_Active)

        Gst_activation_Key = EncryptJustMeBoth(gWinPwd, Gst_activation_Key)
        Key2.SetValue("KLID", Gst_activation_Key)

        Try
            ' A difference of 0 (expiry today) stores today's date; a positive difference stores
            ' the formatted server expiry date.
            If CInt(Current_minuts_Days) <= 0 Or Current_minuts_Days = Nothing Then
                Dim CurrentDate2 As Date = Date.Now
                CurrentDate2 = CurrentDate2.AddDays(0)
                Str_Get_Activation_Date1 = CurrentDate2.ToString("MM/dd/yyyy")
                Str_Get_Activation_Date1 = EncryptJustMeBoth(gWinPwd, Str_Get_Activation_Date1)
                Key2.SetValue("LANG", Str_Get_Activation_Date1)
            Else
                Str_Get_Activation_Date1 = Update_Expiry_Date_to_One_Standard_Format_from_Server(st_expiry_date.Date)
                Str_Get_Activation_Date1 = EncryptJustMeBoth(gWinPwd, Str_Get_Activation_Date1)
                Key2.SetValue("LANG", Str_Get_Activation_Date1)
            End If
        Catch ex As Exception
        End Try


        '---------------GTM Nodal id

        Dim UserId As String
        Dim GTB As String

        Try

            GTB = EncryptJustMeBoth(gWinPwd, "PAID")
            UserId = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)   'GTM User id from product
            Key2.SetValue("USERID", UserId)   ' Logon id for GTM
            Key2.SetValue("DPID", GTB)    'Nodal id for GTM  

        Catch ex As Exception

        End Try


        ' Closed only after the last SetValue, including the optional GTM values.
        Key2.Close()

        'Save License data in Java file

        Dim Binding_data23 As String

        Binding_data23 = Nothing
        Try
            Using conn3 = New OleDbConnection(GetConnectionStringTree)
                conn3.Open()
                ' Same thirteen positional parameters as the SC Template insert, with TMAID in the
                ' last position.
                Binding_data23 = "Insert Into [Java_T] ([CompID]" &
                        ",[FUID]" &
                        ",[RFID]" &
                        ",[WID]" &
                        ",[UserId]" &
                        ",[OFID]" &
                        ",[MFID]" &
                        ",[YFID]" &
                        ",[Yahoo]" &
                        ",[UUID]" &
                        ",[KLID]" &
                        ",[Digit16]" &
                        ",[TMAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Using oAdapter As New OleDbCommand(Binding_data23, conn3)
                    oAdapter.Parameters.AddWithValue("?", CompID.ToString())
                    oAdapter.Parameters.AddWithValue("?", FUID.ToString())
                    oAdapter.Parameters.AddWithValue("?", RFID.ToString())
                    oAdapter.Parameters.AddWithValue("?", WinID.ToString())
                    oAdapter.Parameters.AddWithValue("?", UserId.ToString())
                    oAdapter.Parameters.AddWithValue("?", CurrentDate11.Day.ToString())
                    oAdapter.Parameters.AddWithValue("?", CurrentDate11.Month.ToString())
                    oAdapter.Parameters.AddWithValue("?", CurrentDate11.Year.ToString())
                    oAdapter.Parameters.AddWithValue("?", Yahoo_UID.ToString())
                    oAdapter.Parameters.AddWithValue("?", Uuid.ToString())
                    oAdapter.Parameters.AddWithValue("?", If(Gst_activation_Key, String.Empty))
                    oAdapter.Parameters.AddWithValue("?", digit16.ToString())
                    oAdapter.Parameters.AddWithValue("?", If(Tcaat_Active, String.Empty))
                    oAdapter.ExecuteNonQuery()
                End Using
                conn3.Close()
            End Using
        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
