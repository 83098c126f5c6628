' Activates either of two demo-licensed modules on this machine from a serial number held on the
' CRM SQL Server database. Each of the two methods reads one row for the typed serial, the
' customer ID and the key ID, and stops with a message if the licence has run out or the client
' clock disagrees with the server clock. Otherwise it encrypts hardware identifiers, date parts,
' the serial and the client name with EncryptJustMeBoth and gWinPwd. It writes them under a
' registry subkey of Software, closes the key, and then inserts the same values into a local OleDb
' table. The two methods differ only in the registry subkey, the table name, the active-marker
' value and its column.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activates the eCTemplate Pro module. It reads the licence row for the entered serial, checks
    ''' expiry and the client clock, writes the encrypted fields to Software\WinCAAT\Java_CEP, and
    ''' mirrors them into the Java_CEP table.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCTemplate_Pro()
        ' Each local below receives one column of the query by position. Several names do not
        ' match their column, so go by the reader index when changing them.
        Dim Demo_Cust_Level_Validated_date As Date
        Dim BelveNex_Email As String = Nothing
        Dim Demo_WebSite_Customer_BelveNex_Group_ID As String = Nothing
        Dim License_Expiry_Date As Date
        Dim Registred_Date As Date
        Dim Validated_or_Not As String = Nothing
        Dim String_QueryCust As String = Nothing
        Dim Demo_WebSite_Customer_No_of_Days_2_be_validated As String = Nothing
        ' Free_Training_Key must be "Training" or "Free Trial". Any other value leaves
        ' String_QueryCust as Nothing, and ExecuteReader then throws, with no handler in this
        ' method.
        If Free_Training_Key = "Training" Then
            ' "Training" computes the expiry as server now plus No_of_Days_License. The licence
            ' therefore counts from activation time, so with N = 30 the expiry is always 30 days
            ' ahead. Server now is GETDATE() shifted by Time_2_add_For_server minutes, and that
            ' value is concatenated into the SQL text rather than passed as a parameter.
            String_QueryCust = "select DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " & _
            ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE())) as [Expiry Date]," & _
            "DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," & _
            " datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))) as [Diff date] " & _
            " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        ElseIf Free_Training_Key = "Free Trial" Then
            ' "Free Trial" counts from the stored Registered_Date instead. A row registered on the
            ' 1st with N = 14 expires on the 15th, whenever activation happens. The [Diff date]
            ' column still spans server now to server now plus N, so it equals N in both branches.
            String_QueryCust = "select DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " & _
            ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date]," & _
            "DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," & _
            " datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))) as [Diff date] " & _
            " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        End If
        Using CRMConnection21 As New SqlConnection(CRM_Connection_String)
            CRMConnection21.Open()
            Using cmdCEPRo31 As New SqlCommand(String_QueryCust, CRMConnection21)
                ' The three parameters together select exactly one key row. The serial comes
                ' straight from the text box, and the two IDs come from form state set before this
                ' method runs.
                cmdCEPRo31.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                cmdCEPRo31.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                cmdCEPRo31.Parameters.AddWithValue("@KeyID", CStr(Demo_Customers_Serial_Key_Mst_Cust_ID))
                Dim readerCRMCust1 As SqlDataReader
                readerCRMCust1 = cmdCEPRo31.ExecuteReader()
                ' If several rows match, the last one wins. If none match, every Date local keeps
                ' its default value. The client-clock check below then fails and the method exits
                ' with the system-date message.
                While readerCRMCust1.Read
                    ' Column 0 is the offset server time. Its day, month and year are later stored
                    ' separately as OFID, MFID and YFID.
                    Demo_Cust_Level_Validated_date = CDate(readerCRMCust1(0))
                    ' Column 1 is SerialNo_NumericKey, despite the variable name. It is later
                    ' stored encrypted under "Yahoo".
                    BelveNex_Email = CStr(readerCRMCust1(1))
                    ' Column 2 is No_of_Days_License. It is later stored encrypted under "UUID".
                    Demo_WebSite_Customer_BelveNex_Group_ID = CStr(readerCRMCust1(2))
                    ' Column 3 is the [Expiry Date], not a registration date. Column 4 is the
                    ' offset server time again.
                    Registred_Date = CDate(readerCRMCust1(3))
                    License_Expiry_Date = CDate(readerCRMCust1(4))
                    ' Column 5 is [Diff date], the licence length in days. It is copied twice
                    ' because Validated_or_Not is overwritten with its encrypted form before the
                    ' plain number is tested for the LANG value.
                    Validated_or_Not = CStr(readerCRMCust1(5))
                    Demo_WebSite_Customer_No_of_Days_2_be_validated = CStr(readerCRMCust1(5))
                End While
                readerCRMCust1.Close()
            End Using
            CRMConnection21.Close()
        End Using
        ' This compares server now (column 4) with the expiry (column 3). The licence is rejected
        ' only when the server date is strictly later than the expiry date, so activation on the
        ' expiry day itself still passes.
        If License_Expiry_Date.Date > Registred_Date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Format_Conversion As CurrentDate
        Dim Today_System_Date_on_Client As Date
        ' The client clock must show the same calendar date as the server-adjusted clock. A client
        ' set even one day off is refused before anything is written.
        Today_System_Date_on_Client = Now
        If Today_System_Date_on_Client.Date <> License_Expiry_Date.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim KeyHold16Digit As String = Nothing
        Dim KeyHoldAID As String = Nothing
        Dim KeyHoldUserID As String = Nothing
        Dim RegistredWID As String
        ' Each hardware lookup is wrapped separately. A failing lookup stores a single space
        ' instead of aborting, so activation proceeds with a fixed placeholder for that
        ' identifier.
        Try
            RegistredWID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim().ToString())
        Catch exp As Exception
            RegistredWID = " "
        End Try
        Dim KeyHold As String = "WinCAAT\" + "Java_CEP"
        Dim regKey As Microsoft.Win32.RegistryKey
        ' UserType 0 writes under HKEY_CURRENT_USER and 1 under HKEY_LOCAL_MACHINE.
        ' HKEY_LOCAL_MACHINE usually needs elevated rights. Any other UserType leaves regKey as
        ' Nothing, and CreateSubKey then throws.
        If UserType = 0 Then
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = 1 Then
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        ' CreateSubKey opens WinCAAT\Java_CEP if it exists or creates it, and returns it writable.
        ' Values are then overwritten one by one.
        regKey = regKey.CreateSubKey(KeyHold)
        Dim Registred_CompID As String
        Try
            Registred_CompID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim().ToString)
        Catch exp As Exception
            Registred_CompID = " "
        End Try
        regKey.SetValue("CompID", Registred_CompID)
        Dim Registred_FUID As String
        Try
            Registred_FUID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString())
        Catch exp As Exception
            Registred_FUID = " "
        End Try
        regKey.SetValue("FUID", Registred_FUID)
        Dim Registred_RFID As String
        Try
            Registred_RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch exp As Exception
            Registred_RFID = " "
        End Try
        regKey.SetValue("RFID", Registred_RFID)
        regKey.SetValue("WID", RegistredWID)
        ' If encrypting a date part throws, the remaining parts stay unset. Their ToString calls
        ' in the later insert then throw, and that whole insert is skipped.
        Try
            Format_Conversion.Day = CStr(Demo_Cust_Level_Validated_date.Day)
            Format_Conversion.Month = CStr(Demo_Cust_Level_Validated_date.Month)
            Format_Conversion.Year = CStr(Demo_Cust_Level_Validated_date.Year)
            Format_Conversion.Day = EncryptJustMeBoth(gWinPwd, Format_Conversion.Day)
            Format_Conversion.Month = EncryptJustMeBoth(gWinPwd, Format_Conversion.Month)
            Format_Conversion.Year = EncryptJustMeBoth(gWinPwd, Format_Conversion.Year)
            regKey.SetValue("OFID", Format_Conversion.Day)
            regKey.SetValue("MFID", Format_Conversion.Month)
            regKey.SetValue("YFID", Format_Conversion.Year)
        Catch exp As Exception
        End Try

        ' These writes are not guarded. An exception from EncryptJustMeBoth here leaves the
        ' registry key partly written and propagates out of the method.
        Dim KeyHold_Mail_id As String
        KeyHold_Mail_id = EncryptJustMeBoth(gWinPwd, BelveNex_Email)
        regKey.SetValue("Yahoo", KeyHold_Mail_id)
        Dim KeyHoldGroupID As String
        KeyHoldGroupID = EncryptJustMeBoth(gWinPwd, Demo_WebSite_Customer_BelveNex_Group_ID)
        regKey.SetValue("UUID", KeyHoldGroupID)
        KeyHold16Digit = EncryptJustMeBoth(gWinPwd, Txt_16DigitSerialNumber.Text)
        regKey.SetValue("Digit16", KeyHold16Digit)
        ' This fixed marker, encrypted, flags eCTemplate Pro as active, and it is the only value
        ' that differs from the TCTemplate Pro path apart from the key and table names.
        KeyHoldAID = EncryptJustMeBoth(gWinPwd, "eCTemplatePro_Active")
        regKey.SetValue("eCTPAID", KeyHoldAID)
        Validated_or_Not = EncryptJustMeBoth(gWinPwd, Validated_or_Not)
        regKey.SetValue("KLID", Validated_or_Not)
        ' Any exception in this block, such as CInt on non-numeric text, is swallowed, and LANG is
        ' simply not written.
        Try
            ' The licence length is tested on the plain copy taken before encryption. Comparing a
            ' string with Nothing in Visual Basic is also true for an empty string. Or evaluates
            ' both sides, so CInt always runs.
            If CInt(Demo_WebSite_Customer_No_of_Days_2_be_validated) <= 0 Or Demo_WebSite_Customer_No_of_Days_2_be_validated = Nothing Then
                Dim Key_Expiry_Date As String
                Dim Now_sys_Date As Date
                Now_sys_Date = DateTime.Now
                ' Adding zero days leaves the date unchanged. A non-positive length therefore
                ' stores today's client date as MM/dd/yyyy, making LANG equal the activation day.
                Now_sys_Date = Now_sys_Date.AddDays(0)
                Key_Expiry_Date = Now_sys_Date.ToString("MM/dd/yyyy")
                Key_Expiry_Date = EncryptJustMeBoth(gWinPwd, Key_Expiry_Date)
                regKey.SetValue("LANG", Key_Expiry_Date)
            Else
                Dim Key_Expiry_Date As String
                ' For a positive length, the server expiry date (column 3) is reformatted by the
                ' shared helper before encryption. With N = 30 on a Training key, this is
                ' activation day plus 30.
                Key_Expiry_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Registred_Date.Date)
                Key_Expiry_Date = EncryptJustMeBoth(gWinPwd, Key_Expiry_Date)
                regKey.SetValue("LANG", Key_Expiry_Date)
            End If
        Catch exp As Exception
        End Try

        ' The device marker is the fixed text "DEMO". The user ID is the name typed in
        ' Txt_ClientName.
        Try
            Dim KeyHoldDevice_ID As String
            KeyHoldDevice_ID = EncryptJustMeBoth(gWinPwd, "DEMO")
            KeyHoldUserID = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            regKey.SetValue("USERID", KeyHoldUserID)
            regKey.SetValue("DPID", KeyHoldDevice_ID)
        Catch exp As Exception

        End Try
        ' The registry key is closed before the database insert, so a failure in the insert never
        ' leaves the key open.
        regKey.Close()
        Dim Query_MySQL As String
        Query_MySQL = Nothing
        Try
            ' The same encrypted values are mirrored into the local database named by
            ' GetConnectionStringTree. Any exception, including a ToString on a value left
            ' Nothing, ends the insert silently.
            Using conn As New OleDbConnection(GetConnectionStringTree())
                conn.Open()
                ' OleDb binds "?" placeholders by position and ignores parameter names. The
                ' AddWithValue calls below must stay in exactly this column order.
                Query_MySQL = "Insert Into [Java_CEP] ([CompID],[FUID],[RFID],[WID]," &
                            "[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID]," &
                            "[Digit16],[eCTPAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Using cmd As New OleDbCommand(Query_MySQL, conn)
                    cmd.Parameters.AddWithValue("@CompID", Registred_CompID.ToString())
                    cmd.Parameters.AddWithValue("@FUID", Registred_FUID.ToString())
                    cmd.Parameters.AddWithValue("@RFID", Registred_RFID.ToString())
                    cmd.Parameters.AddWithValue("@WID", RegistredWID.ToString())
                    cmd.Parameters.AddWithValue("@UserId", KeyHoldUserID.ToString())
                    cmd.Parameters.AddWithValue("@OFID", Format_Conversion.Day.ToString())
                    cmd.Parameters.AddWithValue("@MFID", Format_Conversion.Month.ToString())
                    cmd.Parameters.AddWithValue("@YFID", Format_Conversion.Year.ToString())
                    cmd.Parameters.AddWithValue("@Yahoo", KeyHold_Mail_id.ToString())
                    cmd.Parameters.AddWithValue("@UUID", KeyHoldGroupID.ToString())
                    ' KLID and eCTPAID fall back to an empty string, whereas the other values use
                    ' ToString and throw if they are Nothing.
                    cmd.Parameters.AddWithValue("@KLID", If(Validated_or_Not, String.Empty))
                    cmd.Parameters.AddWithValue("@Digit16", KeyHold16Digit.ToString())
                    cmd.Parameters.AddWithValue("@eCTPAID", If(KeyHoldAID, String.Empty))
                    cmd.ExecuteNonQuery()
                End Using
                conn.Close()
            End Using
        Catch exp As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Activates the TCTemplate Pro module by the same steps as the eCTemplate Pro method. It uses
    ''' the registry subkey Java_CTP, the table Java_CTP and the marker "TCTemplatePro_Active" under
    ''' TCTPAID.
    ''' </summary>
    Private Sub Activate_Particular_Module_TCTemplate_Pro()
        Dim Demo_Cust_Level_Validated_date As Date
        Dim BelveNex_Email As String = Nothing
        Dim Demo_WebSite_Customer_BelveNex_Group_ID As String = Nothing
        Dim License_Expiry_Date As Date
        Dim Registred_Date As Date
        Dim Validated_or_Not As String = Nothing
        Dim String_QueryCust As String = Nothing
        Dim Demo_WebSite_Customer_No_of_Days_2_be_validated As String = Nothing
        ' The query branches match the eCTemplate Pro method exactly. "Training" counts from
        ' server now, "Free Trial" counts from Registered_Date, and any other key type leaves the
        ' command text Nothing.
        If Free_Training_Key = "Training" Then
            String_QueryCust = "select DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " & _
            ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE())) as [Expiry Date]," & _
            "DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," & _
            " datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))) as [Diff date] " & _
            " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        ElseIf Free_Training_Key = "Free Trial" Then
            String_QueryCust = "select DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " & _
            ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date]," & _
            "DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," & _
            " datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))) as [Diff date] " & _
            " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        End If

        ' This reads the licence row by serial, customer ID and key ID. The reader columns map to
        ' the locals by position, as in the first method, and the last matching row wins.
        Using CRMConnection21 As New SqlConnection(CRM_Connection_String)
            CRMConnection21.Open()
            Using cmdCEPRo31 As New SqlCommand(String_QueryCust, CRMConnection21)
                cmdCEPRo31.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                cmdCEPRo31.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                cmdCEPRo31.Parameters.AddWithValue("@KeyID", CStr(Demo_Customers_Serial_Key_Mst_Cust_ID))
                Dim readerCRMCust1 As SqlDataReader
                readerCRMCust1 = cmdCEPRo31.ExecuteReader()
                While readerCRMCust1.Read
                    Demo_Cust_Level_Validated_date = CDate(readerCRMCust1(0))
                    BelveNex_Email = CStr(readerCRMCust1(1))
                    Demo_WebSite_Customer_BelveNex_Group_ID = CStr(readerCRMCust1(2))
                    Registred_Date = CDate(readerCRMCust1(3))
                    License_Expiry_Date = CDate(readerCRMCust1(4))
                    Validated_or_Not = CStr(readerCRMCust1(5))
                    Demo_WebSite_Customer_No_of_Days_2_be_validated = CStr(readerCRMCust1(5))
                End While
                readerCRMCust1.Close()
            End Using
            CRMConnection21.Close()
        End Using
        ' Column 4 (server now) is compared with column 3 (expiry). Expiry day itself still
        ' passes, but any later server date stops activation.
        If License_Expiry_Date.Date > Registred_Date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Format_Conversion As CurrentDate
        Dim Today_System_Date_on_Client As Date
        Today_System_Date_on_Client = Now
        ' The client date must equal the server-adjusted date exactly. A missing row also fails
        ' here, because the dates are left at their default value.
        If Today_System_Date_on_Client.Date <> License_Expiry_Date.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim KeyHold16Digit As String = Nothing
        Dim KeyHoldAID As String = Nothing
        Dim KeyHoldUserID As String = Nothing
        Dim RegistredWID As String
        Try
            RegistredWID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim().ToString())
        Catch exp As Exception
            RegistredWID = " "
        End Try
        ' Only this subkey name separates the TCTemplate Pro registry values from eCTemplate Pro,
        ' which are written to Java_CEP.
        Dim KeyHold As String = "WinCAAT\" + "Java_CTP"
        Dim regKey As Microsoft.Win32.RegistryKey
        ' UserType selects the hive as before. A value other than 0 or 1 leaves regKey Nothing,
        ' and the next line throws.
        If UserType = 0 Then
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = 1 Then
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        regKey = regKey.CreateSubKey(KeyHold)
        Dim Registred_CompID As String
        Try
            Registred_CompID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim().ToString())
        Catch exp As Exception
            Registred_CompID = " "
        End Try
        regKey.SetValue("CompID", Registred_CompID)
        Dim Registred_FUID As String
        Try
            Registred_FUID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString())
        Catch exp As Exception
            Registred_FUID = " "
        End Try
        regKey.SetValue("FUID", Registred_FUID)
        Dim Registred_RFID As String
        ' The volume serial of drive C is encrypted. On failure it falls back to a single space,
        ' like the other hardware identifiers.
        Try
            Registred_RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch exp As Exception
            Registred_RFID = " "
        End Try
        regKey.SetValue("RFID", Registred_RFID)
        regKey.SetValue("WID", RegistredWID)
        ' The offset server date is split into three encrypted parts. A failure part way through
        ' leaves the later fields unset and causes the database insert to be skipped.
        Try
            Format_Conversion.Day = CStr(Demo_Cust_Level_Validated_date.Day)
            Format_Conversion.Month = CStr(Demo_Cust_Level_Validated_date.Month)
            Format_Conversion.Year = CStr(Demo_Cust_Level_Validated_date.Year)
            Format_Conversion.Day = EncryptJustMeBoth(gWinPwd, Format_Conversion.Day)
            Format_Conversion.Month = EncryptJustMeBoth(gWinPwd, Format_Conversion.Month)
            Format_Conversion.Year = EncryptJustMeBoth(gWinPwd, Format_Conversion.Year)
            regKey.SetValue("OFID", Format_Conversion.Day)
            regKey.SetValue("MFID", Format_Conversion.Month)
            regKey.SetValue("YFID", Format_Conversion.Year)
        Catch exp As Exception
        End Try

        Dim KeyHold_Mail_id As String
        KeyHold_Mail_id = EncryptJustMeBoth(gWinPwd, BelveNex_Email)
        regKey.SetValue("Yahoo", KeyHold_Mail_id)
        Dim KeyHoldGroupID As String
        KeyHoldGroupID = EncryptJustMeBoth(gWinPwd, Demo_WebSite_Customer_BelveNex_Group_ID)
        regKey.SetValue("UUID", KeyHoldGroupID)
        KeyHold16Digit = EncryptJustMeBoth(gWinPwd, Txt_16DigitSerialNumber.Text)
        regKey.SetValue("Digit16", KeyHold16Digit)
        ' This marker, encrypted, is stored under TCTPAID rather than eCTPAID, identifying which
        ' module this activation unlocked.
        KeyHoldAID = EncryptJustMeBoth(gWinPwd, "TCTemplatePro_Active")
        regKey.SetValue("TCTPAID", KeyHoldAID)
        ' After this line Validated_or_Not holds ciphertext. The day count used for LANG therefore
        ' comes from the separate plain copy.
        Validated_or_Not = EncryptJustMeBoth(gWinPwd, Validated_or_Not)
        regKey.SetValue("KLID", Validated_or_Not)
        ' A non-positive or empty day count stores today's client date as LANG. Otherwise the
        ' server expiry date is reformatted and stored. Any exception skips LANG entirely.
        Try
            If CInt(Demo_WebSite_Customer_No_of_Days_2_be_validated) <= 0 Or Demo_WebSite_Customer_No_of_Days_2_be_validated = Nothing Then
                Dim Key_Expiry_Date As String
                Dim Now_sys_Date As Date
                Now_sys_Date = DateTime.Now
                Now_sys_Date = Now_sys_Date.AddDays(0)
                Key_Expiry_Date = Now_sys_Date.ToString("MM/dd/yyyy")
                Key_Expiry_Date = EncryptJustMeBoth(gWinPwd, Key_Expiry_Date)
                regKey.SetValue("LANG", Key_Expiry_Date)
            Else
                Dim Key_Expiry_Date As String
                Key_Expiry_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Registred_Date.Date)
                Key_Expiry_Date = EncryptJustMeBoth(gWinPwd, Key_Expiry_Date)
                regKey.SetValue("LANG", Key_Expiry_Date)
            End If
        Catch exp As Exception
        End Try

        ' The user and device values are written last. If this block fails, KeyHoldUserID stays
        ' Nothing and the insert below is abandoned.
        Try
            Dim KeyHoldDevice_ID As String
            KeyHoldDevice_ID = EncryptJustMeBoth(gWinPwd, "DEMO")
            KeyHoldUserID = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            regKey.SetValue("USERID", KeyHoldUserID)
            regKey.SetValue("DPID", KeyHoldDevice_ID)
        Catch exp As Exception

        End Try
        ' Closing before the insert means registry activation is already complete even when the
        ' local table write fails.
        regKey.Close()
        Dim Query_MySQL As String
        Query_MySQL = Nothing
        Try
            Using conn As New OleDbConnection(GetConnectionStringTree())
                conn.Open()
                ' The target is the Java_CTP table with the TCTPAID column. The thirteen
                ' positional placeholders must line up with the thirteen AddWithValue calls in
                ' order.
                Query_MySQL = "Insert Into [Java_CTP] ([CompID],[FUID],[RFID],[WID]," &
                            "[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID]," &
                            "[Digit16],[TCTPAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Using cmd As New OleDbCommand(Query_MySQL, conn)
                    cmd.Parameters.AddWithValue("@CompID", Registred_CompID.ToString())
                    cmd.Parameters.AddWithValue("@FUID", Registred_FUID.ToString())
                    cmd.Parameters.AddWithValue("@RFID", Registred_RFID.ToString())
                    cmd.Parameters.AddWithValue("@WID", RegistredWID.ToString())
                    cmd.Parameters.AddWithValue("@UserId", KeyHoldUserID.ToString())
                    cmd.Parameters.AddWithValue("@OFID", Format_Conversion.Day.ToString())
                    cmd.Parameters.AddWithValue("@MFID", Format_Conversion.Month.ToString())
                    cmd.Parameters.AddWithValue("@YFID", Format_Conversion.Year.ToString())
                    cmd.Parameters.AddWithValue("@Yahoo", KeyHold_Mail_id.ToString())
                    cmd.Parameters.AddWithValue("@UUID", KeyHoldGroupID.ToString())
                    cmd.Parameters.AddWithValue("@KLID", If(Validated_or_Not, String.Empty))
                    cmd.Parameters.AddWithValue("@Digit16", KeyHold16Digit.ToString())
                    ' As with KLID, a Nothing marker becomes an empty string rather than throwing.
                    cmd.Parameters.AddWithValue("@TCTPAID", If(KeyHoldAID, String.Empty))
                    cmd.ExecuteNonQuery()
                End Using
                conn.Close()
            End Using
        Catch exp As Exception
        End Try

    End Sub
End Class
End Namespace
