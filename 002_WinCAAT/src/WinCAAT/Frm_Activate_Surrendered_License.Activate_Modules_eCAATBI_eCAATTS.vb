' Activates a surrendered license for one of two modules by reading its license record from the
' central SQL Server database, checking it against server and local dates, and then storing
' encrypted copies of the license on this machine. Both methods take the same path: query the
' module's serial table joined to the shared serial table on Master_serialNumber, compare the
' server's adjusted current date with the license expiry date, and write hardware identifiers,
' license fields and an expiry marker under a per-module registry key. The same encrypted values
' are then inserted as one row into a matching table of the local OleDb database given by
' GetConnectionStringTree. Every stored value is passed through EncryptJustMeBoth with gWinPwd
' first. Reactivate_Type_of_user chooses whether the registry key lives under the current user or
' the local machine hive.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Management
Imports System.Security
Imports System.Security.Cryptography
Imports PRISAREX_PF


Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activates the eCAATBI module: writes under Software\WinCAAT\Java_IB and inserts into the
    ''' Java_IB table, using TBISID as the module marker.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAATBI()
        Dim MyReader As SqlDataReader

        Dim Yahoo, No_Of_Days, MS_ID, SEF_ID, WinDir, CompID, Plan_Banges As String
        Dim Day_Difference_User_Entered_System_Date_5_year_Activation As String = Nothing
        Dim Activation_end_date, Updated_Activate_End_Date, Tempdate1 As DateTime

        Dim queryString As String
        ' Result columns by position: 0 generated date, 1 numeric serial key, 2 licensed days, 3
        ' expiry (generated date plus days), 4 server time shifted by Time_2_add_For_server
        ' minutes, 5 whole days from that server time to expiry. For example, a 365-day license
        ' generated 20 days ago gives column 5 = 345.
        queryString = "select SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_BI.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_BI Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Using con = New SqlConnection(CRM_Connection_String)
            con.Open()
            Using command = New SqlCommand(queryString, con)
                ' A missing serial still binds an empty string, so the query simply returns no
                ' rows.
                command.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                MyReader = command.ExecuteReader()
                ' If several rows match, the last row's values win; with no rows the DateTime
                ' locals stay at their default value and the strings stay Nothing.
                Do While MyReader.Read()
                    ' Despite its name, this holds column 0, the generated date, and it supplies
                    ' the day, month and year stored below.
                    Activation_end_date = MyReader(0)
                    Yahoo = MyReader(1)
                    No_Of_Days = MyReader(2)
                    Tempdate1 = MyReader(3)
                    Updated_Activate_End_Date = MyReader(4)
                    ' Both locals take column 5, the remaining-day count; one is stored encrypted
                    ' as KLID, the other decides the LANG value.
                    Plan_Banges = MyReader(5)
                    Day_Difference_User_Entered_System_Date_5_year_Activation = MyReader(5)
                Loop
                MyReader.Close()
            End Using
            con.Close()
        End Using

        ' Server "now" later than the expiry date means the license has run out; no registry or
        ' database writes happen.
        If Updated_Activate_End_Date.Date > Tempdate1.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Now.Date <> Updated_Activate_End_Date.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim Time_Stange_00000_Days As String = Nothing
            Dim LANG, ID, AAE, DPB As String
            Try
                ' A failed hardware lookup or encryption is replaced by a single space so the
                ' registry and insert still receive a value.
                ID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim.ToString())
            Catch ex As Exception
                ID = " "
            End Try

            WinDir = "WinCAAT\Java_IB"
            Dim PCRegistry As RegistryKey

            ' Opens Software writable in the hive chosen for this activation: current user for 0,
            ' local machine for 1.
            If Reactivate_Type_of_user = 0 Then
                PCRegistry = Registry.CurrentUser.OpenSubKey("Software", True)
            ElseIf Reactivate_Type_of_user = 1 Then
                PCRegistry = Registry.LocalMachine.OpenSubKey("Software", True)
            End If

            ' CreateSubKey opens the module key if it exists or creates it, and returns a writable
            ' handle that replaces the Software handle.
            PCRegistry = PCRegistry.CreateSubKey(WinDir)

            Dim CurrentDate As CurrentDate

            Try
                CompID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString())
            Catch ex As Exception
                CompID = " "
            End Try
            PCRegistry.SetValue("CompID", CompID)

            Try
                MS_ID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
            Catch ex As Exception
                MS_ID = " "
            End Try
            PCRegistry.SetValue("FUID", MS_ID)
            Try
                SEF_ID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
            Catch ex As Exception
                SEF_ID = " "
            End Try
            PCRegistry.SetValue("RFID", SEF_ID)
            PCRegistry.SetValue("WID", ID)

            '------------------DAY, MONTH, YEAR

            Try
                CurrentDate.Day = Activation_end_date.Day
                CurrentDate.Month = Activation_end_date.Month
                CurrentDate.Year = Activation_end_date.Year
                ' The encrypted strings overwrite the plain date parts in the same fields, so the
                ' insert below also receives encrypted values.
                CurrentDate.Day = EncryptJustMeBoth(gWinPwd, CurrentDate.Day)
                CurrentDate.Month = EncryptJustMeBoth(gWinPwd, CurrentDate.Month)
                CurrentDate.Year = EncryptJustMeBoth(gWinPwd, CurrentDate.Year)

                PCRegistry.SetValue("OFID", CurrentDate.Day)
                PCRegistry.SetValue("MFID", CurrentDate.Month)
                PCRegistry.SetValue("YFID", CurrentDate.Year)

            Catch ex As Exception
            End Try
            ' Yahoo holds the numeric serial key from column 1.
            Yahoo = EncryptJustMeBoth(gWinPwd, Yahoo)
            PCRegistry.SetValue("Yahoo", Yahoo)
            No_Of_Days = EncryptJustMeBoth(gWinPwd, No_Of_Days)
            PCRegistry.SetValue("UUID", No_Of_Days)
            Dim Digit16 = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
            PCRegistry.SetValue("Digit16", Digit16)
            ' Fixed marker recording that this module is active; its encrypted form goes under
            ' TBISID.
            Dim Trinkey As String = EncryptJustMeBoth(gWinPwd, "eCAATBI_Active")
            PCRegistry.SetValue("TBISID", Trinkey)

            Plan_Banges = EncryptJustMeBoth(gWinPwd, Plan_Banges)
            PCRegistry.SetValue("KLID", Plan_Banges)

            Try
                ' CInt of Nothing is 0, so a missing count also takes the first branch; a
                ' non-numeric count throws and is swallowed, leaving LANG unwritten. For example,
                ' 10 remaining days takes the Else branch, while 0 or -3 stores today's date.
                If CInt(Day_Difference_User_Entered_System_Date_5_year_Activation) <= 0 Or Day_Difference_User_Entered_System_Date_5_year_Activation = Nothing Then

                    Dim Current_Time As DateTime = Date.Now
                    ' Adding zero days leaves the current time unchanged.
                    Current_Time = Current_Time.AddDays(00000)


                    ' In a custom format the slash becomes the current culture's date separator.
                    Time_Stange_00000_Days = Current_Time.ToString("MM/dd/yyyy")
                    Time_Stange_00000_Days = EncryptJustMeBoth(gWinPwd, Time_Stange_00000_Days)

                    PCRegistry.SetValue("LANG", Time_Stange_00000_Days)

                Else

                    ' Otherwise LANG carries the server-side expiry date, formatted by
                    ' Update_Expiry_Date_to_One_Standard_Format_from_Server before encryption.
                    LANG = Update_Expiry_Date_to_One_Standard_Format_from_Server(Tempdate1.Date)
                    LANG = EncryptJustMeBoth(gWinPwd, LANG)
                    PCRegistry.SetValue("LANG", LANG)

                End If
            Catch ex As Exception
            End Try
            Try
                ' Marks the license as paid; together with the client name from Txt_ClientName it
                ' is written as DPID and USERID.
                DPB = EncryptJustMeBoth(gWinPwd, "PAID")

                AAE = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)

                PCRegistry.SetValue("USERID", AAE)
                PCRegistry.SetValue("DPID", DPB)
            Catch ex As Exception
            End Try

            ' The registry handle is released before the database insert, so registry values
            ' persist even if the insert fails.
            PCRegistry.Close()


            Dim insertString2 As String = Nothing
            Try
                ' Mirrors the registry values into the local database so both stores hold the same
                ' encrypted fields.
                Using con3 As New OleDbConnection(GetConnectionStringTree())
                    con3.Open()
                    ' OleDb binds the ? placeholders by position, so the parameters below must
                    ' stay in column order; their names are not used for matching.
                    insertString2 = "Insert Into [Java_IB] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TBISID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    Using command2 As OleDbCommand = New OleDbCommand(insertString2, con3)
                        command2.Parameters.AddWithValue("@CompID", CompID.ToString())
                        command2.Parameters.AddWithValue("@FUID", MS_ID.ToString())
                        command2.Parameters.AddWithValue("@RFID", SEF_ID.ToString())
                        command2.Parameters.AddWithValue("@WID", ID.ToString())
                        command2.Parameters.AddWithValue("@UserId", AAE.ToString())
                        command2.Parameters.AddWithValue("@OFID", CurrentDate.Day.ToString())
                        command2.Parameters.AddWithValue("@MFID", CurrentDate.Month.ToString())
                        command2.Parameters.AddWithValue("@YFID", CurrentDate.Year.ToString())
                        command2.Parameters.AddWithValue("@Yahoo", Yahoo.ToString())
                        command2.Parameters.AddWithValue("@UUID", No_Of_Days.ToString())
                        ' Null-coalescing keeps a Nothing value from reaching the parameter.
                        command2.Parameters.AddWithValue("@KLID", If(Plan_Banges, String.Empty))
                        command2.Parameters.AddWithValue("@Digit16", Digit16.ToString())
                        command2.Parameters.AddWithValue("@TBISID", If(Trinkey, String.Empty))
                        ' Any failure here is swallowed without a message, so the registry may
                        ' hold values that the local table lacks.
                        command2.ExecuteNonQuery()
                    End Using
                    con3.Close()
                End Using
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Activates the eCAATTS module with the same steps as the eCAATBI method, but reading
    ''' SerialNoKey_MST_eCAAT_TS, writing under Software\WinCAAT\Java_ST and inserting into Java_ST
    ''' with TTSID as the marker.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAATTS()
        Dim MyReader As SqlDataReader

        Dim Yahoo, No_Of_Days, MS_ID, SEF_ID, WinDir, CompID, Plan_Banges As String
        Dim Day_Difference_User_Entered_System_Date_5_year_Activation As String = Nothing
        Dim Activation_end_date, Updated_Activate_End_Date, Tempdate1 As DateTime

        Dim queryString As String
        ' Same six positional columns as the eCAATBI query, taken from the TS serial table; column
        ' 5 is the remaining-day count to expiry.
        queryString = "select SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_TS.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_TS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Using con = New SqlConnection(CRM_Connection_String)
            con.Open()
            Using command = New SqlCommand(queryString, con)
                command.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                MyReader = command.ExecuteReader()
                ' Last matching row wins; no rows leave the default date, which leads to the
                ' system-date message below.
                Do While MyReader.Read()
                    Activation_end_date = MyReader(0)
                    Yahoo = MyReader(1)
                    No_Of_Days = MyReader(2)
                    Tempdate1 = MyReader(3)
                    Updated_Activate_End_Date = MyReader(4)
                    Plan_Banges = MyReader(5)
                    Day_Difference_User_Entered_System_Date_5_year_Activation = MyReader(5)
                Loop
                MyReader.Close()
            End Using
            con.Close()
        End Using

        ' The same expiry and local-date checks gate every write below.
        If Updated_Activate_End_Date.Date > Tempdate1.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Now.Date <> Updated_Activate_End_Date.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim Time_Stange_00000_Days As String = Nothing
            Dim LANG, ID, AAE, DPB As String
            Try
                ID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim.ToString())
            Catch ex As Exception
                ID = " "
            End Try

            ' Separate key from eCAATBI, so activating one module does not overwrite the other's
            ' values.
            WinDir = "WinCAAT\Java_ST"
            Dim PCRegistry As RegistryKey

            ' As above, a type of 0 selects the current user hive and 1 the local machine hive.
            If Reactivate_Type_of_user = 0 Then
                PCRegistry = Registry.CurrentUser.OpenSubKey("Software", True)
            ElseIf Reactivate_Type_of_user = 1 Then
                PCRegistry = Registry.LocalMachine.OpenSubKey("Software", True)
            End If

            PCRegistry = PCRegistry.CreateSubKey(WinDir)

            Dim CurrentDate As CurrentDate

            Try
                CompID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString())
            Catch ex As Exception
                CompID = " "
            End Try
            PCRegistry.SetValue("CompID", CompID)

            Try
                MS_ID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
            Catch ex As Exception
                MS_ID = " "
            End Try
            PCRegistry.SetValue("FUID", MS_ID)
            Try
                SEF_ID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
            Catch ex As Exception
                SEF_ID = " "
            End Try
            PCRegistry.SetValue("RFID", SEF_ID)
            PCRegistry.SetValue("WID", ID)

            '------------------DAY, MONTH, YEAR

            Try
                CurrentDate.Day = Activation_end_date.Day
                CurrentDate.Month = Activation_end_date.Month
                CurrentDate.Year = Activation_end_date.Year
                CurrentDate.Day = EncryptJustMeBoth(gWinPwd, CurrentDate.Day)
                CurrentDate.Month = EncryptJustMeBoth(gWinPwd, CurrentDate.Month)
                CurrentDate.Year = EncryptJustMeBoth(gWinPwd, CurrentDate.Year)

                PCRegistry.SetValue("OFID", CurrentDate.Day)
                PCRegistry.SetValue("MFID", CurrentDate.Month)
                PCRegistry.SetValue("YFID", CurrentDate.Year)

            Catch ex As Exception
            End Try
            Yahoo = EncryptJustMeBoth(gWinPwd, Yahoo)
            PCRegistry.SetValue("Yahoo", Yahoo)
            No_Of_Days = EncryptJustMeBoth(gWinPwd, No_Of_Days)
            PCRegistry.SetValue("UUID", No_Of_Days)
            Dim Digit16 = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
            PCRegistry.SetValue("Digit16", Digit16)
            ' The module marker here is stored as TTSID rather than TBISID.
            Dim Trinkey As String = EncryptJustMeBoth(gWinPwd, "eCAATTS_Active")
            PCRegistry.SetValue("TTSID", Trinkey)

            Plan_Banges = EncryptJustMeBoth(gWinPwd, Plan_Banges)
            PCRegistry.SetValue("KLID", Plan_Banges)

            Try
                ' Same rule: a count of zero, less than zero or Nothing stores today's date; a
                ' positive count stores the formatted expiry date.
                If CInt(Day_Difference_User_Entered_System_Date_5_year_Activation) <= 0 Or Day_Difference_User_Entered_System_Date_5_year_Activation = Nothing Then
                    Dim Current_Time As DateTime = Date.Now
                    Current_Time = Current_Time.AddDays(00000)

                    Time_Stange_00000_Days = Current_Time.ToString("MM/dd/yyyy")
                    Time_Stange_00000_Days = EncryptJustMeBoth(gWinPwd, Time_Stange_00000_Days)

                    PCRegistry.SetValue("LANG", Time_Stange_00000_Days)

                Else
                    LANG = Update_Expiry_Date_to_One_Standard_Format_from_Server(Tempdate1.Date)
                    LANG = EncryptJustMeBoth(gWinPwd, LANG)
                    PCRegistry.SetValue("LANG", LANG)

                End If
            Catch ex As Exception
            End Try
            Try
                DPB = EncryptJustMeBoth(gWinPwd, "PAID")

                AAE = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)

                PCRegistry.SetValue("USERID", AAE)
                PCRegistry.SetValue("DPID", DPB)
            Catch ex As Exception
            End Try

            PCRegistry.Close()


            Dim insertString2 As String = Nothing
            Try
                Using con3 As New OleDbConnection(GetConnectionStringTree())
                    con3.Open()
                    ' Column list matches Java_ST, ending in TTSID; the positional parameters
                    ' follow it exactly.
                    insertString2 = "Insert Into [Java_ST] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TTSID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    Using command2 As OleDbCommand = New OleDbCommand(insertString2, con3)
                        command2.Parameters.AddWithValue("@CompID", CompID.ToString())
                        command2.Parameters.AddWithValue("@FUID", MS_ID.ToString())
                        command2.Parameters.AddWithValue("@RFID", SEF_ID.ToString())
                        command2.Parameters.AddWithValue("@WID", ID.ToString())
                        command2.Parameters.AddWithValue("@UserId", AAE.ToString())
                        command2.Parameters.AddWithValue("@OFID", CurrentDate.Day.ToString())
                        command2.Parameters.AddWithValue("@MFID", CurrentDate.Month.ToString())
                        command2.Parameters.AddWithValue("@YFID", CurrentDate.Year.ToString())
                        command2.Parameters.AddWithValue("@Yahoo", Yahoo.ToString())
                        command2.Parameters.AddWithValue("@UUID", No_Of_Days.ToString())
                        command2.Parameters.AddWithValue("@KLID", If(Plan_Banges, String.Empty))
                        command2.Parameters.AddWithValue("@Digit16", Digit16.ToString())
                        command2.Parameters.AddWithValue("@TTSID", If(Trinkey, String.Empty))
                        ' Errors are swallowed here too, after the registry key has already been
                        ' written and closed.
                        command2.ExecuteNonQuery()
                    End Using
                    con3.Close()
                End Using
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
End Namespace
