' Activates one demo module, TCTemplate or sCAAT, on this machine from a serial key looked up in
' the CRM SQL Server database. Each routine first builds a query for the current Free_Training_Key
' mode. It reads the shifted server time, the expiry date and the day counts for the serial typed
' in Txt_16DigitSerialNumber. It stops with a message if the licence has expired or if the local
' calendar date differs from the server's. Otherwise it encrypts hardware identifiers, dates, key
' data and a module marker with EncryptJustMeBoth and gWinPwd, writes them under a per-module
' registry key, and inserts the same encrypted values into a matching table of the local OLE DB
' database.
Imports System.Data.OleDb


Imports System.Management
Imports System.Security.Cryptography
Imports System.Data.SqlClient


Imports System.ComponentModel
Imports System.DBNull

Imports WinCAAT.CryptorEngine
Imports WINCER_Tab
Imports WINCER_PF.MainModule


Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits System.Windows.Forms.Form

#Region "Declaration"

#End Region


#Region "Procedures"

    ''28/09/2019 New Function Activate TCTemplate
    Private Sub Activate_Particular_Module_TCTemplate()



        ' These locals are filled from the query's columns in order. Expirydate1 gets the shifted
        ' server time, Emailstring1 the numeric key and Yahoostring1 the licence day count.
        ' expfrom gets the expiry date, ExpTo the shifted server time again, and klid and noofdays
        ' the day difference.
        Dim Expirydate1 As Date
        Dim Emailstring1 As String = Nothing
        Dim Yahoostring1 As String = Nothing
        Dim klid As String = Nothing
        Dim expfrom As Date
        Dim ExpTo As Date

        Dim noofdays As String = Nothing
        Dim Sqlquery_DemoC As String = Nothing

        ' Training licences count their days from the server time shifted by Time_2_add_For_server
        ' minutes, so the expiry is that time plus No_of_Days_License. Column 5 then equals the
        ' day count. Only the serial number is a parameter; the customer IDs are concatenated into
        ' the text. Any other Free_Training_Key value leaves the query text Nothing, and
        ' ExecuteReader throws.
        If Free_Training_Key = "Training" Then
            Sqlquery_DemoC = "select DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " _
                             & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE())) as " _
                             & "[Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE())" _
                             & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))) " _
                             & "as [Diff date]  from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID" _
                             & " and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" _
                             & " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = '" & EmailID_Holder_CustID & "' and Demo_Customers_Serial_Key_Mst.ID = '" & Demo_Customers_Serial_Key_Mst_Cust_ID & "'"



        ElseIf Free_Training_Key = "Free Trial" Then

            ' Free Trial differs only in column 3: the expiry is counted from Registered_Date, so
            ' it can already lie behind the server time. Column 5 is still computed from the
            ' server time and gives the day count, not the days left.
            Sqlquery_DemoC = "select DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " _
                             & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as " _
                             & "[Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE())" _
                             & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))) " _
                             & "as [Diff date]  from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID" _
                             & " and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" _
                             & " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = '" & EmailID_Holder_CustID & "' and Demo_Customers_Serial_Key_Mst.ID = '" & Demo_Customers_Serial_Key_Mst_Cust_ID & "'"
        End If


        ' Nothing in this method catches a failure to connect or read, so such exceptions reach
        ' the caller before anything is written.
        Using sqlConn1 As New SqlClient.SqlConnection(CRM_Connection_String)


            sqlConn1.Open()
            Using comm As New SqlClient.SqlCommand(Sqlquery_DemoC, sqlConn1)
                comm.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                Dim Reader_ As SqlDataReader
                Reader_ = comm.ExecuteReader
                ' If several rows match, the last one wins. If none match, every date keeps Date's
                ' default value, so the expiry test below passes and the system-date test then
                ' stops the activation.
                While Reader_.Read
                    Expirydate1 = Reader_(0) '/28.09.2019 Current Date ( Holder of Current date and System date)
                    Emailstring1 = Reader_(1)
                    Yahoostring1 = Reader_(2)
                    expfrom = Reader_(3)
                    ExpTo = Reader_(4)
                    klid = Reader_(5)

                    noofdays = Reader_(5)
                End While
                Reader_.Close()
            End Using
            sqlConn1.Close()
        End Using

        ' ExpTo holds the server time and expfrom the expiry date, so this fires once the server's
        ' date is past the expiry date. For example, a Free Trial registered 40 days ago with 30
        ' days has an expiry 10 days back. A Training row reaches this only with a negative day
        ' count.
        If ExpTo.Date > expfrom.Date Then
            WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else

            Dim confirmdate As Date
            ' Now is the local clock, while ExpTo is the server clock shifted by
            ' Time_2_add_For_server minutes. Only the calendar dates are compared, so a local
            ' clock set to any other day stops activation here.
            confirmdate = Now

            If confirmdate.Date <> ExpTo.Date Then
                WINCER_PF.processThread.Close()
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else

                Dim TCTAID As String = Nothing
                Dim USID As String = Nothing

                Dim WID As String
                Try
                    ' Each hardware identifier is read and encrypted in its own Try. On any
                    ' failure a single space is stored instead, so one unreadable identifier does
                    ' not stop the rest.
                    WID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim().ToString())
                Catch ex As Exception
                    WID = " "
                End Try



                Dim key As String = "WinCAAT\Java_CT"
                Dim Regkey As Microsoft.Win32.RegistryKey


                ' UserType "0" writes under HKEY_CURRENT_USER\Software and "1" under
                ' HKEY_LOCAL_MACHINE\Software; the latter needs write access to that hive.
                ' UserType must be one of these two values for CreateSubKey below to have a parent
                ' key.
                If UserType = "0" Then
                    Regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = "1" Then
                    Regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                End If


                ' CreateSubKey opens WinCAAT\Java_CT if it exists, or creates it, and replaces
                ' Regkey. All later SetValue calls therefore land in this module's key and
                ' overwrite values from an earlier activation.
                Regkey = Regkey.CreateSubKey(key)


                Dim CommpID As String = Nothing
                Try
                    CommpID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
                Catch ex As Exception
                    CommpID = " "
                End Try

                Regkey.SetValue("CompID", CommpID)
                Dim processorID As String = Nothing
                Try
                    processorID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
                Catch ex As Exception
                    processorID = " "
                End Try

                Regkey.SetValue("FUID", processorID)
                Dim rfid As String = Nothing
                Try
                    ' RFID comes from the volume serial of drive C, whichever drive the program
                    ' runs from.
                    rfid = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
                Catch ex As Exception
                    rfid = " "
                End Try

                Regkey.SetValue("RFID", rfid)
                Regkey.SetValue("WID", WID)


                Dim registerDateFrom As CurrentDate
                Try
                    ' OFID, MFID and YFID hold the day, month and year of column 0, the shifted
                    ' server time at activation. Each is encrypted separately as an unpadded
                    ' number, for example "5" rather than "05".
                    registerDateFrom.Day = CStr(Expirydate1.Day)
                    registerDateFrom.Month = CStr(Expirydate1.Month)
                    registerDateFrom.Year = CStr(Expirydate1.Year)

                    registerDateFrom.Day = EncryptJustMeBoth(gWinPwd, registerDateFrom.Day)
                    registerDateFrom.Month = EncryptJustMeBoth(gWinPwd, registerDateFrom.Month)
                    registerDateFrom.Year = EncryptJustMeBoth(gWinPwd, registerDateFrom.Year)

                    Regkey.SetValue("OFID", registerDateFrom.Day)
                    Regkey.SetValue("MFID", registerDateFrom.Month)
                    Regkey.SetValue("YFID", registerDateFrom.Year)
                Catch ex As Exception

                End Try

                ' Yahoo stores the encrypted SerialNo_NumericKey, and UUID below stores the
                ' encrypted licence day count read from the query.
                Dim email As String = EncryptJustMeBoth(gWinPwd, Emailstring1)
                Regkey.SetValue("Yahoo", email)


                Dim uin As String = EncryptJustMeBoth(gWinPwd, Yahoostring1)
                Regkey.SetValue("UUID", uin)


                Dim serialno As String = EncryptJustMeBoth(gWinPwd, Txt_16DigitSerialNumber.Text)
                Regkey.SetValue("Digit16", serialno)


                ' The encrypted text "TCTemplate_Active" under TCTAID marks this module as
                ' activated; the sCAAT routine writes its own marker under SSID instead.
                TCTAID = EncryptJustMeBoth(gWinPwd, "TCTemplate_Active")
                Regkey.SetValue("TCTAID", TCTAID)


                ' klid is replaced by its encrypted form here, so the database insert below
                ' receives the same encrypted value as the registry.
                klid = EncryptJustMeBoth(gWinPwd, klid)
                Regkey.SetValue("KLID", klid)


                Dim expiry As String


                Try
                    ' A day count of zero or less stores today's local date in LANG; otherwise the
                    ' expiry date is formatted by
                    ' Update_Expiry_Date_to_One_Standard_Format_from_Server. Or evaluates both
                    ' sides, so a non-numeric count throws in CInt and the empty Catch leaves LANG
                    ' unwritten.
                    If CInt(noofdays) <= 0 Or noofdays = Nothing Then
                        confirmdate = Date.Now
                        confirmdate = confirmdate.AddDays(0)
                        ' In a custom format the / is replaced by the current culture's date
                        ' separator, so the stored text depends on the regional settings.
                        expiry = confirmdate.ToString("MM/dd/yyyy")
                        expiry = EncryptJustMeBoth(gWinPwd, expiry)
                        Regkey.SetValue("LANG", expiry)
                    Else
                        ' With a 30-day Training key, expfrom is the server date plus 30 days; its
                        ' time part is dropped before formatting.
                        expiry = Update_Expiry_Date_to_One_Standard_Format_from_Server(expfrom.Date)
                        expiry = EncryptJustMeBoth(gWinPwd, expiry)
                        Regkey.SetValue("LANG", expiry)
                    End If
                Catch ex As Exception

                End Try


                Dim Desgination As String
                Try

                    ' DPID gets the encrypted fixed role "DEMO", and USERID gets the encrypted
                    ' client name from Txt_ClientName. If either encryption fails, neither value
                    ' is written and USID may stay Nothing.
                    desgination = EncryptJustMeBoth(gWinPwd, "DEMO")

                    USID = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
                    Regkey.SetValue("USERID", USID)
                    Regkey.SetValue("DPID", desgination)
                Catch ex As Exception

                End Try


                ' All registry writes are finished before the database insert starts, so a failed
                ' insert still leaves the registry values in place.
                Regkey.Close()


                Dim strsql1 As String = Nothing

                Try
                    ' GetConnectionStringTree supplies the local OLE DB database. Any failure in
                    ' opening it or inserting is swallowed by the empty Catch.
                    Using cn As New OleDbConnection(GetConnectionStringTree)
                        cn.Open()

                        ' OLE DB binds ? markers by position, not by name. The 13 values in the
                        ' array below must therefore stay in the order of this column list; the
                        ' encrypted client name goes into UserId.
                        strsql1 = "Insert Into [Java_CT] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TCTAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                        Using CMD As New OleDbCommand(strsql1, cn)
                            For Each paramValue As String In New String() {CommpID.ToString, processorID.ToString, rfid.ToString, WID.ToString, USID.ToString,
                                                                             registerDateFrom.Day.ToString, registerDateFrom.Month.ToString,
                                                                             registerDateFrom.Year.ToString, email.ToString, uin.ToString, klid, serialno.ToString, TCTAID}
                                ' Only klid and TCTAID enter the array without ToString, so those
                                ' are the entries where If substitutes an empty string for
                                ' Nothing. A Nothing in any other variable throws while the array
                                ' is built, and the insert is skipped.
                                CMD.Parameters.AddWithValue("?", If(paramValue, String.Empty))
                            Next
                            ' Each activation adds a new row. Nothing here updates or deletes rows
                            ' from earlier activations, unlike the registry values, which are
                            ' overwritten.
                            CMD.ExecuteNonQuery()
                        End Using

                        cn.Close()

                    End Using
                Catch ex As Exception

                End Try


            End If


        End If


    End Sub

    ''05/10/2019 New Function Activate sCAAT
    Private Sub Activate_Particular_Module_sCAAT()

        ' This routine runs the same steps as the TCTemplate routine, with WinCAAT\Java_S as the
        ' registry key, "sCAAT_Active" under SSID, and the table Java_S. Its variables take the
        ' query columns in the same order.
        Dim Expirydate1 As Date
        Dim Emailstring1 As String = Nothing
        Dim Yahoostring1 As String = Nothing
        Dim klid As String = Nothing
        Dim expfrom As Date
        Dim ExpTo As Date

        Dim noofdays As String = Nothing
        Dim Sqlquery_DemoC As String = Nothing

        ' The query texts match the TCTemplate routine: Training counts the expiry from the
        ' shifted server time, and Free Trial counts it from Registered_Date.
        If Free_Training_Key = "Training" Then
            Sqlquery_DemoC = "select DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " _
                             & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE())) as " _
                             & "[Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE())" _
                             & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))) " _
                             & "as [Diff date]  from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID" _
                             & " and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" _
                             & " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = '" & EmailID_Holder_CustID & "' and Demo_Customers_Serial_Key_Mst.ID = '" & Demo_Customers_Serial_Key_Mst_Cust_ID & "' "

        ElseIf Free_Training_Key = "Free Trial" Then

            Sqlquery_DemoC = "select DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " _
                             & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as " _
                             & "[Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE())" _
                             & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))) " _
                             & "as [Diff date]  from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID" _
                             & " and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" _
                             & " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = '" & EmailID_Holder_CustID & "' and Demo_Customers_Serial_Key_Mst.ID = '" & Demo_Customers_Serial_Key_Mst_Cust_ID & "'"

        End If


        Using sqlConn1 As New SqlClient.SqlConnection(CRM_Connection_String)


            sqlConn1.Open()
            Using comm As New SqlClient.SqlCommand(Sqlquery_DemoC, sqlConn1)
                comm.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                Dim Reader_ As SqlDataReader
                Reader_ = comm.ExecuteReader
                ' With no matching row the dates keep their default value, so the system-date
                ' check below rejects the serial. With several rows, the last row's values are
                ' kept.
                While Reader_.Read
                    Expirydate1 = Reader_(0) '/28.09.2019 Current Date ( Holder of Current date and System date)
                    Emailstring1 = Reader_(1)
                    Yahoostring1 = Reader_(2)
                    expfrom = Reader_(3)
                    ExpTo = Reader_(4)
                    klid = Reader_(5)

                    noofdays = Reader_(5)
                End While
                Reader_.Close()
            End Using
            sqlConn1.Close()
        End Using

        ' A server date later than the expiry date means the licence has run out, and nothing is
        ' written.
        If ExpTo.Date > expfrom.Date Then
            WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else

            Dim confirmdate As Date
            confirmdate = Now

            ' The local and shifted server calendar dates must match before any registry or
            ' database write happens.
            If confirmdate.Date <> ExpTo.Date Then
                WINCER_PF.processThread.Close()
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else

                Dim SSID As String = Nothing
                Dim USID As String = Nothing

                Dim WID As String
                Try
                    WID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim().ToString())
                Catch ex As Exception
                    WID = " "
                End Try


                ' sCAAT values live in their own subkey, so activating this module leaves the
                ' TCTemplate values under Java_CT untouched.
                Dim key As String = "WinCAAT\Java_S"
                Dim Regkey As Microsoft.Win32.RegistryKey


                If UserType = "0" Then
                    Regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = "1" Then
                    Regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                End If

                Regkey = Regkey.CreateSubKey(key)

                Dim CommpID As String = Nothing
                Try
                    CommpID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
                Catch ex As Exception
                    CommpID = " "
                End Try

                Regkey.SetValue("CompID", CommpID)
                Dim processorID As String = Nothing
                Try
                    processorID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString())
                Catch ex As Exception
                    processorID = " "
                End Try

                Regkey.SetValue("FUID", processorID)
                Dim rfid As String = Nothing
                Try
                    rfid = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
                Catch ex As Exception
                    rfid = " "
                End Try

                Regkey.SetValue("RFID", rfid)
                Regkey.SetValue("WID", WID)


                Dim registerDateFrom As CurrentDate
                Try
                    ' The activation date stored in OFID, MFID and YFID is the server time from
                    ' column 0, not the expiry date.
                    registerDateFrom.Day = CStr(Expirydate1.Day)
                    registerDateFrom.Month = CStr(Expirydate1.Month)
                    registerDateFrom.Year = CStr(Expirydate1.Year)

                    registerDateFrom.Day = EncryptJustMeBoth(gWinPwd, registerDateFrom.Day)
                    registerDateFrom.Month = EncryptJustMeBoth(gWinPwd, registerDateFrom.Month)
                    registerDateFrom.Year = EncryptJustMeBoth(gWinPwd, registerDateFrom.Year)

                    Regkey.SetValue("OFID", registerDateFrom.Day)
                    Regkey.SetValue("MFID", registerDateFrom.Month)
                    Regkey.SetValue("YFID", registerDateFrom.Year)
                Catch ex As Exception

                End Try

                Dim email As String = EncryptJustMeBoth(gWinPwd, Emailstring1)
                Regkey.SetValue("Yahoo", email)


                Dim uin As String = EncryptJustMeBoth(gWinPwd, Yahoostring1)
                Regkey.SetValue("UUID", uin)


                Dim serialno As String = EncryptJustMeBoth(gWinPwd, Txt_16DigitSerialNumber.Text)
                Regkey.SetValue("Digit16", serialno)


                ' SSID marks sCAAT as activated, taking the place TCTAID has for TCTemplate.
                SSID = EncryptJustMeBoth(gWinPwd, "sCAAT_Active")
                Regkey.SetValue("SSID", SSID)


                klid = EncryptJustMeBoth(gWinPwd, klid)
                Regkey.SetValue("KLID", klid)

                Dim expiry As String

                Try

                    ' A zero or negative day count stores today's local date as the expiry. A
                    ' non-numeric count throws in CInt, and LANG is not written.
                    If CInt(noofdays) <= 0 Or noofdays = Nothing Then
                        confirmdate = Date.Now
                        confirmdate = confirmdate.AddDays(0)
                        expiry = confirmdate.ToString("MM/dd/yyyy")
                        expiry = EncryptJustMeBoth(gWinPwd, expiry)
                        Regkey.SetValue("LANG", expiry)
                    Else
                        expiry = Update_Expiry_Date_to_One_Standard_Format_from_Server(expfrom.Date)
                        expiry = EncryptJustMeBoth(gWinPwd, expiry)
                        Regkey.SetValue("LANG", expiry)
                    End If
                Catch ex As Exception

                End Try

                Dim Desgination As String
                Try

                    desgination = EncryptJustMeBoth(gWinPwd, "DEMO")

                    USID = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
                    Regkey.SetValue("USERID", USID)
                    Regkey.SetValue("DPID", desgination)
                Catch ex As Exception

                End Try


                ' The module key is closed here, before the insert, so registry values persist
                ' even if the database step fails.
                Regkey.Close()


                Dim strsql1 As String = Nothing

                Try
                    Using cn As New OleDbConnection(GetConnectionStringTree)
                        cn.Open()

                        ' Binding is positional as for Java_CT, with SSID in the last column
                        ' instead of TCTAID.
                        strsql1 = "Insert Into [Java_S] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[SSID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                        Using CMD As New OleDbCommand(strsql1, cn)
                            For Each paramValue As String In New String() {CommpID.ToString, processorID.ToString, rfid.ToString, WID.ToString, USID.ToString,
                                                                             registerDateFrom.Day.ToString, registerDateFrom.Month.ToString,
                                                                             registerDateFrom.Year.ToString, email.ToString, uin.ToString, klid, serialno.ToString, SSID}
                                ' If replaces Nothing only for klid and SSID, the two entries
                                ' added to the array without ToString.
                                CMD.Parameters.AddWithValue("?", If(paramValue, String.Empty))
                            Next
                            CMD.ExecuteNonQuery()
                        End Using

                        cn.Close()

                    End Using
                Catch ex As Exception

                End Try


            End If

        End If


    End Sub

#End Region

End Class
End Namespace
