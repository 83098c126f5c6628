' Activates one licensed module on this machine after checking the serial key against the CRM SQL
' Server database, with one routine for TCAAT and one for eCTemplate that follow the same steps.
' Each routine looks up the key row that matches the serial typed in Txt_16DigitSerialNumber, the
' customer id in EmailID_Holder_CustID and the key id held in Activation_Global_Variables. It
' stops if the server date is past the expiry, or if the local date is not the server's date.
' Otherwise it encrypts hardware identifiers, key data, a module marker and the expiry with
' gWinPwd through EncryptJustMeBoth, and writes them under Software\WinCAAT in the registry hive
' that UserType picks. It then inserts most of the same values into a local OleDb table.
' Free_Training_Key must already be "Training" or "Free Trial", and UserType must be "0" or "1",
' before either routine runs.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Runtime.Remoting.Contexts
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports WINCER_PF

Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activates the TCAAT module: validates the serial against the server, then stores encrypted
    ''' hardware, key and expiry values in Software\WinCAAT\Java_T and in the Java_T table; several
    ''' steps after the checks catch and discard exceptions, so the user sees no error from them.
    ''' </summary>
    Private Sub Activate_Particular_Module_TCAAT()
        Dim Product_Expiry_Date As Date


        Dim Serial_No As String = Nothing
        Dim No_Of_Licences As String = Nothing

        Dim ICD_keyVal As String = Nothing

        Dim Expiry_Date As Date
        ' Despite its type, this holds column 4, the server's shifted current time, which is
        ' compared with both the expiry and the local date below.
        Dim No_Of_Days As Date
        Dim SerialNumbers_Key As String = Nothing
        Dim query1 As String = Nothing
        Dim CreateNewUser As String = Nothing
        Dim Unique_User_ID As String = Nothing
        Dim Diff_Days As String = Nothing
        Dim License_Expiry As String
        ' Both queries select the same six columns: 0 and 4 are the server's GETDATE() shifted by
        ' Time_2_add_For_server minutes, 1 is the numeric serial key, 2 is No_of_Days_License, 3
        ' is the expiry and 5 is a day count. They differ only in column 3. If Free_Training_Key
        ' is neither value, query1 stays Nothing and the command has no text to run.
        If Activation_Global_Variables.Free_Training_Key = "Training" Then

            ' Time_2_add_For_server is concatenated into the SQL text as a number of minutes,
            ' while the key values are bound as parameters. Column 5 is datediff in days from the
            ' shifted now to that same time plus No_of_Days_License, so it equals the licence
            ' days: 30 gives 30, and 0 gives 0.
            query1 = "select DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License ,DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE())) as [Expiry Date],DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()), datediff (d, DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()))) as [Diff date]  from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        ElseIf Activation_Global_Variables.Free_Training_Key = "Free Trial" Then

            ' Free Trial counts the licence days from Registered_Date instead of from now: a 30
            ' day key registered 20 days ago expires 10 days from now, while one registered 40
            ' days ago has column 3 before column 4 and trips the expiry check below.
            query1 = "select DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License ,DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date],DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()), datediff (d, DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()))) as [Diff date]  from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        End If
        Using Connection = New SqlClient.SqlConnection(CRM_Connection_String)

            Connection.Open()
            Using Command = New SqlClient.SqlCommand(query1, Connection)
                ' All three filters must match; if several rows match, the loop keeps the last
                ' row's values.
                Command.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                Command.Parameters.AddWithValue("@CustID", CStr(Me.EmailID_Holder_CustID))
                Command.Parameters.AddWithValue("@KeyID", CStr(Activation_Global_Variables.Demo_Customers_Serial_Key_Mst_Cust_ID))
                ' With no row, every Date local stays at Date.MinValue and the strings stay
                ' Nothing, so the expiry check passes but the system-date check fails and the
                ' method exits there.
                Dim reader = Command.ExecuteReader()
                Do While (reader.Read())
                    ' Its day, month and year are what later go to OFID, MFID and YFID.
                    Product_Expiry_Date = reader(0)

                    SerialNumbers_Key = reader(1)

                    No_Of_Licences = reader(2)

                    Expiry_Date = reader(3)

                    No_Of_Days = reader(4)

                    ' ICD_keyVal and Diff_Days both come from column 5, the licence day count.
                    ICD_keyVal = reader(5)

                    Diff_Days = reader(5).ToString

                Loop

                reader.Close()
            End Using

            Connection.Close()
        End Using

        ' Compares calendar dates only, so the key still passes on its expiry day itself. In
        ' Training mode column 3 is never earlier than column 4 unless No_of_Days_License is
        ' negative.
        If No_Of_Days.Date > Expiry_Date.Date Then
            processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim C_D As Date
        C_D = Now()
        ' Requires the local calendar date to equal the server's shifted date. A machine clock one
        ' day off, or a shift that puts the server on the other side of midnight from local time,
        ' stops activation here, before anything is written.
        If C_D.Date <> No_Of_Days.Date Then
            processThread.Close()
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If

        Dim NewDateTime As Date = C_D
        Dim NewDate As CurrentDate
        Dim NewSeriaKeyNum As String = Nothing
        Dim NewTM As String = Nothing
        Dim UserID As String = Nothing
        Try
            ' Any failure in reading or encrypting the MAC address stores a single space instead,
            ' the same fallback used for the other hardware values, so each registry value still
            ' gets written.
            CreateNewUser = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception
            CreateNewUser = " "
        End Try
        Dim onput As String = "WinCAAT\Java_T"
        Dim Java_T_Key As RegistryKey

        ' "0" writes under HKEY_CURRENT_USER and "1" under HKEY_LOCAL_MACHINE, which normally
        ' needs administrator rights. Any other value leaves Java_T_Key Nothing, and the
        ' CreateSubKey call below throws.
        If UserType = "0" Then

            Java_T_Key = Registry.CurrentUser.OpenSubKey("Software", True)

        ElseIf UserType = "1" Then

            Java_T_Key = Registry.LocalMachine.OpenSubKey("Software", True)

        End If

        ' CreateSubKey opens the WinCAAT\Java_T path if it exists or creates it, writable, so a
        ' repeated activation overwrites the same value names.
        Java_T_Key = Java_T_Key.CreateSubKey(onput)
        Dim C_D_ As String
        Try
            C_D_ = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
        Catch ex As Exception
            C_D_ = " "
        End Try

        ' CompID is the motherboard id, FUID the processor id and RFID the volume serial of drive
        ' C only, each encrypted with gWinPwd.
        Java_T_Key.SetValue("CompID", C_D_)
        Dim m_p_Id As String

        Try
            m_p_Id = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId.ToString)
        Catch ex As Exception
            m_p_Id = " "
        End Try
        Java_T_Key.SetValue("FUID", m_p_Id)

        Dim C_Volume As String
        Try
            C_Volume = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            C_Volume = " "
        End Try
        Java_T_Key.SetValue("RFID", C_Volume)

        Java_T_Key.SetValue("WID", (CreateNewUser))


        Try
            ' CStr gives no leading zeros, so day 5 becomes "5" before encryption. If anything in
            ' this block throws, the parts not yet set stay Nothing, and the registry keeps only
            ' the date values already written.
            NewDate.Day = CStr(Product_Expiry_Date.Day)
            NewDate.Month = CStr(Product_Expiry_Date.Month)
            NewDate.Year = CStr(Product_Expiry_Date.Year)

            NewDate.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, NewDate.Day)
            NewDate.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, NewDate.Month)
            NewDate.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, NewDate.Year)


            Java_T_Key.SetValue("OFID", NewDate.Day)
            Java_T_Key.SetValue("MFID", NewDate.Month)
            Java_T_Key.SetValue("YFID", NewDate.Year)

        Catch ex As Exception
        End Try


        Dim People_First_II_Yahoo_ As String
        Dim People_Second_II_UUID As String

        ' This write and those through KLID are outside any Try, so an exception from
        ' EncryptJustMeBoth or SetValue here ends the method before LANG, DPID or the table row
        ' are written.
        People_First_II_Yahoo_ = EncryptJustMeBoth(gWinPwd, SerialNumbers_Key)
        Java_T_Key.SetValue("Yahoo", People_First_II_Yahoo_)

        ' UUID holds column 2, the licence day count, in encrypted form.
        People_Second_II_UUID = EncryptJustMeBoth(gWinPwd, No_Of_Licences)
        Java_T_Key.SetValue("UUID", People_Second_II_UUID)

        ' Digit16 stores the serial exactly as typed, while the server's numeric key from column 1
        ' went to Yahoo.
        NewSeriaKeyNum = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_16DigitSerialNumber.Text)

        Java_T_Key.SetValue("Digit16", NewSeriaKeyNum)

        ' TMAID holds the encrypted fixed text "TCAAT_Active" as this module's marker.
        NewTM = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "TCAAT_Active")

        Java_T_Key.SetValue("TMAID", NewTM)

        ICD_keyVal = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, ICD_keyVal)

        ' KLID holds the encrypted day count from column 5, the same number that Diff_Days tests
        ' below.
        Java_T_Key.SetValue("KLID", ICD_keyVal)

        Try
            Dim NewDateTime1 As Date
            ' A day count of zero or less stores today's local date as the expiry. Otherwise the
            ' server's column 3 date is passed to
            ' Update_Expiry_Date_to_One_Standard_Format_from_Server. Or evaluates both sides, so
            ' text that CInt cannot convert throws; the exception is caught and LANG is not
            ' written.
            If CInt(Diff_Days) <= 0 Or Diff_Days = Nothing Then
                NewDateTime1 = Date.Now
                NewDateTime = NewDateTime1.AddDays(0)

                ' In a custom format, "/" is replaced by the current culture's date separator, so
                ' the stored text follows the machine's regional settings.
                License_Expiry = NewDateTime.ToString("MM/dd/yyyy")
                License_Expiry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, License_Expiry)
                Java_T_Key.SetValue("LANG", License_Expiry)
            Else
                License_Expiry = Update_Expiry_Date_to_One_Standard_Format_from_Server(Expiry_Date.Date)

                License_Expiry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, License_Expiry)
                Java_T_Key.SetValue("LANG", License_Expiry)

            End If


        Catch ex As Exception
        End Try

        Dim Demo_Particular_ID As String = Nothing

        Try
            ' DPID stores the encrypted text "DEMO" for this module, and USERID stores the
            ' encrypted client name from Txt_ClientName.
            Demo_Particular_ID = EncryptJustMeBoth(gWinPwd, "DEMO")
            UserID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_ClientName.Text)

            Java_T_Key.SetValue("USERID", UserID)
            Java_T_Key.SetValue("DPID", Demo_Particular_ID)
        Catch ex As Exception
        End Try

        ' The registry key is closed before the database step, so a failed insert leaves every
        ' registry value already written in place.
        Java_T_Key.Close()


        Dim query As String = Nothing

        Try

            ' Mirrors the values as one new row in Java_T, reached through
            ' GetConnectionStringTree. LANG and DPID are not part of the row, and each activation
            ' adds a row without removing earlier ones.
            Using databaseConnection As New OleDbConnection(Activation_Global_Variables.GetConnectionStringTree)
                databaseConnection.Open()


                ' OleDb binds "?" placeholders by position and ignores parameter names, so the Add
                ' calls below must stay in the same order as this column list.
                query = "Insert Into [Java_T] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TMAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                Using databaseCommand As New OleDbCommand(query, databaseConnection)
                    databaseCommand.Parameters.AddWithValue("@CompID", C_D_.ToString)
                    databaseCommand.Parameters.AddWithValue("@FUID", m_p_Id.ToString)
                    databaseCommand.Parameters.AddWithValue("@RFID", C_Volume.ToString)
                    databaseCommand.Parameters.AddWithValue("@WID", CreateNewUser.ToString)
                    databaseCommand.Parameters.AddWithValue("@UserId", UserID.ToString)
                    databaseCommand.Parameters.AddWithValue("@OFID", NewDate.Day.ToString)
                    databaseCommand.Parameters.AddWithValue("@MFID", NewDate.Month.ToString)
                    databaseCommand.Parameters.AddWithValue("@YFID", NewDate.Year.ToString)
                    databaseCommand.Parameters.AddWithValue("@Yahoo", People_First_II_Yahoo_.ToString)
                    databaseCommand.Parameters.AddWithValue("@UUID", People_Second_II_UUID.ToString)
                    ' KLID and TMAID fall back to an empty string when Nothing. The other values
                    ' call ToString, so a Nothing among them throws, the outer Catch takes it, and
                    ' no row is inserted.
                    databaseCommand.Parameters.AddWithValue("@KLID", If(ICD_keyVal, ""))
                    databaseCommand.Parameters.AddWithValue("@Digit16", NewSeriaKeyNum.ToString)
                    databaseCommand.Parameters.AddWithValue("@TMAID", If(NewTM, ""))
                    databaseCommand.ExecuteNonQuery()
                End Using

                databaseConnection.Close()
            End Using
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Activates the eCTemplate module with the same lookup, checks and storage steps as the TCAAT
    ''' routine. It writes under Software\WinCAAT\Java_CE and to the Java_CE table, uses eCTAID as
    ''' the module marker and stores "PAID" as DPID.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCTemplate()
        Dim Product_Expiry_Date As Date


        Dim Serial_No As String = Nothing
        Dim No_Of_Licences As String = Nothing



        Dim Expiry_Date As Date
        Dim No_Of_Days As Date
        Dim SerialNumbers_Key As String = Nothing
        Dim query1 As String = Nothing
        Dim CreateNewUser As String = Nothing
        Dim Unique_User_ID As String = Nothing
        Dim Diff_Days As String = Nothing
        Dim ICD_keyVal As String = Nothing
        Dim License_Expiry As String
        If Activation_Global_Variables.Free_Training_Key = "Training" Then

            query1 = "select DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License ,DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE())) as [Expiry Date],DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()), datediff (d, DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()))) as [Diff date]  from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        ElseIf Activation_Global_Variables.Free_Training_Key = "Free Trial" Then

            query1 = "select DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License ,DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date],DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()), datediff (d, DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," + CStr(Activation_Global_Variables.Time_2_add_For_server) + ",GETDATE()))) as [Diff date]  from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        End If
        Using Connection = New SqlClient.SqlConnection(CRM_Connection_String)

            Connection.Open()
            Using Command = New SqlClient.SqlCommand(query1, Connection)
                Command.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                Command.Parameters.AddWithValue("@CustID", CStr(Me.EmailID_Holder_CustID))
                Command.Parameters.AddWithValue("@KeyID", CStr(Activation_Global_Variables.Demo_Customers_Serial_Key_Mst_Cust_ID))
                Dim reader = Command.ExecuteReader()
                Do While (reader.Read())
                    Product_Expiry_Date = reader(0)

                    SerialNumbers_Key = reader(1)

                    No_Of_Licences = reader(2)

                    Expiry_Date = reader(3)

                    No_Of_Days = reader(4)

                    ICD_keyVal = reader(5)

                    ' Unlike the TCAAT routine, this assigns the column without ToString and
                    ' relies on implicit conversion to String.
                    Diff_Days = reader(5)


                Loop

                reader.Close()
            End Using

            Connection.Close()
        End Using

        ' Both checks exit after closing processThread and showing a message, before any registry
        ' or table write.
        If No_Of_Days.Date > Expiry_Date.Date Then
            processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim C_D As Date
        C_D = Now()
        If C_D.Date <> No_Of_Days.Date Then
            processThread.Close()
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If

        Dim NewDateTime As Date = C_D
        Dim NewDate As CurrentDate

        Dim NewSeriaKeyNum As String = Nothing
        Dim NeweCT As String = Nothing
        Dim UserID As String = Nothing
        Try
            CreateNewUser = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception
            CreateNewUser = " "
        End Try
        ' Java_CE sits beside Java_T under the same hive, so each module's activation values are
        ' kept and overwritten separately.
        Dim onput As String = "WinCAAT\Java_CE"
        Dim Java_CE_Key As RegistryKey

        If UserType = "0" Then

            Java_CE_Key = Registry.CurrentUser.OpenSubKey("Software", True)

        ElseIf UserType = "1" Then

            Java_CE_Key = Registry.LocalMachine.OpenSubKey("Software", True)

        End If

        Java_CE_Key = Java_CE_Key.CreateSubKey(onput)
        Dim C_D_ As String
        Try
            C_D_ = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
        Catch ex As Exception
            C_D_ = " "
        End Try

        Java_CE_Key.SetValue("CompID", C_D_)
        Dim m_p_Id As String

        Try
            m_p_Id = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId.ToString)
        Catch ex As Exception
            m_p_Id = " "
        End Try
        Java_CE_Key.SetValue("FUID", m_p_Id)

        Dim C_Volume As String
        Try
            C_Volume = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            C_Volume = " "
        End Try
        Java_CE_Key.SetValue("RFID", C_Volume)

        Java_CE_Key.SetValue("WID", (CreateNewUser))


        Try
            NewDate.Day = CStr(Product_Expiry_Date.Day)
            NewDate.Month = CStr(Product_Expiry_Date.Month)
            NewDate.Year = CStr(Product_Expiry_Date.Year)

            NewDate.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, NewDate.Day)
            NewDate.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, NewDate.Month)
            NewDate.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, NewDate.Year)


            Java_CE_Key.SetValue("OFID", NewDate.Day)
            Java_CE_Key.SetValue("MFID", NewDate.Month)
            Java_CE_Key.SetValue("YFID", NewDate.Year)

        Catch ex As Exception
        End Try


        Dim People_First_II_Yahoo_ As String
        Dim People_Second_II_UUID As String

        People_First_II_Yahoo_ = EncryptJustMeBoth(gWinPwd, SerialNumbers_Key)
        Java_CE_Key.SetValue("Yahoo", People_First_II_Yahoo_)

        People_Second_II_UUID = EncryptJustMeBoth(gWinPwd, No_Of_Licences)
        Java_CE_Key.SetValue("UUID", People_Second_II_UUID)

        NewSeriaKeyNum = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_16DigitSerialNumber.Text)

        Java_CE_Key.SetValue("Digit16", NewSeriaKeyNum)

        ' eCTAID, not TMAID, carries this module's encrypted marker "eCTemplate_Active".
        NeweCT = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "eCTemplate_Active")

        Java_CE_Key.SetValue("eCTAID", NeweCT)

        ICD_keyVal = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, ICD_keyVal)

        Java_CE_Key.SetValue("KLID", ICD_keyVal)

        Try
            Dim NewDateTime1 As Date
            If CInt(Diff_Days) <= 0 Or Diff_Days = Nothing Then
                NewDateTime1 = Date.Now
                NewDateTime = NewDateTime1.AddDays(0)

                License_Expiry = NewDateTime.ToString("MM/dd/yyyy")
                License_Expiry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, License_Expiry)
                Java_CE_Key.SetValue("LANG", License_Expiry)
            Else
                License_Expiry = Update_Expiry_Date_to_One_Standard_Format_from_Server(Expiry_Date.Date)
                License_Expiry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, License_Expiry)
                Java_CE_Key.SetValue("LANG", License_Expiry)

            End If


        Catch ex As Exception

        End Try

        Dim Demo_Particular_ID As String = Nothing

        Try
            ' "PAID" here versus "DEMO" in the TCAAT routine is the only difference in DPID
            ' between the two modules.
            Demo_Particular_ID = EncryptJustMeBoth(gWinPwd, "PAID")
            UserID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_ClientName.Text)


            Java_CE_Key.SetValue("USERID", UserID)
            Java_CE_Key.SetValue("DPID", Demo_Particular_ID)
        Catch ex As Exception
        End Try

        Java_CE_Key.Close()

        Dim query As String

        query = Nothing
        Try

            Using databaseConnection As New OleDbConnection(Activation_Global_Variables.GetConnectionStringTree)
                databaseConnection.Open()


                ' The column list ends with eCTAID; as with Java_T, the positional parameters
                ' below must follow this order exactly.
                query = "Insert Into [Java_CE] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[eCTAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"

                Using databaseCommand As New OleDbCommand(query, databaseConnection)
                    databaseCommand.Parameters.AddWithValue("@CompID", C_D_.ToString)
                    databaseCommand.Parameters.AddWithValue("@FUID", m_p_Id.ToString)
                    databaseCommand.Parameters.AddWithValue("@RFID", C_Volume.ToString)
                    databaseCommand.Parameters.AddWithValue("@WID", CreateNewUser.ToString)
                    databaseCommand.Parameters.AddWithValue("@UserId", UserID.ToString)
                    databaseCommand.Parameters.AddWithValue("@OFID", NewDate.Day.ToString)
                    databaseCommand.Parameters.AddWithValue("@MFID", NewDate.Month.ToString)
                    databaseCommand.Parameters.AddWithValue("@YFID", NewDate.Year.ToString)
                    databaseCommand.Parameters.AddWithValue("@Yahoo", People_First_II_Yahoo_.ToString)
                    databaseCommand.Parameters.AddWithValue("@UUID", People_Second_II_UUID.ToString)
                    databaseCommand.Parameters.AddWithValue("@KLID", If(ICD_keyVal, ""))
                    databaseCommand.Parameters.AddWithValue("@Digit16", NewSeriaKeyNum.ToString)
                    databaseCommand.Parameters.AddWithValue("@eCTAID", If(NeweCT, ""))
                    databaseCommand.ExecuteNonQuery()
                End Using


                databaseConnection.Close()
            End Using
        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
