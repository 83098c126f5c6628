' Two form methods each activate a demo license for one module, SC Template or GSTCAAT, by the
' same sequence. Each reads one serial-key row from the CRM SQL Server database, matched on the
' form's serial text box and customer IDs held in Activation_Global_Variables. It checks the
' server-derived expiry against server time and the local clock, and stops with a message if
' either check fails. It then encrypts hardware identifiers, dates, key data and a fixed module
' marker with EncryptJustMeBoth under gWinPwd and writes them to a per-module registry subkey.
' Finally it inserts the same encrypted values, except LANG and DPID, as one row into a per-module
' table over OLE DB.
Imports System.Data.SqlClient
Imports WINCER_PF
Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits Form

#Region "Copied from Frm_Activate_License"


    ''' <summary>
    ''' Activates the SC Template module. It validates the serial key against the licensing server,
    ''' then writes the encrypted hardware, date and key values to the registry key
    ''' SelveTec\\Java_SCT and to the local Java_SCT table.
    ''' </summary>
    Private Sub Activate_Particular_Module_SC_Template()

        ' The holders start at their defaults: Date.MinValue for the dates and Nothing for the
        ' strings. These defaults are what the later checks see when the query returns no row.
        Dim SystemDate As Date
        Dim EmailIdHolder As String = Nothing
        Dim UID_Holder As String = Nothing
        Dim BaseDate_Holder As Date
        Dim KeyID_Holder As String = Nothing
        Dim StartDate_Holder As Date
        Dim ExpiryDate_Holder As Date
        Dim RowCount_Holder As String = Nothing
        Dim str_QDate As String = Nothing

        ' Free_Training_Key must equal "Training" or "Free Trial" for a query to be built; any
        ' other value leaves str_QDate as Nothing.
        If Activation_Global_Variables.Free_Training_Key = "Training" Then

            ' GETDATE() is shifted by Time_2_add_For_server minutes, which are concatenated into
            ' the SQL text, and expiry is that shifted time plus No_of_Days_License days. Columns
            ' return as 0 shifted now, 1 SerialNo_NumericKey, 2 No_of_Days_License, 3 [Expiry
            ' Date], 4 shifted now again, 5 [Diff date]. With 30 days, [Expiry Date] lies 30 days
            ' ahead and [Diff date] is 30.
            str_QDate = "select DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," &
                       "Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " &
                       ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())) as [Expiry Date]," &
                       "DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()))) as [Diff date] " &
                       " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID" &
                       " and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" &
                       " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo" &
                      " and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @SerialKeyCustID "

        ElseIf Activation_Global_Variables.Free_Training_Key = "Free Trial" Then
            ' Only column 3 differs here: expiry counts from Registered_Date. A 30-day key
            ' registered 40 days earlier therefore expires 10 days before now. Column 5 still
            ' measures from the shifted now, so it equals No_of_Days_License in both branches.
            str_QDate = "select DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," &
                      "Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " &
                      ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date]," &
                      "DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()))) as [Diff date] " &
                      " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID" &
                      " and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" &
                      " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo" &
                     " and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @SerialKeyCustID"
        End If


        Using ConCRM As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)


            ConCRM.Open()


            Using Com = New SqlCommand(str_QDate, ConCRM)
                ' The serial text, the customer ID and the serial-key row ID are bound as
                ' parameters, and all three must match the same joined row.
                Com.Parameters.AddWithValue("@SerialNo", Me.Txt_16DigitSerialNumber.Text)
                Com.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                Com.Parameters.AddWithValue("@SerialKeyCustID", CStr(Activation_Global_Variables.Demo_Customers_Serial_Key_Mst_Cust_ID))
                Dim DR As SqlDataReader
                DR = Com.ExecuteReader
                ' If several rows match, each Read overwrites the holders, so the last row wins;
                ' with no row, every holder keeps its default.
                Do While DR.Read
                    ' Values are mapped by position. EmailIdHolder gets SerialNo_NumericKey,
                    ' UID_Holder gets No_of_Days_License, StartDate_Holder gets [Expiry Date] and
                    ' ExpiryDate_Holder gets the shifted server now.
                    BaseDate_Holder = DR.Item(0)
                    EmailIdHolder = DR.Item(1)
                    UID_Holder = DR.Item(2)
                    StartDate_Holder = CDate(DR.Item(3))
                    ExpiryDate_Holder = CDate(DR.Item(4))
                    ' KeyID_Holder and RowCount_Holder both take [Diff date]. The first is stored
                    ' as KLID; the second decides how LANG is built.
                    KeyID_Holder = DR.Item(5)
                    RowCount_Holder = DR.Item(5)
                Loop
                DR.Close()
            End Using


            ConCRM.Close()
        End Using


        ' The license counts as expired when the shifted server date passes the expiry date. In
        ' the Free Trial example, now is 10 days after expiry, so the message shows and nothing is
        ' written. In the Training branch expiry is computed from now, so this fires only for a
        ' non-positive day count.
        If ExpiryDate_Holder.Date > StartDate_Holder.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            SystemDate = Now
            ' The local clock must fall on the same calendar day as the shifted server time. When
            ' the query returned no row, ExpiryDate_Holder is Date.MinValue, so this check fails
            ' and the method exits here before any write.
            If SystemDate.Date <> ExpiryDate_Holder.Date Then
                MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If


        ' The fields first receive the day, month and year numbers of the base date and are then
        ' reassigned their encrypted forms.
        Dim DateParts As CurrentDate

        Dim Yahoo As String = Nothing
        Dim UUID As String = Nothing
        Dim Digit16 As String = Nothing
        Dim SCTID As String = Nothing
        Dim KLID As String = Nothing
        Dim LANG As String = Nothing
        Dim DPID As String = Nothing
        Dim USERID As String = Nothing
        Dim WID As String = Nothing
        Dim CompID As String = Nothing
        Dim FUID As String = Nothing
        Dim RFID As String = Nothing

        ' Each hardware probe sits in its own Try, so a failed read stores a single space instead
        ' of aborting activation; WID holds the encrypted MAC address.
        Try
            WID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress().Trim().ToString())

        Catch ex As Exception
            WID = " "
        End Try


        Dim SubKey As String = "WinCAAT\Java_SCT"
        Dim regKey As Microsoft.Win32.RegistryKey

        ' UserType selects the hive: 0 writes under HKEY_CURRENT_USER\Software and 1 under
        ' HKEY_LOCAL_MACHINE\Software. Opening the latter writable needs write rights to that
        ' hive.
        If UserType = 0 Then
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = 1 Then
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        ' CreateSubKey opens the subkey when it already exists, so a repeated activation
        ' overwrites the values in place.
        regKey = regKey.CreateSubKey(SubKey)
        Try
            ' CompID holds the encrypted motherboard ID and FUID the encrypted processor ID, each
            ' with the same single-space fallback.
            CompID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
        Catch ex As Exception
            CompID = " "
        End Try

        regKey.SetValue("CompID", CompID)

        Try
            FUID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId().ToString())
        Catch ex As Exception
            FUID = " "
        End Try
        regKey.SetValue("FUID", FUID)


        Try
            ' RFID holds the encrypted serial of volume C.
            RFID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch ex As Exception
            RFID = " "
        End Try
        regKey.SetValue("RFID", RFID)


        regKey.SetValue("WID", WID)


        ' The base date is column 0, the shifted server time, not the expiry. Any failure in this
        ' block is swallowed and leaves OFID, MFID and YFID unwritten.
        Try
            DateParts.Day = BaseDate_Holder.Day
            DateParts.Month = BaseDate_Holder.Month
            DateParts.Year = BaseDate_Holder.Year

            DateParts.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, DateParts.Day)
            DateParts.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, DateParts.Month)
            DateParts.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, DateParts.Year)


            regKey.SetValue("OFID", DateParts.Day)
            regKey.SetValue("MFID", DateParts.Month)
            regKey.SetValue("YFID", DateParts.Year)

        Catch ex As Exception

        End Try


        ' Unlike the blocks around them, these writes sit outside any Try. An exception here
        ' leaves the method before regKey.Close and before the table insert.
        Yahoo = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, EmailIdHolder)
        regKey.SetValue("Yahoo", Yahoo)
        UUID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, UID_Holder)
        regKey.SetValue("UUID", UUID)
        Digit16 = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Me.Txt_16DigitSerialNumber.Text)

        regKey.SetValue("Digit16", Digit16)

        ' A fixed marker string is encrypted and stored to record that this module is active.
        SCTID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "sCTemplate_Active")
        regKey.SetValue("SCTID", SCTID)


        KLID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KeyID_Holder)
        regKey.SetValue("KLID", KLID)
        Try
            ' Or does not short-circuit, so CInt runs before the Nothing test. A zero or negative
            ' day difference stores today's local date; otherwise LANG carries the expiry date as
            ' formatted by Update_Expiry_Date_to_One_Standard_Format_from_Server. A 30-day key
            ' gives a [Diff date] of 30 and takes the Else branch.
            If CInt(RowCount_Holder) <= 0 Or RowCount_Holder = Nothing Then
                SystemDate = System.DateTime.Now
                SystemDate = SystemDate.AddDays(0)
                ' In a custom format string, "/" is replaced by the current culture's date
                ' separator, so the stored text can differ between machines.
                LANG = SystemDate.ToString("MM/dd/yyyy")

                LANG = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, LANG)
                regKey.SetValue("LANG", LANG)
            Else

                LANG = Update_Expiry_Date_to_One_Standard_Format_from_Server(StartDate_Holder.Date)

                LANG = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, LANG)
                regKey.SetValue("LANG", LANG)
            End If
        Catch ex As Exception

        End Try
        Try
            ' DPID marks the license as a demo, and USERID holds the client name typed into the
            ' form. A failure here is swallowed and leaves both unwritten.
            DPID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "DEMO")
            USERID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Me.Txt_ClientName.Text)
            regKey.SetValue("USERID", USERID)
            regKey.SetValue("DPID", DPID)

        Catch ex As Exception

        End Try

        ' The key is closed before the database step, so the registry values stay in place
        ' whatever the insert does.
        regKey.Close()

        Dim SQLQ As String = Nothing

        Try


            ' GetConnectionStringTree supplies the local OLE DB connection. Any exception in this
            ' block is swallowed, so the registry values can exist with no matching table row.
            Using con = New OleDb.OleDbConnection(Activation_Global_Variables.GetConnectionStringTree())
                con.Open()

                ' OLE DB binds ? markers by position, not by name. The Parameters.Add order must
                ' match the 13 listed columns, and the @ names are only labels.
                SQLQ = "Insert Into [Java_SCT] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[SCTID]) values " &
                    "(?,?,?,?,?,?,?,?,?,?,?,?,?)"

                Using command2 = New OleDb.OleDbCommand(SQLQ, con)
                    command2.Parameters.AddWithValue("@CompID", CompID.ToString)
                    command2.Parameters.AddWithValue("@FUID", FUID.ToString)
                    command2.Parameters.AddWithValue("@RFID", RFID.ToString)
                    command2.Parameters.AddWithValue("@WID", WID.ToString)
                    command2.Parameters.AddWithValue("@UserId", USERID.ToString)
                    ' These hold the encrypted date parts only if the date block above completed.
                    command2.Parameters.AddWithValue("@OFID", DateParts.Day.ToString)
                    command2.Parameters.AddWithValue("@MFID", DateParts.Month.ToString)
                    command2.Parameters.AddWithValue("@YFID", DateParts.Year.ToString)
                    command2.Parameters.AddWithValue("@Yahoo", Yahoo.ToString)
                    command2.Parameters.AddWithValue("@UUID", UUID.ToString)
                    ' If(..., "") passes an empty string when KLID is Nothing; SCTID is handled
                    ' the same way below.
                    command2.Parameters.AddWithValue("@KLID", If(KLID, ""))
                    command2.Parameters.AddWithValue("@Digit16", Digit16.ToString)
                    command2.Parameters.AddWithValue("@SCTID", If(SCTID, ""))

                    command2.ExecuteNonQuery()

                End Using

                con.Close()

            End Using
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Same flow as Activate_Particular_Module_SC_Template, but for the GSTCAAT module. It uses the
    ''' registry key SelveTec\\Java_GSC, the Java_GSC table, and the GSTID marker instead of SCTID.
    ''' </summary>
    Private Sub Activate_Particular_Module_GSTCAAT()
        ' The holders, their defaults and the no-row behaviour are the same as in the SC Template
        ' path.
        Dim SystemDate As Date
        Dim EmailIdHolder As String = Nothing
        Dim UID_Holder As String = Nothing
        Dim BaseDate_Holder As Date
        Dim KeyID_Holder As String = Nothing
        Dim StartDate_Holder As Date
        Dim ExpiryDate_Holder As Date
        Dim RowCount_Holder As String = Nothing
        Dim str_QDate As String = Nothing

        ' The query text matches the SC Template version. The two paths differ only in the
        ' registry subkey, the table and the marker.
        If Activation_Global_Variables.Free_Training_Key = "Training" Then

            str_QDate = "select DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," &
                       "Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " &
                       ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())) as [Expiry Date]," &
                       "DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()))) as [Diff date] " &
                       " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID" &
                       " and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" &
                       " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo" &
                      " and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @SerialKeyCustID"

        ElseIf Activation_Global_Variables.Free_Training_Key = "Free Trial" Then
            str_QDate = "select DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," &
                      "Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " &
                      ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date]," &
                      "DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()), datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()))) as [Diff date] " &
                      " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID" &
                      " and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" &
                      " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo" &
                     " and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @SerialKeyCustID"
        End If


        Using ConCRM As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)


            ConCRM.Open()


            Using Com = New SqlCommand(str_QDate, ConCRM)
                Com.Parameters.AddWithValue("@SerialNo", Me.Txt_16DigitSerialNumber.Text)
                Com.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                Com.Parameters.AddWithValue("@SerialKeyCustID", CStr(Activation_Global_Variables.Demo_Customers_Serial_Key_Mst_Cust_ID))
                Dim DR As SqlDataReader
                DR = Com.ExecuteReader
                ' Same positional mapping as before: StartDate_Holder receives [Expiry Date] and
                ' ExpiryDate_Holder the shifted server now.
                Do While DR.Read
                    BaseDate_Holder = DR.Item(0)
                    EmailIdHolder = DR.Item(1)
                    UID_Holder = DR.Item(2)
                    StartDate_Holder = CDate(DR.Item(3))
                    ExpiryDate_Holder = CDate(DR.Item(4))
                    KeyID_Holder = DR.Item(5)
                    RowCount_Holder = DR.Item(5)
                Loop
                DR.Close()
            End Using


            ConCRM.Close()
        End Using


        ' Same two gates: the shifted server date must not pass the expiry date, and the local
        ' date must equal the shifted server date.
        If ExpiryDate_Holder.Date > StartDate_Holder.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            SystemDate = Now
            If SystemDate.Date <> ExpiryDate_Holder.Date Then
                MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If


        Dim DateParts As CurrentDate

        Dim Yahoo As String = Nothing
        Dim UUID As String = Nothing
        Dim Digit16 As String = Nothing
        Dim GSTID As String = Nothing

        Dim KLID As String = Nothing
        Dim LANG As String = Nothing
        Dim DPID As String = Nothing
        Dim USERID As String = Nothing
        Dim WID As String = Nothing
        Dim CompID As String = Nothing
        Dim FUID As String = Nothing
        Dim RFID As String = Nothing


        Try
            ' The same hardware identifiers are collected, each falling back to a single space
            ' when its probe throws.
            WID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress().Trim().ToString())

        Catch ex As Exception
            WID = " "
        End Try


        ' Keeping a separate subkey per module lets both modules be activated without overwriting
        ' each other's values.
        Dim SubKey As String = "WinCAAT\Java_GSC"
        Dim regKey As Microsoft.Win32.RegistryKey
        ' The hive choice by UserType is the same as in the SC Template path.
        If UserType = 0 Then
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = 1 Then
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        regKey = regKey.CreateSubKey(SubKey)
        Try
            CompID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
        Catch ex As Exception
            CompID = " "
        End Try
        regKey.SetValue("CompID", CompID)

        Try
            FUID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId().ToString())
        Catch ex As Exception
            FUID = " "
        End Try
        regKey.SetValue("FUID", FUID)


        Try
            RFID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString())
        Catch ex As Exception
            RFID = " "
        End Try
        regKey.SetValue("RFID", RFID)


        regKey.SetValue("WID", WID)


        ' The date parts again come from column 0, and a failure in this block leaves OFID, MFID
        ' and YFID unwritten.
        Try
            DateParts.Day = BaseDate_Holder.Day
            DateParts.Month = BaseDate_Holder.Month
            DateParts.Year = BaseDate_Holder.Year

            DateParts.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, DateParts.Day)
            DateParts.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, DateParts.Month)
            DateParts.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, DateParts.Year)


            regKey.SetValue("OFID", DateParts.Day)
            regKey.SetValue("MFID", DateParts.Month)
            regKey.SetValue("YFID", DateParts.Year)

        Catch ex As Exception

        End Try


        Yahoo = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, EmailIdHolder)
        regKey.SetValue("Yahoo", Yahoo)
        UUID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, UID_Holder)
        regKey.SetValue("UUID", UUID)
        Digit16 = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Me.Txt_16DigitSerialNumber.Text)

        regKey.SetValue("Digit16", Digit16)

        ' GSTID takes the place of SCTID as the encrypted module marker.
        GSTID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "GSTCAAT_Active")
        regKey.SetValue("GSTID", GSTID)

        KLID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KeyID_Holder)
        regKey.SetValue("KLID", KLID)
        Try
            ' LANG follows the same rule: a [Diff date] of zero or less stores today's local date,
            ' and a positive one stores the formatted expiry date.
            If CInt(RowCount_Holder) <= 0 Or RowCount_Holder = Nothing Then
                SystemDate = System.DateTime.Now
                SystemDate = SystemDate.AddDays(0)
                LANG = SystemDate.ToString("MM/dd/yyyy")
                LANG = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, LANG)
                regKey.SetValue("LANG", LANG)
            Else

                LANG = Update_Expiry_Date_to_One_Standard_Format_from_Server(StartDate_Holder.Date)

                LANG = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, LANG)
                regKey.SetValue("LANG", LANG)
            End If
        Catch ex As Exception

        End Try
        Try
            DPID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "DEMO")
            USERID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Me.Txt_ClientName.Text)
            regKey.SetValue("USERID", USERID)
            regKey.SetValue("DPID", DPID)

        Catch ex As Exception

        End Try
        regKey.Close()

        Dim SQLQ As String = Nothing

        ' Any insert failure is swallowed, leaving the registry values in place without a Java_GSC
        ' row.
        Try


            Using con = New OleDb.OleDbConnection(Activation_Global_Variables.GetConnectionStringTree())
                con.Open()

                ' The column order here must match the Parameters.Add order below, because the ?
                ' markers bind by position.
                SQLQ = "Insert Into [Java_GSC] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[GSTID]) values " &
                    "(?,?,?,?,?,?,?,?,?,?,?,?,?)"

                Using command2 = New OleDb.OleDbCommand(SQLQ, con)
                    command2.Parameters.AddWithValue("@CompID", CompID.ToString)
                    command2.Parameters.AddWithValue("@FUID", FUID.ToString)
                    command2.Parameters.AddWithValue("@RFID", RFID.ToString)
                    command2.Parameters.AddWithValue("@WID", WID.ToString)
                    command2.Parameters.AddWithValue("@UserId", USERID.ToString)
                    command2.Parameters.AddWithValue("@OFID", DateParts.Day.ToString)
                    command2.Parameters.AddWithValue("@MFID", DateParts.Month.ToString)
                    command2.Parameters.AddWithValue("@YFID", DateParts.Year.ToString)
                    command2.Parameters.AddWithValue("@Yahoo", Yahoo.ToString)
                    command2.Parameters.AddWithValue("@UUID", UUID.ToString)
                    command2.Parameters.AddWithValue("@KLID", If(KLID, ""))
                    command2.Parameters.AddWithValue("@Digit16", Digit16.ToString)
                    command2.Parameters.AddWithValue("@GSTID", If(GSTID, ""))

                    command2.ExecuteNonQuery()

                End Using

                con.Close()

            End Using
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
End Namespace
