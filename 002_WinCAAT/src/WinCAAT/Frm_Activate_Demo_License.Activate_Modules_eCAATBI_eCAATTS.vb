' Activates a demo or training license for one of two add-on modules by looking up the entered
' serial number on the CRM SQL Server database, checking the expiry and date, then recording
' machine identifiers and license details locally. Both routines follow the same sequence and
' differ only in the registry subkey (Java_IB or Java_ST), the local table they insert into, and
' the module marker value name (TBISID or TTSID). They depend on shared members such as
' Free_Training_Key, Time_2_add_For_server, EmailID_Holder_CustID,
' Demo_Customers_Serial_Key_Mst_Cust_ID, UserType and gWinPwd, which must be set before either is
' called. Each stored value is passed through EncryptJustMeBoth with gWinPwd and written to the
' registry first; the same values are then inserted as one row through the OleDb connection from
' GetConnectionStringTree.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Management
Imports Microsoft.Win32

Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activates the eCAATBI module: it reads the key record, stops with a message if the license
    ''' has expired or the local date differs from the server date, and otherwise writes the
    ''' encrypted values under WinCAAT\Java_IB and into the Java_IB table.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAATBI()
        Dim Demo_Customers_Expiry_Date_New As Date
        Dim Activation_Key_new As String = Nothing
        Dim YahooEmailID_new As String = Nothing
        Dim RegistrationNo As String = Nothing
        Dim RegisteredDate As Date
        Dim No_of_day_license As String = Nothing
        Dim Server_Date As Date
        Dim sql As String = Nothing


        ' The two query shapes differ only in the [Expiry Date] column: for "Training" the expiry
        ' counts No_of_Days_License from the shifted server time now, and for "Free Trial" it
        ' counts from the stored Registered_Date. "Now" is always GETDATE() moved by
        ' Time_2_add_For_server minutes.
        If Free_Training_Key = "Training" Then
            sql = "select " &
               "DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," &
               "Demo_ProductKeys_Mst.SerialNo_NumericKey," &
              "Demo_Customers_Serial_Key_Mst.No_of_Days_License ," &
             "DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE())) as [Expiry Date]," &
             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), " &
             "datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," &
               "DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE())))" &
              " as [Diff date] " &
              " from Demo_Customers_Serial_Key_Mst" &
              " Join Demo_ProductKeys_Mst" &
              " on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" &
              " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        ElseIf Free_Training_Key = "Free Trial" Then
            ' Example: Registered_Date 1 Jan with No_of_Days_License 15 gives an expiry of 16 Jan,
            ' whatever the current date is; under "Training" the same 15 days would always run
            ' from today.
            sql = "select " &
               "DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," &
               "Demo_ProductKeys_Mst.SerialNo_NumericKey," &
              "Demo_Customers_Serial_Key_Mst.No_of_Days_License ," &
             "DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date]," &
             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), " &
             "datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," &
               "DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE())))" &
              " as [Diff date] " &
              " from Demo_Customers_Serial_Key_Mst" &
              " Join Demo_ProductKeys_Mst" &
              " on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" &
              " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        End If

        ' The serial is taken from the text box as typed, and the customer and key IDs are passed
        ' as strings, so all three filters must match the same Demo_Customers_Serial_Key_Mst row.
        Using con As New SqlConnection(CRM_Connection_String)
            con.Open()
            Using cmd As New SqlCommand(sql, con)
                cmd.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                cmd.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                cmd.Parameters.AddWithValue("@KeyID", CStr(Demo_Customers_Serial_Key_Mst_Cust_ID))
                Dim dr As SqlDataReader = CType(cmd.ExecuteReader, SqlDataReader)
                ' Values are read by ordinal, so changing the select list shifts them. If several
                ' rows match, the last one wins. If none match, the dates stay at Date.MinValue
                ' and the strings stay Nothing.
                While dr.Read
                    ' Ordinal 0 is the shifted server time, ordinal 1 is SerialNo_NumericKey,
                    ' ordinal 2 is No_of_Days_License, ordinal 3 is the expiry and ordinal 4 is
                    ' the shifted server time again.
                    RegisteredDate = dr(0)
                    YahooEmailID_new = dr(1)
                    Activation_Key_new = dr(2)
                    Demo_Customers_Expiry_Date_New = dr(3)
                    Server_Date = dr(4)
                    RegistrationNo = dr(5)
                    ' Ordinal 5 is [Diff date], the day difference between now and now plus
                    ' No_of_Days_License, so it equals the license day count. It fills both
                    ' RegistrationNo and No_of_day_license.
                    No_of_day_license = dr(5)
                End While
                dr.Close()
            End Using
            con.Close()
        End Using
        ' Only the date parts are compared. Example: with a server date of 20 Jan and an expiry of
        ' 16 Jan, 20 > 16, so the expired message is shown and nothing is written. A server date
        ' equal to the expiry date still passes.
        If Server_Date.Date > Demo_Customers_Expiry_Date_New.Date Then
            WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        Else

            ' The local clock must fall on the same calendar day as the shifted server time.
            ' Example: local 10 Jan 23:50 against server 11 Jan 00:05 fails. When no row was read,
            ' Server_Date is Date.MinValue, so this check also fails.
            Dim System_Dates As Date = Now
            If System_Dates.Date <> Server_Date.Date Then
                WINCER_PF.processThread.Close()
                MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                Dim userid_new As String = Nothing
                Dim wid As String
                Try
                    ' Each hardware lookup falls back to a single space on any exception, so the
                    ' registry value and the later insert parameter always receive a string.
                    wid = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim.ToString())
                Catch ex As Exception
                    wid = " "
                End Try
                Dim DBPWD12345 As String = "WinCAAT\Java_IB"
                Dim rk2345 As RegistryKey
                ' UserType "0" writes under HKEY_CURRENT_USER\Software and "1" writes under
                ' HKEY_LOCAL_MACHINE\Software. Both are opened writable, because CreateSubKey and
                ' SetValue need write access.
                If UserType = "0" Then
                    rk2345 = Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = "1" Then
                    rk2345 = Registry.LocalMachine.OpenSubKey("Software", True)
                End If

                ' CreateSubKey opens WinCAAT\Java_IB if it already exists, or creates it, so
                ' repeated activations overwrite the same values.
                rk2345 = rk2345.CreateSubKey(DBPWD12345)

                Dim IIIDDD1 As String
                Try
                    ' The motherboard, processor and C: volume identifiers are stored as CompID,
                    ' FUID and RFID, and the MAC-derived value is stored as WID. The same
                    ' variables are reused in the insert below.
                    IIIDDD1 = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString())
                Catch ex As Exception
                    IIIDDD1 = " "
                End Try
                rk2345.SetValue("CompID", IIIDDD1)

                Dim IIIDDD2 As String
                Try
                    IIIDDD2 = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
                Catch ex As Exception
                    IIIDDD2 = " "
                End Try
                rk2345.SetValue("FUID", IIIDDD2)
                Dim IIIDDD3 As String
                Try
                    IIIDDD3 = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
                Catch ex As Exception
                    IIIDDD3 = " "
                End Try

                rk2345.SetValue("RFID", IIIDDD3)

                rk2345.SetValue("WID", wid)

                Dim C_Date As CurrentDate
                Try
                    ' RegisteredDate holds ordinal 0, the shifted server time at activation, so
                    ' OFID, MFID and YFID store today's day, month and year from the server, each
                    ' encrypted separately. A failure anywhere in this block skips the remaining
                    ' writes silently.
                    C_Date.Day = CStr(RegisteredDate.Day)
                    C_Date.Month = CStr(RegisteredDate.Month)
                    C_Date.Year = CStr(RegisteredDate.Year)
                    C_Date.Day = EncryptJustMeBoth(gWinPwd, C_Date.Day)
                    C_Date.Month = EncryptJustMeBoth(gWinPwd, C_Date.Month)
                    C_Date.Year = EncryptJustMeBoth(gWinPwd, C_Date.Year)

                    rk2345.SetValue("OFID", C_Date.Day)
                    rk2345.SetValue("MFID", C_Date.Month)
                    rk2345.SetValue("YFID", C_Date.Year)
                Catch ex As Exception
                End Try
                Dim IIIDDD8 As String
                ' The Yahoo value holds ordinal 1 (SerialNo_NumericKey), and UUID holds ordinal 2
                ' (the day count), each encrypted as read.
                IIIDDD8 = EncryptJustMeBoth(gWinPwd, YahooEmailID_new)
                rk2345.SetValue("Yahoo", IIIDDD8)

                Dim IIIDDD9 As String
                IIIDDD9 = EncryptJustMeBoth(gWinPwd, Activation_Key_new)
                rk2345.SetValue("UUID", IIIDDD9)
                Dim digit16 As String
                ' Digit16 stores the serial number exactly as typed in the text box, not as
                ' returned by the database.
                digit16 = EncryptJustMeBoth(gWinPwd, Txt_16DigitSerialNumber.Text)
                rk2345.SetValue("Digit16", digit16)

                Dim TBISID As String
                ' The fixed text "eCAATBI_Active" is encrypted and stored as TBISID, which marks
                ' this module as activated; the eCAATTS routine writes TTSID instead.
                TBISID = EncryptJustMeBoth(gWinPwd, "eCAATBI_Active")
                rk2345.SetValue("TBISID", TBISID)


                ' RegistrationNo is overwritten with its encrypted form here, and that encrypted
                ' value is what the insert below uses.
                RegistrationNo = EncryptJustMeBoth(gWinPwd, RegistrationNo)
                rk2345.SetValue("KLID", RegistrationNo)
                Try
                    ' With Nothing, CInt gives 0, so a missing or non-positive day count stores
                    ' today's local date as MM/dd/yyyy in LANG. Otherwise LANG holds the expiry
                    ' date after Update_Expiry_Date_to_One_Standard_Format_from_Server formats it.
                    ' A non-numeric count throws, so LANG is not written.
                    If CInt(No_of_day_license) <= 0 Or No_of_day_license = Nothing Then
                        System_Dates = DateTime.Now
                        System_Dates = System_Dates.AddDays(0)
                        Dim Encrpyported_date As String
                        Encrpyported_date = System_Dates.ToString("MM/dd/yyyy")

                        Encrpyported_date = EncryptJustMeBoth(gWinPwd, Encrpyported_date)
                        rk2345.SetValue("LANG", Encrpyported_date)
                    Else
                        Dim Encryp_date As String
                        Encryp_date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Demo_Customers_Expiry_Date_New.Date)
                        Encryp_date = EncryptJustMeBoth(gWinPwd, Encryp_date)

                        rk2345.SetValue("LANG", Encryp_date)
                    End If
                Catch ex As Exception

                End Try

                Try
                    Dim DPID As String
                    DPID = EncryptJustMeBoth(gWinPwd, "DEMO")
                    ' USERID stores the client name from the form, and DPID stores the encrypted
                    ' constant "DEMO". userid_new stays Nothing if this block throws before it is
                    ' assigned.
                    userid_new = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
                    rk2345.SetValue("USERID", userid_new)
                    rk2345.SetValue("DPID", DPID)
                Catch ex As Exception

                End Try


                ' The registry key is closed before the database insert, so the registry values
                ' persist even if the insert fails.
                rk2345.Close()

                Dim SQL_Command_String As String = Nothing

                Try
                    Using conn As OleDbConnection = New OleDbConnection(GetConnectionStringTree)
                        conn.Open()

                        ' OleDb binds "?" placeholders by position, not by name, so the thirteen
                        ' values in the array below must stay in the same order as this column
                        ' list.
                        SQL_Command_String = "Insert Into [Java_IB] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TBISID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                        Using CMD_new As OleDbCommand = New OleDbCommand(SQL_Command_String, conn)
                            ' Calling ToString on a value that is Nothing throws inside this Try,
                            ' and the row is then not inserted, with no message shown.
                            For Each Param_Value As String In {IIIDDD1.ToString, IIIDDD2.ToString, IIIDDD3.ToString, wid.ToString, userid_new.ToString, C_Date.Day.ToString, C_Date.Month.ToString, C_Date.Year.ToString, IIIDDD8.ToString, IIIDDD9.ToString, RegistrationNo, digit16.ToString, TBISID}
                                CMD_new.Parameters.AddWithValue("?", Param_Value)
                            Next
                            CMD_new.ExecuteNonQuery()
                        End Using
                        conn.Close()
                    End Using
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Activates the eCAATTS module by the same steps as the eCAATBI routine, writing under
    ''' WinCAAT\Java_ST, marking TTSID and inserting into Java_ST.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAATTS()
        Dim Demo_Customers_Expiry_Date_New As Date
        Dim Activation_Key_new As String = Nothing
        Dim YahooEmailID_new As String = Nothing
        Dim RegistrationNo As String = Nothing
        Dim RegisteredDate As Date
        Dim No_of_day_license As String = Nothing
        Dim Server_Date As Date
        Dim sql As String = Nothing
        ' The query is identical to the eCAATBI version: "Training" counts expiry from the shifted
        ' server time now, and "Free Trial" counts it from Registered_Date.
        If Free_Training_Key = "Training" Then
            sql = "select " &
               "DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," &
               "Demo_ProductKeys_Mst.SerialNo_NumericKey," &
              "Demo_Customers_Serial_Key_Mst.No_of_Days_License ," &
             "DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE())) as [Expiry Date]," &
             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), " &
             "datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," &
               "DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE())))" &
              " as [Diff date] " &
              " from Demo_Customers_Serial_Key_Mst" &
              " Join Demo_ProductKeys_Mst" &
              " on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" &
              " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        ElseIf Free_Training_Key = "Free Trial" Then
            sql = "select " &
               "DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," &
               "Demo_ProductKeys_Mst.SerialNo_NumericKey," &
              "Demo_Customers_Serial_Key_Mst.No_of_Days_License ," &
             "DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date]," &
             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), " &
             "datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," &
               "DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE())))" &
              " as [Diff date] " &
              " from Demo_Customers_Serial_Key_Mst" &
              " Join Demo_ProductKeys_Mst" &
              " on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" &
              " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID"
        End If

        Using con As New SqlConnection(CRM_Connection_String)
            con.Open()
            Using cmd As New SqlCommand(sql, con)
                cmd.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                cmd.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                cmd.Parameters.AddWithValue("@KeyID", CStr(Demo_Customers_Serial_Key_Mst_Cust_ID))
                Dim dr As SqlDataReader = CType(cmd.ExecuteReader, SqlDataReader)
                ' The ordinals map as in the eCAATBI routine: 0 is the server time, 1 is the
                ' numeric key, 2 is the day count, 3 is the expiry, 4 is the server time, and 5 is
                ' the day difference.
                While dr.Read
                    RegisteredDate = dr(0)
                    YahooEmailID_new = dr(1)
                    Activation_Key_new = dr(2)
                    Demo_Customers_Expiry_Date_New = dr(3)
                    Server_Date = dr(4)
                    RegistrationNo = dr(5)
                    ' ToString makes the conversion of the day count explicit before the CInt
                    ' check further down.
                    No_of_day_license = dr(5).ToString
                End While
                dr.Close()
            End Using
            con.Close()
        End Using
        ' A server date later than the expiry date stops activation; equal dates still pass.
        If Server_Date.Date > Demo_Customers_Expiry_Date_New.Date Then
            WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        Else

            Dim System_Dates As Date = Now
            ' A mismatch between the local date and the shifted server date returns before
            ' anything is written to the registry or the database.
            If System_Dates.Date <> Server_Date.Date Then
                WINCER_PF.processThread.Close()
                MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            Else

                Dim userid_new As String = Nothing
                Dim wid As String
                Try
                    wid = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim.ToString())
                Catch ex As Exception
                    wid = " "
                End Try
                ' The registry subkey is Java_ST instead of Java_IB, so the two modules keep
                ' separate value sets under WinCAAT.
                Dim DBPWD12345 As String = "WinCAAT\Java_ST"
                Dim rk2345 As RegistryKey
                If UserType = "0" Then
                    rk2345 = Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = "1" Then
                    rk2345 = Registry.LocalMachine.OpenSubKey("Software", True)
                End If

                ' CreateSubKey opens the key or creates it, so reactivating overwrites the
                ' previous values.
                rk2345 = rk2345.CreateSubKey(DBPWD12345)

                Dim IIIDDD1 As String
                Try
                    IIIDDD1 = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString())
                Catch ex As Exception
                    IIIDDD1 = " "
                End Try
                rk2345.SetValue("CompID", IIIDDD1)

                Dim IIIDDD2 As String
                Try
                    IIIDDD2 = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
                Catch ex As Exception
                    IIIDDD2 = " "
                End Try
                rk2345.SetValue("FUID", IIIDDD2)
                Dim IIIDDD3 As String
                Try
                    IIIDDD3 = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
                Catch ex As Exception
                    IIIDDD3 = " "
                End Try

                rk2345.SetValue("RFID", IIIDDD3)

                rk2345.SetValue("WID", wid)

                ' As in the eCAATBI routine, these are the server's current day, month and year
                ' taken from ordinal 0, encrypted one by one.
                Dim C_Date As CurrentDate
                Try
                    C_Date.Day = CStr(RegisteredDate.Day)
                    C_Date.Month = CStr(RegisteredDate.Month)
                    C_Date.Year = CStr(RegisteredDate.Year)
                    C_Date.Day = EncryptJustMeBoth(gWinPwd, C_Date.Day)
                    C_Date.Month = EncryptJustMeBoth(gWinPwd, C_Date.Month)
                    C_Date.Year = EncryptJustMeBoth(gWinPwd, C_Date.Year)
                    rk2345.SetValue("OFID", C_Date.Day)
                    rk2345.SetValue("MFID", C_Date.Month)
                    rk2345.SetValue("YFID", C_Date.Year)
                Catch ex As Exception

                End Try
                Dim IIIDDD8 As String
                IIIDDD8 = EncryptJustMeBoth(gWinPwd, YahooEmailID_new)
                rk2345.SetValue("Yahoo", IIIDDD8)

                Dim IIIDDD9 As String
                IIIDDD9 = EncryptJustMeBoth(gWinPwd, Activation_Key_new)
                rk2345.SetValue("UUID", IIIDDD9)
                Dim digit16 As String
                digit16 = EncryptJustMeBoth(gWinPwd, Txt_16DigitSerialNumber.Text)
                rk2345.SetValue("Digit16", digit16)

                Dim TTSID As String
                ' "eCAATTS_Active" is encrypted and stored as TTSID, the marker for this module.
                TTSID = EncryptJustMeBoth(gWinPwd, "eCAATTS_Active")
                rk2345.SetValue("TTSID", TTSID)


                RegistrationNo = EncryptJustMeBoth(gWinPwd, RegistrationNo)
                rk2345.SetValue("KLID", RegistrationNo)
                Try
                    ' A missing or zero day count stores today's date in LANG; a positive count
                    ' stores the formatted server expiry date.
                    If CInt(No_of_day_license) <= 0 Or No_of_day_license = Nothing Then
                        System_Dates = DateTime.Now
                        System_Dates = System_Dates.AddDays(0)
                        Dim Encrpyported_date As String
                        Encrpyported_date = System_Dates.ToString("MM/dd/yyyy")

                        Encrpyported_date = EncryptJustMeBoth(gWinPwd, Encrpyported_date)
                        rk2345.SetValue("LANG", Encrpyported_date)
                    Else
                        Dim Encryp_date As String
                        Encryp_date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Demo_Customers_Expiry_Date_New.Date)
                        Encryp_date = EncryptJustMeBoth(gWinPwd, Encryp_date)

                        rk2345.SetValue("LANG", Encryp_date)
                    End If
                Catch ex As Exception

                End Try

                Try
                    Dim DPID As String
                    DPID = EncryptJustMeBoth(gWinPwd, "DEMO")
                    userid_new = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
                    rk2345.SetValue("USERID", userid_new)
                    rk2345.SetValue("DPID", DPID)
                Catch ex As Exception

                End Try


                rk2345.Close()

                Dim SQL_Command_String As String = Nothing

                Try
                    Using conn As OleDbConnection = New OleDbConnection(GetConnectionStringTree)
                        conn.Open()

                        ' This is the same thirteen-column insert, into Java_ST, with TTSID as the
                        ' last column; the parameter order must match the column order.
                        SQL_Command_String = "Insert Into [Java_ST] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TTSID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                        Using CMD_new As OleDbCommand = New OleDbCommand(SQL_Command_String, conn)
                            For Each Param_Value As String In {IIIDDD1.ToString, IIIDDD2.ToString, IIIDDD3.ToString, wid.ToString, userid_new.ToString, C_Date.Day.ToString, C_Date.Month.ToString, C_Date.Year.ToString, IIIDDD8.ToString, IIIDDD9.ToString, RegistrationNo, digit16.ToString, TTSID}
                                CMD_new.Parameters.AddWithValue("?", Param_Value)
                            Next
                            CMD_new.ExecuteNonQuery()
                        End Using
                        conn.Close()
                    End Using
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub


End Class
End Namespace
