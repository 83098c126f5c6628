' Activates the eCAAT TS module for the serial number typed on the surrender form and records that
' activation in several places. The license row is read from the CRM server, the expiry and the
' local clock are checked against the server's time, and then encrypted hardware IDs and license
' values are written to the registry and to the local tree database.
' Activate_Particular_Module_eCAATTS drives the other three routines in a fixed order: it creates
' the LIC row, sets the module flag in the WPPS value, and finally stores the machine's raw
' hardware IDs on the server and closes the pending surrender record. Every stored value except
' the raw server IDs goes through EncryptJustMeBoth with gWinPwd.
Imports System.Management
Imports System.Data.SqlClient
Imports System.Net.NetworkInformation
Imports Microsoft.Win32
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Security.Cryptography

Namespace WinCAAT
Partial Public Class Frm_SurrenderLicense
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds date parts as strings so each part can be overwritten in place by its encrypted text
    ''' before it is stored.
    ''' </summary>
    Private Structure CurrentDate
        Public Day As String
        Public Month As String
        Public Year As String
    End Structure
    Private Structure MyPresentdate
        Public Day As String
        Public Month As String
        Public Year As String
    End Structure

    ''' <summary>
    ''' Does nothing beyond a message box when the license has expired or the local date differs
    ''' from the server date. Otherwise it writes eleven values under
    ''' Software\MicrosoftWave3XL\Java_ST, inserts the same values into Java_ST, and calls the three
    ''' recording routines that follow.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAATTS()
        Dim serverdat1 As Date
        Dim NoOfLicenseDays As String = Nothing
        Dim TB_Server_DBase_Today_Date As String = Nothing
        Dim serverdat2 As Date
        Dim YahooMessengerUID As String = Nothing
        Dim Getsstartdate As Date
        Dim PresentDate As CurrentDate

        Dim Check_For_This_Serial_query As String

        ' Column 4 is the server's GETDATE shifted by Time_2_add_For_server minutes, and it serves
        ' as "today" for every check below. Column 5 is the day difference between the activation
        ' date and the expiry date, so it equals No_of_Days_License even though it is read into
        ' TB_Server_DBase_Today_Date.
        Check_For_This_Serial_query = "select SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_TS.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate,DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_TS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        Using sqlCheckSerialCon As New SqlConnection(CRM_Connection_String)
            sqlCheckSerialCon.Open()
            Using sqlCheckSerialCom As New SqlCommand(Check_For_This_Serial_query, sqlCheckSerialCon)
                sqlCheckSerialCom.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                Dim reader As SqlDataReader = sqlCheckSerialCom.ExecuteReader()
                ' If several rows match, the last one wins. If no row matches, every Date stays at
                ' Date.MinValue, so the expiry test passes and the system-date test stops the
                ' activation.
                While reader.Read()
                    Getsstartdate = reader(0)
                    YahooMessengerUID = reader(1)
                    NoOfLicenseDays = reader(2)
                    serverdat2 = reader(3)
                    serverdat1 = reader(4)
                    TB_Server_DBase_Today_Date = reader(5)
                End While
                reader.Close()
            End Using
            sqlCheckSerialCon.Close()
        End Using

        ' Only whole dates are compared, so the expiry day itself still counts as valid. For
        ' example, an activation on 1 Jan with 30 days expires on 31 Jan; a server date of 31 Jan
        ' passes, while 1 Feb shows the expired message.
        If serverdat1.Date > serverdat2.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' The local clock must match the server's adjusted date exactly. A PC set one day
            ' ahead of the server is refused, even when the license is still valid.
            If Now.Date <> serverdat1.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        Dim DSuiteID11 As String = Nothing
        Dim DSuiteID12 As String = Nothing
        Dim RegistryaddPath As String = "MicrosoftWave3XL\" & "Java_ST"

        Dim KRegistry As RegistryKey
        ' Opening Software under LocalMachine for writing needs write access to HKLM. CreateSubKey
        ' returns the Java_ST key whether it already exists or is created here.
        KRegistry = Registry.LocalMachine.OpenSubKey("Software", True)
        KRegistry = KRegistry.CreateSubKey(RegistryaddPath)

        'JUST FOR GRANTING BLANK VALUE FOR MOTHERBOARD ID
        Dim DSuiteID6 As String
        Try
            ' If reading or encrypting a hardware ID fails, a single space is stored instead, so
            ' the registry value and the Java_ST column always get a value.
            DSuiteID6 = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
        Catch ex As Exception
            DSuiteID6 = " "
        End Try
        KRegistry.SetValue("CompID", DSuiteID6)

        Dim DSuiteID7 As String
        Try
            DSuiteID7 = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString)
        Catch ex As Exception
            DSuiteID7 = " "
        End Try
        KRegistry.SetValue("FUID", DSuiteID7)

        'JUST FOR GRANTING BLANK VALUE FOR HDD SERIAL NO ID
        Dim DSuiteID8 As String
        Try
            DSuiteID8 = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            DSuiteID8 = " "
        End Try
        KRegistry.SetValue("RFID", DSuiteID8)

        'OTHER VALUES
        Try
            ' The activation date's day, month and year are converted to strings, encrypted one by
            ' one, and stored as OFID, MFID and YFID. An exception here skips the remaining
            ' assignments and writes without stopping the activation, and PresentDate then feeds
            ' the insert below as it stands.
            PresentDate.Day = Getsstartdate.Day
            PresentDate.Month = Getsstartdate.Month
            PresentDate.Year = Getsstartdate.Year
            PresentDate.Day = EncryptJustMeBoth(gWinPwd, PresentDate.Day)
            PresentDate.Month = EncryptJustMeBoth(gWinPwd, PresentDate.Month)
            PresentDate.Year = EncryptJustMeBoth(gWinPwd, PresentDate.Year)
            KRegistry.SetValue("OFID", PresentDate.Day)
            KRegistry.SetValue("MFID", PresentDate.Month)
            KRegistry.SetValue("YFID", PresentDate.Year)
        Catch ex As Exception

        End Try

        Dim DSuiteID9 As String
        ' The value stored under "Yahoo" comes from SerialNo_NumericKey, column 1 of the query.
        DSuiteID9 = EncryptJustMeBoth(gWinPwd, YahooMessengerUID)
        KRegistry.SetValue("Yahoo", DSuiteID9)

        Dim DSuiteID10 As String
        DSuiteID10 = EncryptJustMeBoth(gWinPwd, NoOfLicenseDays)
        KRegistry.SetValue("UUID", DSuiteID10)

        DSuiteID11 = EncryptJustMeBoth(gWinPwd, Txt_16DigitSerialNumber.Text)
        KRegistry.SetValue("Digit16", DSuiteID11)

        ' The fixed text eCAATTS_Active is stored encrypted under TTSID, so the stored value is
        ' the same for every serial number.
        DSuiteID12 = EncryptJustMeBoth(gWinPwd, "eCAATTS_Active")
        KRegistry.SetValue("TTSID", DSuiteID12)

        TB_Server_DBase_Today_Date = EncryptJustMeBoth(gWinPwd, TB_Server_DBase_Today_Date)
        KRegistry.SetValue("KLID", TB_Server_DBase_Today_Date)

        KRegistry.Close()

        Dim comm As String = Nothing
        Using sqlconnect As New OleDbConnection(GetConnectionStringTree)
            sqlconnect.Open()
            ' The row uses the same already-encrypted values as the registry, and KLID holds the
            ' encrypted day count from column 5.
            comm = "Insert into [Java_ST] ([CompID],[FUID],[RFID],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TTSID]) values " & _
           "('" & DSuiteID6 & "','" & DSuiteID7 & "','" & DSuiteID8 & "','" & PresentDate.Day & "','" & PresentDate.Month & "','" & PresentDate.Year & "','" & _
           DSuiteID9 & "','" & DSuiteID10 & "','" & TB_Server_DBase_Today_Date & "','" & DSuiteID11 & "','" & DSuiteID12 & "')"

            Using sqlcomm As New OleDbCommand(comm, sqlconnect)
                Dim dbcomm As Integer = sqlcomm.ExecuteNonQuery
            End Using
            sqlconnect.Close()
        End Using
        ' DSuiteID9, the encrypted numeric key, is passed as LocalPath. Txt_ClientName.Text is
        ' passed as the user ID.
        Check_for_JAVA_Details_In_Treedb_file(DSuiteID6, DSuiteID7, DSuiteID8, serverdat1, Txt_ClientName.Text, DSuiteID9)
        ' The number 4 is the module slot and the server table index for eCAAT TS in the two
        ' routines that follow.
        Read_registry_wpps_And_Add_For_Particular_Modules(4, DSuiteID9)
        'WinCAAT_TSurrender details inserting in server
        Update_Activated_Details_In_server(4)

    End Sub

    ''' <summary>
    ''' Inserts a LIC row only when the table has no rows yet, so a later activation leaves the
    ''' existing row untouched. The server date is split into day, month and year and stored
    ''' encrypted in the UserSettings, Operating and GUID columns.
    ''' </summary>
    Private Sub Check_for_JAVA_Details_In_Treedb_file(ByVal CompID As String, ByVal FUID As String, ByVal RFID As String, ByVal Server_Today_Date As DateTime, ByVal UserID As String, ByVal LocalPath As String)
        Dim myCheckquery As String = Nothing
        Dim Reader As OleDbDataReader
        Dim Num As Integer = 0
        Using sqlcheckcon As New OleDbConnection(GetConnectionStringTree)
            sqlcheckcon.Open()
            myCheckquery = Nothing
            myCheckquery = "Select [WPPS] from LIC "
            Using sqlcheckcom As New OleDbCommand(myCheckquery, sqlcheckcon)
                Reader = sqlcheckcom.ExecuteReader()
                ' The rows are only counted; no WPPS value is read.
                While Reader.Read()
                    Num = Num + 1
                End While
                Reader.Close()
            End Using
            If Num = 0 Then
                Dim TTreemy As CurrentDate
                Try
                    TTreemy.Day = Server_Today_Date.Day
                    TTreemy.Month = Server_Today_Date.Month
                    TTreemy.Year = Server_Today_Date.Year
                    TTreemy.Day = EncryptJustMeBoth(gWinPwd, TTreemy.Day)
                    TTreemy.Month = EncryptJustMeBoth(gWinPwd, TTreemy.Month)
                    TTreemy.Year = EncryptJustMeBoth(gWinPwd, TTreemy.Year)
                    ' UserID is ByVal, so encrypting it here leaves the caller's text box value
                    ' unchanged.
                    UserID = EncryptJustMeBoth(gWinPwd, UserID)

                Catch ex As Exception

                End Try
                myCheckquery = "Insert into [LIC] ([CompID],[FUID],[RFID],[UserSettings],[Operating],[GUID],[UserId],[LocalPath]) values ('" & CompID & "','" & FUID & "','" & RFID & "','" & TTreemy.Day & "','" & TTreemy.Month & "','" & TTreemy.Year & "','" & UserID & "','" & LocalPath & "')"
                Using sqlcheckcom1 As New OleDbCommand(myCheckquery, sqlcheckcon)
                    Dim checkrgt As Integer = sqlcheckcom1.ExecuteNonQuery
                End Using
            End If
            sqlcheckcon.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Keeps a comma-separated list of five True/False module flags in the WPPS value under
    ''' Software\MicrosoftWave3XL\Java, a different key from Java_ST. The list is then copied,
    ''' encrypted, to every LIC row. If the key is missing, OpenSubKey returns Nothing and the outer
    ''' Catch swallows the resulting exception, so nothing is written.
    ''' </summary>
    Private Sub Read_registry_wpps_And_Add_For_Particular_Modules(ByVal App_Type As Integer, ByVal Encrypted_Yahoo As String)
        Try
            Dim getWppsDataGR As String = Nothing
            Dim Append_For_Wpps As String = Nothing
            Dim RegPath As String = "MicrosoftWave3XL\" & "Java"
            Dim KGRegistry As RegistryKey
            KGRegistry = Registry.LocalMachine.OpenSubKey("Software\" + RegPath, True)

            getWppsDataGR = CStr(KGRegistry.GetValue("WPPS", "0"))

            ' The default "0" means WPPS has no value yet. A new list is built with only the
            ' App_Type slot set, for example "False,False,False,False,True" for App_Type 4.
            If getWppsDataGR = "0" Then

                Dim Eaat As New ArrayList
                Dim jj As Integer = Nothing
                For jj = 0 To 4
                    If jj = App_Type Then
                        Eaat.Add("True")
                    Else
                        Eaat.Add("False")
                    End If
                Next

                Append_For_Wpps = Eaat(0) & "," & Eaat(1) & "," & Eaat(2) & "," & Eaat(3) & "," & Eaat(4)
                KGRegistry.SetValue("WPPS", EncryptJustMeBoth(gWinPwd, Append_For_Wpps))

            Else

                ' An existing list is decrypted, and only the App_Type slot is set to True, which
                ' CStr turns into "True" to match the first branch. The other four flags keep
                ' their stored values, so modules that were already active remain active.
                getWppsDataGR = DecryprJustMeBoth(gWinPwd, getWppsDataGR)
                Dim TTCaatSplit_Arr() As String = getWppsDataGR.Split(New Char() {","c})
                Dim qull As Integer = TTCaatSplit_Arr.Count

                Dim AiiiC As Integer = Nothing
                For AiiiC = 0 To qull
                    If AiiiC = App_Type Then

                        TTCaatSplit_Arr(AiiiC) = CStr(True)
                    End If
                Next

                Append_For_Wpps = TTCaatSplit_Arr(0) + "," + TTCaatSplit_Arr(1) + "," + TTCaatSplit_Arr(2) + "," + TTCaatSplit_Arr(3) + "," + TTCaatSplit_Arr(4)
                KGRegistry.SetValue("WPPS", EncryptJustMeBoth(gWinPwd, Append_For_Wpps))
                KGRegistry.SetValue("KAID", "L23I56E467CV")
            End If

            KGRegistry.Close()
            Dim my_add_query As String = Nothing
            Using sqladdcon As New OleDbConnection(GetConnectionStringTree)
                sqladdcon.Open()
                ' The update has no WHERE clause, so it changes WPPS on every LIC row.
                ' Append_For_Wpps is plain text here and is encrypted again for the database.
                my_add_query = "Update [LIC] set [WPPS] = '" + EncryptJustMeBoth(gWinPwd, Append_For_Wpps) + "'"
                Using sqlexistcom1 As New OleDbCommand(my_add_query, sqladdcon)
                    Dim checkrgt As Integer = sqlexistcom1.ExecuteNonQuery
                End Using
                sqladdcon.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sends the machine's raw, unencrypted hardware IDs to the license table for App_Type and
    ''' clears Surrender_Status. It then marks the matching pending surrender record as activated.
    ''' Each write goes first to the CRM server with parameters, then to the alternate server as
    ''' literal SQL.
    ''' </summary>
    Private Sub Update_Activated_Details_In_server(ByVal App_Type As Integer)
        Dim CompByID As String = Nothing
        Dim DSuiteID As String = Nothing
        Dim RFID As String = Nothing
        Dim MacID As String = Nothing
        Dim Activated_Table_name As String = Nothing
        Try
            ' A failed hardware read leaves that ID as Nothing, and the parameters further down
            ' send String.Empty in its place.
            CompByID = cHardware.GetMotherBoardID.Trim.ToString
            CompByID = CompByID.Trim()
        Catch ex As Exception

        End Try
        Try
            DSuiteID = cHardware.GetProcessorId.ToString
            DSuiteID = DSuiteID.Trim()
        Catch ex As Exception

        End Try
        Try
            RFID = cHardware.GetVolumeSerial("C").ToString
            RFID = RFID.Trim()
        Catch ex As Exception

        End Try
        Try
            MacID = cHardware.GetMACAddress.ToString
            MacID = MacID.Trim()
        Catch ex As Exception

        End Try

        Dim Modeul_Surrende_Update As String = Nothing
        Dim User_App As String = Nothing
        ' Only App_Type 0 to 4 are mapped. Each one picks both the license table and the
        ' Application_Type text used in the tracking table.
        If App_Type = 0 Then
            User_App = "eCAAT"
            Activated_Table_name = "SerialNoKey_MST_eCAAT"
        ElseIf App_Type = 1 Then
            User_App = "TCAAT"
            Activated_Table_name = "SerialNoKey_MST_TCAAT"
        ElseIf App_Type = 2 Then
            User_App = "eC-Template"
            Activated_Table_name = "SerialNoKey_MST_eCTemplate"
        ElseIf App_Type = 3 Then
            User_App = "eCAAT BI"
            Activated_Table_name = "SerialNoKey_MST_eCAAT_BI"
        ElseIf App_Type = 4 Then
            User_App = "eCAAT TS"
            Activated_Table_name = "SerialNoKey_MST_eCAAT_TS"
        End If
        Modeul_Surrende_Update = Nothing

        ' The serial is escaped once and reused in both alternate-server statements.
        Dim SerialNo_Sql As String = ToSqlLiteral(Txt_16DigitSerialNumber.Text)

        Using sqlinsertservercon As New SqlConnection(CRM_Connection_String)
            sqlinsertservercon.Open()
            Modeul_Surrende_Update = "Update [" + Activated_Table_name + "] set [Mother_Board] = @MotherBoard, [Processor_ID] = @ProcessorID, [MAC_Address] = @MacAddress,[Volume_Serial] = @VolumeSerial,[Surrender_Status] = '0' where [Generated_SerialNo] = @SerialNo"

            Using sqlinsertservercom As New SqlCommand(Modeul_Surrende_Update, sqlinsertservercon)
                sqlinsertservercom.Parameters.AddWithValue("@MotherBoard", If(CompByID, String.Empty))
                sqlinsertservercom.Parameters.AddWithValue("@ProcessorID", If(DSuiteID, String.Empty))
                sqlinsertservercom.Parameters.AddWithValue("@MacAddress", If(MacID, String.Empty))
                sqlinsertservercom.Parameters.AddWithValue("@VolumeSerial", If(RFID, String.Empty))
                sqlinsertservercom.Parameters.AddWithValue("@SerialNo", If(Txt_16DigitSerialNumber.Text, String.Empty))
                Dim checkrgt1 As Integer = sqlinsertservercom.ExecuteNonQuery
            End Using
            ' A failure on the alternate server is ignored, while an exception from the CRM update
            ' above propagates to the caller.
            Try
                Modeul_Surrende_Update = "Update [" + Activated_Table_name + "] set [Mother_Board] = '" + ToSqlLiteral(CompByID) + "', [Processor_ID] = '" + ToSqlLiteral(DSuiteID) + "', [MAC_Address] = '" + ToSqlLiteral(MacID) + "',[Volume_Serial] = '" + ToSqlLiteral(RFID) + "',[Surrender_Status] = '0' where [Generated_SerialNo] = '" + SerialNo_Sql + "'"
                Call Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(Modeul_Surrende_Update, Activated_Table_name, False)
            Catch ex As Exception

            End Try

            Modeul_Surrende_Update = Nothing
            ' The condition Surrender_Act_status = '0' means only a surrender that is still
            ' pending is switched to '1'. A second run therefore changes no rows and keeps the
            ' first activation date.
            Modeul_Surrende_Update = "Update [WinCAAT_TrackSurrender_New_Logic] set [Surrender_Activated_Date] = DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),[Surrender_Act_status] = '1' where [Generated_SerialNo] = @SerialNo and [Application_Type] = @AppType and [Surrender_Act_status] = '0'"
            Using sqlinsertservercom As New SqlCommand(Modeul_Surrende_Update, sqlinsertservercon)
                sqlinsertservercom.Parameters.AddWithValue("@SerialNo", If(Txt_16DigitSerialNumber.Text, String.Empty))
                sqlinsertservercom.Parameters.AddWithValue("@AppType", If(User_App, String.Empty))
                Dim checkrgt As Integer = sqlinsertservercom.ExecuteNonQuery
            End Using
            Try
                ' The alternate server uses its own minute offset, Time_2_add_For_Azure_server, so
                ' the two stored activation times can differ.
                Modeul_Surrende_Update = "Update [WinCAAT_TrackSurrender_New_Logic] set [Surrender_Activated_Date] = DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),[Surrender_Act_status] = '1' where [Generated_SerialNo] = '" & SerialNo_Sql & "' and [Application_Type] = '" & ToSqlLiteral(User_App) & "' and [Surrender_Act_status] = '0'"
                Call Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(Modeul_Surrende_Update, "WinCAAT_TrackSurrender_New_Logic", False)
            Catch ex As Exception

            End Try

            sqlinsertservercon.Close()

        End Using

    End Sub

    ''' <summary>
    ''' Returns the text for use inside single quotes, treating Nothing as empty and doubling each
    ''' quote, so a'b becomes a''b.
    ''' </summary>
    Private Shared Function ToSqlLiteral(ByVal value As String) As String
        Return If(value, String.Empty).Replace("'", "''")
    End Function

End Class
End Namespace
