' Activates a licence on a freshly formatted machine by reading the serial number's licence row
' from the central SQL Server and stopping if the licence has lapsed or the local date differs
' from the server date. It then writes hardware identifiers, licence fields and an expiry value to
' a registry key, and the same values to a row of a local OleDb table. Values pass through
' EncryptJustMeBoth with gWinPwd before they are stored. A second routine turns a list of plan
' names into flags and logs the activation in a tracking table twice: once on the central server
' and once through Insert_Update_Delete_Query_for_Azure_Database. Both routines read form-level
' state such as Master_SerialNumber, CRM_Connection_String and the server minute offsets.
Imports System.Data.SqlClient

Imports Microsoft.Win32.Registry
Imports Microsoft.Win32

Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the two message boxes report anything to the user. After the date checks, most steps
    ''' sit in Try blocks with empty Catch blocks, so a failure there silently leaves later values
    ''' unwritten.
    ''' </summary>
    Private Sub Activate_Particular_Module_GSTCAAT()
        Dim i As SqlDataReader
        Dim ServerDateTime As DateTime

        Dim Yahoo_Id As String = Nothing
        Dim UUID As String = Nothing
        Dim KL_ID As String = Nothing
        Dim Max_End_Date As Date
        Dim Installed_DateServer As Date
        Dim Master_SerialNumber_NO_of_Days_License As String = Nothing
        Dim USERID As String = Nothing
        Dim strquery As String = Nothing


        ' Columns by position: 0 is the activation date, 1 is SerialNo_NumericKey, 2 is
        ' No_of_Days_License, and 3 is the expiry date (activation date plus the licence days).
        ' Column 4 is GETDATE() shifted by Time_2_add_For_server minutes, and 5 is the day count
        ' from that shifted time to the expiry date. For example, a 365-day licence generated on 1
        ' Jan of a non-leap year expires on 1 Jan of the next year, and on 1 Dec column 5 is 31.
        strquery = "select SerialNoKey_MST_GMS.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_GMS.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_GMS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_GMS.Sc_No and SerialNoKey_MST_GMS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        Using Conn_Server As New SqlConnection(CRM_Connection_String)
            Conn_Server.Open()
            Using Comm_InstalDate As New SqlCommand(strquery, Conn_Server)
                ' If() binds an empty string when Master_SerialNumber is Nothing, so the parameter
                ' always has a value.
                Comm_InstalDate.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                i = Comm_InstalDate.ExecuteReader
                ' When several rows match, the last row's values are kept. When no row matches,
                ' both dates stay at Date.MinValue, so the expiry test is false and the
                ' system-date message is shown instead.
                Do While i.Read = True
                    ' Reads are by position, not by name: Yahoo_Id gets SerialNo_NumericKey and
                    ' UUID gets No_of_Days_License. Installed_DateServer gets the expiry date,
                    ' Max_End_Date gets the shifted server time, and both KL_ID and
                    ' Master_SerialNumber_NO_of_Days_License get the day difference.
                    ServerDateTime = CDate(i(0))
                    Yahoo_Id = CType(i(1), String)
                    UUID = CType(i(2), String)
                    Installed_DateServer = CDate(i(3))
                    Max_End_Date = CDate(i(4))
                    KL_ID = CType(i(5), String)
                    Master_SerialNumber_NO_of_Days_License = CType(i(5), String)
                Loop
                i.Close()
            End Using
            Conn_Server.Close()
        End Using

        '23.12.2023
        If Max_End_Date.Date > Installed_DateServer.Date Then
            ' Shown when the server's current date is later than the expiry date.
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Now.Date <> Max_End_Date.Date Then
            ' Reached only for an unexpired licence, when the local date differs from the server's
            ' shifted date; activation continues only if both dates agree.
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim ClientName As String = Nothing
        Dim PAID As String = Nothing
        Dim InsStringTemp As String

        Dim FUID As String = Nothing
        Dim CPU_ID As String = Nothing
        Dim WinUID As String = Nothing
        Dim RFID As String = Nothing
        Dim YahooString As String = Nothing
        Dim Motherboard_UUIDString As String = Nothing
        Dim Windowns_Product_KeyString As String = Nothing
        Dim GST_Number As String = Nothing
        Dim KL_IDString As String = Nothing

        Dim RegKey As RegistryKey
        Dim CurrentDateTime As Date
        Dim Farm_Date As CurrentDate


        FUID = Nothing
        CPU_ID = Nothing
        WinUID = Nothing
        RFID = Nothing
        YahooString = Nothing
        Motherboard_UUIDString = Nothing
        Windowns_Product_KeyString = Nothing
        GST_Number = Nothing
        KL_IDString = Nothing


        Try
            ' A failed hardware read stores a single space, so the registry write and the later
            ' insert still receive a non-null string.
            WinUID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception
            WinUID = " "
        End Try

        Dim Java_GSC As String = "WinCAAT\Java_GSC"
        ' Only 0 and 1 select a hive; the next line needs RegKey to have been set by one of these
        ' branches.
        If UserType = 0 Then

            RegKey = CurrentUser.OpenSubKey("Software", True)

        ElseIf UserType = 1 Then
            RegKey = LocalMachine.OpenSubKey("Software", True)
        End If
        ' CreateSubKey opens WinCAAT\Java_GSC under Software, or creates it, and RegKey then
        ' refers to that subkey for all following writes.
        RegKey = RegKey.CreateSubKey(Java_GSC)



        Try

            CPU_ID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
        Catch ex As Exception
            CPU_ID = " "
        End Try
        RegKey.SetValue("CompID", CPU_ID)

        Try
            FUID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString)
        Catch ex As Exception


            FUID = " "
        End Try
        RegKey.SetValue("FUID", FUID)

        Try
            RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception

            RFID = " "
        End Try

        RegKey.SetValue("RFID", RFID)
        RegKey.SetValue("WID", WinUID)


        Try

            ' The day, month and year come from ServerDateTime, which is the activation date in
            ' column 0, not the current time. If this block fails, OFID/MFID/YFID are not written,
            ' but Farm_Date is still used by the insert below.
            Farm_Date.Day = ServerDateTime.Day
            Farm_Date.Month = ServerDateTime.Month
            Farm_Date.Year = ServerDateTime.Year

            Farm_Date.Day = EncryptJustMeBoth(gWinPwd, Farm_Date.Day)
            Farm_Date.Month = EncryptJustMeBoth(gWinPwd, Farm_Date.Month)
            Farm_Date.Year = EncryptJustMeBoth(gWinPwd, Farm_Date.Year)

            RegKey.SetValue("OFID", Farm_Date.Day)
            RegKey.SetValue("MFID", Farm_Date.Month)
            RegKey.SetValue("YFID", Farm_Date.Year)
        Catch ex As Exception

        End Try

        YahooString = EncryptJustMeBoth(gWinPwd, Yahoo_Id)
        RegKey.SetValue("Yahoo", YahooString)

        Motherboard_UUIDString = EncryptJustMeBoth(gWinPwd, UUID)
        RegKey.SetValue("UUID", Motherboard_UUIDString)

        ' The serial number entered for activation is stored under Digit16.
        Windowns_Product_KeyString = EncryptJustMeBoth(gWinPwd, Master_SerialNumber)
        RegKey.SetValue("Digit16", Windowns_Product_KeyString)

        ' A fixed marker string, encrypted like the other values, records that this module is
        ' active.
        GST_Number = EncryptJustMeBoth(gWinPwd, "GSTCAAT_Active")
        RegKey.SetValue("GSTID", GST_Number)


        KL_IDString = EncryptJustMeBoth(gWinPwd, KL_ID)
        RegKey.SetValue("KLID", KL_IDString)


        'Calculation

        Try


            ' A day difference of 0 or less (expiry today) stores today's date as MM/dd/yyyy under
            ' LANG. A positive difference, such as 31, takes the Else branch. CInt turns a Nothing
            ' string into 0. A non-numeric value throws, the empty Catch swallows it, and LANG is
            ' left unwritten.
            If CInt(Master_SerialNumber_NO_of_Days_License) <= 0 Or Master_SerialNumber_NO_of_Days_License = Nothing Then

                CurrentDateTime = DateTime.Now()
                CurrentDateTime = CurrentDateTime.AddDays(0)

                ClientName = CurrentDateTime.ToString("MM/dd/yyyy")
                ClientName = EncryptJustMeBoth(gWinPwd, ClientName)
                RegKey.SetValue("LANG", ClientName)
            Else
                'New logic looking from Server
                ClientName = Update_Expiry_Date_to_One_Standard_Format_from_Server(Installed_DateServer.Date)
                ' Update_Expiry_Date_to_One_Standard_Format_from_Server formats the server expiry
                ' date, which is then encrypted and stored under LANG, as in the other branch.
                ClientName = EncryptJustMeBoth(gWinPwd, ClientName)
                RegKey.SetValue("LANG", ClientName)
            End If

        Catch ex As Exception

        End Try


        Try

            PAID = EncryptJustMeBoth(gWinPwd, "PAID")
            ' The client name typed on the form is stored under USERID. DPID holds a fixed
            ' encrypted marker.
            USERID = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            RegKey.SetValue("USERID", USERID)
            RegKey.SetValue("DPID", PAID)
        Catch ex As Exception

        End Try

        ' Every registry write is finished by this point. LANG and DPID go only to the registry;
        ' all other values are also inserted below.
        RegKey.Close()


        InsStringTemp = Nothing
        Try
            Using Conn As New OleDb.OleDbConnection(GetConnectionStringTree)
                Conn.Open()

                ' OleDb placeholders are positional, so the parameter names below are ignored and
                ' the order of AddWithValue calls must match the column list.
                InsStringTemp = "Insert Into [Java_GSC] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[GSTID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Using cmdSource As New OleDb.OleDbCommand(InsStringTemp, Conn)
                    cmdSource.Parameters.AddWithValue("@CompID", CPU_ID.ToString)
                    cmdSource.Parameters.AddWithValue("@FUID", FUID.ToString)
                    cmdSource.Parameters.AddWithValue("@RFID", RFID.ToString)
                    cmdSource.Parameters.AddWithValue("@WID", WinUID.ToString)
                    ' If the USERID block above failed, USERID is Nothing and this call throws.
                    ' The outer Catch then drops the whole local row.
                    cmdSource.Parameters.AddWithValue("@UserId", USERID.ToString)
                    cmdSource.Parameters.AddWithValue("@OFID", Farm_Date.Day.ToString)
                    cmdSource.Parameters.AddWithValue("@MFID", Farm_Date.Month.ToString)
                    cmdSource.Parameters.AddWithValue("@YFID", Farm_Date.Year.ToString)
                    cmdSource.Parameters.AddWithValue("@Yahoo", YahooString.ToString)
                    cmdSource.Parameters.AddWithValue("@UUID", Motherboard_UUIDString.ToString)
                    ' Only KLID and GSTID are guarded against Nothing; the other parameters call
                    ' ToString directly.
                    cmdSource.Parameters.AddWithValue("@KLID", If(KL_IDString, String.Empty))
                    cmdSource.Parameters.AddWithValue("@Digit16", Windowns_Product_KeyString.ToString)
                    cmdSource.Parameters.AddWithValue("@GSTID", If(GST_Number, String.Empty))
                    cmdSource.ExecuteNonQuery()
                End Using
                Conn.Close()

            End Using

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records which plans were activated on this formatted system, using the same column layout on
    ''' the central server and on the Azure database.
    ''' </summary>
    Private Sub Insert_Activated_Details_In_server_Recover_Format_Track(ByVal PlanActivated As ArrayList)
        Dim eCAAT As Boolean = False
        Dim TCAAT As Boolean = False
        Dim eCTemplate As Boolean = False
        Dim eCAAT_BI As Boolean = False
        Dim eCAAT_TS As Boolean = False
        Dim TC_Template As Boolean = False
        Dim sCAAT As Boolean = False
        Dim eCAAT_Pro As Boolean = False
        Dim TCAAT_Pro As Boolean = False
        Dim eCTemp_Pro As Boolean = False
        Dim TCTemp_Pro As Boolean = False
        Dim SCTemplate As Boolean = False
        Dim GSTCAAT As Boolean = False
        ' Names must match exactly, including case. Unknown names are ignored, and repeated names
        ' just set the same flag again.
        For i As Integer = 0 To PlanActivated.Count - 1
            If PlanActivated(i).ToString = "eCAAT" Then

                eCAAT = True

            ElseIf PlanActivated(i).ToString = "TCAAT" Then

                TCAAT = True

            ElseIf PlanActivated(i).ToString = "eCTemplate" Then

                eCTemplate = True

            ElseIf PlanActivated(i).ToString = "eCAAT BI" Then

                eCAAT_BI = True

            ElseIf PlanActivated(i).ToString = "eCAAT TS" Then

                eCAAT_TS = True

            ElseIf PlanActivated(i).ToString = "TCTemplate" Then

                TC_Template = True
            ElseIf PlanActivated(i).ToString = "sCAAT" Then

                sCAAT = True

            ElseIf PlanActivated(i).ToString = "eCAAT_pro" Then

                eCAAT_Pro = True

            ElseIf PlanActivated(i).ToString = "TCAAT_Pro" Then

                TCAAT_Pro = True

            ElseIf PlanActivated(i).ToString = "eCTemplate_Pro" Then

                eCTemp_Pro = True

            ElseIf PlanActivated(i).ToString = "TCTemplate_Pro" Then

                TCTemp_Pro = True

            ElseIf PlanActivated(i).ToString = "SCTemplate" Then

                SCTemplate = True

            ElseIf PlanActivated(i).ToString = "GSTCAAT" Then

                GSTCAAT = True

            End If
        Next

        gQrySQL = Nothing
        Using licConn As New SqlClient.SqlConnection(CRM_Connection_String)

            licConn.Open()
            gQrySQL = Nothing
            ' The Boolean flags are concatenated as 'True' or 'False', which SQL Server converts
            ' to bit values. ScheduleIII and e2T_soft are always 0, and the GSTCAAT flag goes into
            ' the GMS column. The activation time uses the Time_2_add_For_server offset.
            gQrySQL = "Insert into [WINCAAT_License_Recover_Format_Track_New_Logic] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Activated_Formatted_System_Date],[eCAAT],[TCAAT],[eCTemplate],[eCAAT_BI],[eCAAT_TS],[TC_Template],[ScheduleIII],[e2T_soft],[sCAAT],[eCAAT_Pro],[TCAAT_Pro],[eCTemp_Pro],[TCTemp_Pro],[GMS],[SCTemplate]) values ( @Sc_No,@Cust_ID,@SerialNo,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),'" & eCAAT & "','" & TCAAT & "','" & eCTemplate & "','" & eCAAT_BI & "', '" & eCAAT_TS & "','" & TC_Template & "',0,0,'" & sCAAT & "','" & eCAAT_Pro & "','" & TCAAT_Pro & "','" & eCTemp_Pro & "','" & TCTemp_Pro & "','" & GSTCAAT & "', '" & SCTemplate & "')"

            Using licCmd = New SqlClient.SqlCommand(gQrySQL, licConn)
                ' Each value falls back to an empty string, so no parameter is bound to Nothing.
                licCmd.Parameters.AddWithValue("@Sc_No", If(Primary_Key_SC_No, String.Empty))
                licCmd.Parameters.AddWithValue("@Cust_ID", If(Cust_ID, String.Empty))
                licCmd.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                licCmd.ExecuteNonQuery()
            End Using

            ' The Azure copy is built as a literal statement, doubling single quotes in the three
            ' text values, and uses the Time_2_add_For_Azure_server offset. A failure here is
            ' swallowed, whereas a failure of the central insert above is not caught in this
            ' method.
            Try
                gQrySQL = "Insert into [WINCAAT_License_Recover_Format_Track_New_Logic] ([Sc_No],[Cust_ID],[Generated_SerialNo],[Activated_Formatted_System_Date],[eCAAT],[TCAAT],[eCTemplate],[eCAAT_BI],[eCAAT_TS],[TC_Template],[ScheduleIII],[e2T_soft],[sCAAT],[eCAAT_Pro],[TCAAT_Pro],[eCTemp_Pro],[TCTemp_Pro],[GMS],[SCTemplate]) values ( '" & Replace(Primary_Key_SC_No, "'", "''") & "','" & Replace(Cust_ID, "'", "''") & "','" & Replace(Master_SerialNumber, "'", "''") & "',DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),'" & eCAAT & "','" & TCAAT & "','" & eCTemplate & "','" & eCAAT_BI & "', '" & eCAAT_TS & "','" & TC_Template & "',0,0,'" & sCAAT & "','" & eCAAT_Pro & "','" & TCAAT_Pro & "','" & eCTemp_Pro & "','" & TCTemp_Pro & "','" & GSTCAAT & "', '" & SCTemplate & "')"
                Insert_Update_Delete_Query_for_Azure_Database(gQrySQL, "WINCAAT_License_Recover_Format_Track_New_Logic", False)

            Catch ex As Exception

            End Try

            licConn.Close()
            '31.01.2023
        End Using

    End Sub

End Class
End Namespace
