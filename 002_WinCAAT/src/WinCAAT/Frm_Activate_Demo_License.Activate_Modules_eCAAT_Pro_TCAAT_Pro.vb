' Activates the eCAAT Pro or TCAAT Pro module of a demo license on this machine. Each routine
' reads the customer's key row from the SQL Server CRM database, using form text boxes and
' form-level IDs as parameters. It rejects the activation if the server's date is past the
' computed expiry or if the local clock's date differs from the server's. On success it encodes
' hardware identifiers, the server date, key data, the typed serial number and a module marker
' with EncryptJustMeBoth and gWinPwd, and writes them under a Software\WinCAAT registry subkey. It
' then inserts the same encoded values as one row into a table of the local OleDb database; the
' two routines differ only in subkey, table, marker text and marker value name.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32



Imports WINCER_PF



Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits System.Windows.Forms.Form


#Region "Single_User"

    ''' <summary>
    ''' Activates eCAAT Pro. It expects Free_Training_Key to be "Training" or "Free Trial",
    ''' Txt_16DigitSerialNumber and Txt_ClientName to be filled, EmailID_Holder_CustID and
    ''' Demo_Customers_Serial_Key_Mst_Cust_ID to be set, and UserType to be "0" or "1". It leaves
    ''' early with a message box when a date check fails, and most errors while writing the encoded
    ''' values are swallowed by empty Catch blocks.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAAT_Pro()

        Dim ServerDBDate As Date
        Dim Yahoo_EmailID_Holder As String = Nothing
        Dim UUID_Holder As String = Nothing
        Dim KL_ID_Holder As String = Nothing
        Dim Registered_Date_Holder As Date
        Dim Expiry_Date_Holder As Date
        Dim Query As String = Nothing
        Dim Diff_D As String = Nothing

        ' In both branches the server's current time is GETDATE() shifted by Time_2_add_For_server
        ' minutes. The columns are 0 shifted now, 1 SerialNo_NumericKey, 2 No_of_Days_License, 3
        ' expiry date, 4 shifted now again, and 5 the day difference between shifted now and
        ' shifted now plus No_of_Days_License, which equals No_of_Days_License. For "Training" the
        ' expiry counts from the shifted now, so it lies No_of_Days_License days ahead.
        If Free_Training_Key = "Training" Then
            Query = "select DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE())) as [Expiry Date]" & ",DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()))) as [Diff date] " & _
                    " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID" & " and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        ElseIf Free_Training_Key = "Free Trial" Then
            ' For "Free Trial" the expiry counts from the stored Registered_Date instead. For
            ' example, 30 licensed days registered ten days ago gives an expiry twenty days ahead,
            ' while 7 days registered ten days ago gives an expiry three days past, which fails
            ' the first check below.
            Query = "select DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date]" & ",DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()))) as [Diff date] " & _
                    " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID" & " and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        End If

        Dim sdrKeyVariable As SqlDataReader
        Dim ConvertDayToString As CurrentDate
        Using connKey As New SqlConnection(CRM_Connection_String)
            connKey.Open()
            Using CmdToReadKeys As New SqlCommand(Query, connKey)
                CmdToReadKeys.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                CmdToReadKeys.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                CmdToReadKeys.Parameters.AddWithValue("@KeyID", CStr(Demo_Customers_Serial_Key_Mst_Cust_ID))
                sdrKeyVariable = CmdToReadKeys.ExecuteReader
                ' If several rows match, the last row's values win. If none match, every holder
                ' keeps its default and the dates stay at Date.MinValue.
                While sdrKeyVariable.Read()

                    ServerDBDate = CDate(sdrKeyVariable(0))
                    ' Column 1, SerialNo_NumericKey, lands here. Column 2, No_of_Days_License,
                    ' goes to UUID_Holder; column 3, the expiry date, goes to
                    ' Registered_Date_Holder; and column 4, the shifted server now, goes to
                    ' Expiry_Date_Holder.
                    Yahoo_EmailID_Holder = sdrKeyVariable(1)
                    UUID_Holder = sdrKeyVariable(2)
                    Registered_Date_Holder = CDate(sdrKeyVariable(3))
                    Expiry_Date_Holder = CDate(sdrKeyVariable(4))

                    ' Column 5, the licensed day count, feeds both KL_ID_Holder and Diff_D; here
                    ' Diff_D receives it through implicit conversion to String.
                    KL_ID_Holder = sdrKeyVariable(5)

                    Diff_D = sdrKeyVariable(5)


                End While
                sdrKeyVariable.Close()
            End Using
            connKey.Close()
        End Using

        ' Compares server today (Expiry_Date_Holder) with the expiry day (Registered_Date_Holder)
        ' by date only. A license still activates on its expiry day and is refused from the next
        ' day. processThread is closed before the message is shown.
        If Expiry_Date_Holder.Date > Registered_Date_Holder.Date Then
            processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim dfff As DateTime = Now()

        ' Requires the local clock's calendar date to equal the server's shifted date. With no row
        ' read the server date is Date.MinValue, so the method exits here. A local 23:59 against a
        ' server 00:01 on the next day also exits.
        If dfff.Date <> Expiry_Date_Holder.Date Then
            processThread.Close()
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Digit16 As String = Nothing
        Dim Ecaat_pro_actv_holder As String = Nothing
        Dim UserID As String = Nothing
        Dim MacID As String

        ' Each hardware identifier is encoded with EncryptJustMeBoth under gWinPwd. If reading or
        ' encoding throws, a single space is used instead, so the registry write and the later
        ' insert still receive a value.
        Try
            MacID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim.ToString)
        Catch ex As Exception
            MacID = " "
        End Try


        Dim registryKey As RegistryKey
        Dim ProductCurrentUserRegistryPath As String
        ProductCurrentUserRegistryPath = "WinCAAT\Java_eP"

        ' Only "0" (per-user hive) and "1" (machine hive) are handled. Any other UserType leaves
        ' registryKey Nothing, and the CreateSubKey call then throws out of the method.
        If UserType = "0" Then
            registryKey = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            registryKey = Registry.LocalMachine.OpenSubKey("Software", True)

        End If

        ' CreateSubKey opens the subkey if it already exists and creates it otherwise, so
        ' repeating an activation overwrites the values in place.
        registryKey = registryKey.CreateSubKey(ProductCurrentUserRegistryPath)

        Dim CompId As String
        Dim FU_Id As String
        Dim RFID As String

        Try
            CompId = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
        Catch ex As Exception
            CompId = " "
        End Try

        registryKey.SetValue("CompID", CompId)
        Try
            FU_Id = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString)
        Catch ex As Exception
            FU_Id = " "
        End Try

        registryKey.SetValue("FUID", FU_Id)
        Try
            ' Only the volume serial of drive C is read.
            RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            RFID = " "
        End Try


        registryKey.SetValue("RFID", RFID)
        registryKey.SetValue("WID", MacID)
        ' The server date, not the local one, is split into day, month and year, and each part is
        ' encoded separately into OFID, MFID and YFID. If this block throws, some of those values
        ' stay unwritten, and the local insert uses whatever ConvertDayToString holds.
        Try

            ConvertDayToString.Day = ServerDBDate.Day
            ConvertDayToString.Month = ServerDBDate.Month
            ConvertDayToString.Year = ServerDBDate.Year

            ConvertDayToString.Day = EncryptJustMeBoth(gWinPwd, ConvertDayToString.Day)
            ConvertDayToString.Month = EncryptJustMeBoth(gWinPwd, ConvertDayToString.Month)
            ConvertDayToString.Year = EncryptJustMeBoth(gWinPwd, ConvertDayToString.Year)

            registryKey.SetValue("OFID", ConvertDayToString.Day)
            registryKey.SetValue("MFID", ConvertDayToString.Month)
            registryKey.SetValue("YFID", ConvertDayToString.Year)

        Catch ex As Exception
        End Try


        ' The encoded values are kept in locals because the local database insert below reuses
        ' them.
        Dim Yahoo_EmailID_Holder_encrypted As String
        Yahoo_EmailID_Holder_encrypted = EncryptJustMeBoth(gWinPwd, Yahoo_EmailID_Holder)
        registryKey.SetValue("Yahoo", Yahoo_EmailID_Holder_encrypted)


        Dim UUID_Holder_encrypted As String
        UUID_Holder_encrypted = EncryptJustMeBoth(gWinPwd, UUID_Holder)
        registryKey.SetValue("UUID", UUID_Holder_encrypted)


        ' Stores the serial number as typed in the form, not a value from the database row.
        Digit16 = EncryptJustMeBoth(gWinPwd, Txt_16DigitSerialNumber.Text)
        registryKey.SetValue("Digit16", Digit16)

        ' The fixed marker text, encoded under MAINSIDPro, records the eCAAT Pro activation. The
        ' TCAAT routine writes its own marker under TMAIDPro.
        Ecaat_pro_actv_holder = EncryptJustMeBoth(gWinPwd, "eCAAT_Pro_Active")
        registryKey.SetValue("MAINSIDPro", Ecaat_pro_actv_holder)

        ' KL_ID_Holder is overwritten with its encoded form, so the insert below also receives the
        ' encoded day count.
        KL_ID_Holder = EncryptJustMeBoth(gWinPwd, KL_ID_Holder)
        registryKey.SetValue("KLID", KL_ID_Holder)


        Dim ServerDBDate_Holder As String
        Try

            ' Or evaluates both sides, so CInt runs even when Diff_D is Nothing; any conversion
            ' error falls to the empty Catch and leaves LANG unwritten. A count of 0 or less
            ' stores today's local date as MM/dd/yyyy, where the slash follows the current
            ' culture's date separator. A count of "30" takes the Else branch.
            If CInt(Diff_D) <= 0 Or Diff_D = Nothing Then
                dfff = Date.Now()
                dfff = dfff.AddDays(0)
                ServerDBDate_Holder = dfff.ToString("MM/dd/yyyy")
                ServerDBDate_Holder = EncryptJustMeBoth(gWinPwd, ServerDBDate_Holder)
                registryKey.SetValue("LANG", ServerDBDate_Holder)

            Else
                ' For a positive day count LANG holds the expiry date (column 3, kept in
                ' Registered_Date_Holder). That date is formatted by
                ' Update_Expiry_Date_to_One_Standard_Format_from_Server and then encoded.
                ServerDBDate_Holder = Update_Expiry_Date_to_One_Standard_Format_from_Server(Registered_Date_Holder.Date)
                ServerDBDate_Holder = EncryptJustMeBoth(gWinPwd, ServerDBDate_Holder)
                registryKey.SetValue("LANG", ServerDBDate_Holder)
            End If
        Catch ex As Exception
        End Try

        Try

            ' DPID holds the encoded text "DEMO", and USERID holds the encoded client name. If
            ' this block throws, UserID stays Nothing, and the insert below then fails at
            ' UserID.ToString, so no local row is added.
            Dim DemoProdID As String
            DemoProdID = EncryptJustMeBoth(gWinPwd, "DEMO")
            UserID = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            registryKey.SetValue("USERID", UserID)
            registryKey.SetValue("DPID", DemoProdID)

        Catch ex As Exception

        End Try

        ' All registry values are written and the key is closed before the local copy is
        ' attempted, so a failed insert leaves the registry values in place.
        registryKey.Close()

        Dim KeepUpdates_Query As String = Nothing

            Try
                Using cn As New OleDbConnection(GetConnectionStringTree)
                    cn.Open()
                    ' OleDb binds ? placeholders by position, not by name, so the AddWithValue
                    ' calls must stay in this column order; the @ names are only labels. LANG and
                    ' DPID are kept only in the registry.
                    KeepUpdates_Query = "Insert Into [Java_eP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MAINSIDPro]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    Using cm As New OleDbCommand(KeepUpdates_Query, cn)
                        cm.Parameters.AddWithValue("@CompID", CompId.ToString)
                        cm.Parameters.AddWithValue("@FUID", FU_Id.ToString)
                        cm.Parameters.AddWithValue("@RFID", RFID.ToString)
                        cm.Parameters.AddWithValue("@WID", MacID.ToString)
                        cm.Parameters.AddWithValue("@UserId", UserID.ToString)
                        cm.Parameters.AddWithValue("@OFID", ConvertDayToString.Day.ToString)
                        cm.Parameters.AddWithValue("@MFID", ConvertDayToString.Month.ToString)
                        cm.Parameters.AddWithValue("@YFID", ConvertDayToString.Year.ToString)
                        cm.Parameters.AddWithValue("@Yahoo", Yahoo_EmailID_Holder_encrypted.ToString)
                        cm.Parameters.AddWithValue("@UUID", UUID_Holder_encrypted.ToString)
                        ' If() substitutes an empty string when the value is Nothing.
                        cm.Parameters.AddWithValue("@KLID", If(KL_ID_Holder, ""))
                        cm.Parameters.AddWithValue("@Digit16", Digit16.ToString)
                        cm.Parameters.AddWithValue("@MAINSIDPro", If(Ecaat_pro_actv_holder, ""))
                        ' Every successful activation adds a new row; nothing here removes or
                        ' updates earlier rows.
                        cm.ExecuteNonQuery()
                    End Using
                    cn.Close()
                End Using
            Catch ex As Exception

            End Try

    End Sub

    ''' <summary>
    ''' Follows the same steps, preconditions and column mapping as
    ''' Activate_Particular_Module_eCAAT_Pro. It differs in the registry subkey WinCAAT\Java_TP, the
    ''' marker "TCAAT_Pro_Active" stored under TMAIDPro, and the Java_TP table.
    ''' </summary>
    Private Sub Activate_Particular_Module_TCAAT_Pro()

        Dim ServerDBDate As Date
        Dim Yahoo_EmailID_Holder As String = Nothing
        Dim UUID_Holder As String = Nothing
        Dim KL_ID_Holder As String = Nothing
        Dim Registered_Date_Holder As Date
        Dim Expiry_Date_Holder As Date
        Dim Query As String = Nothing
        Dim Diff_D As String = Nothing
        ' Builds the same two queries as the eCAAT routine, so the column positions read below
        ' match that routine's.
        If Free_Training_Key = "Training" Then
            Query = "select DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE())) as [Expiry Date]" & ",DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()))) as [Diff date] " & _
                    " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID" & " and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        ElseIf Free_Training_Key = "Free Trial" Then
            Query = "select DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()),Demo_ProductKeys_Mst.SerialNo_NumericKey,Demo_Customers_Serial_Key_Mst.No_of_Days_License " & ",DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date]" & ",DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()), datediff (d, DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Time_2_add_For_server & "," & "GETDATE()))) as [Diff date] " & _
                    " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID" & " and Demo_Customers_Serial_Key_Mst.ID = @KeyID "
        End If
        Dim sdrKeyVariable As SqlDataReader
        Dim ConvertDayToString As CurrentDate
        Using connKey As New SqlConnection(CRM_Connection_String)
            connKey.Open()
            Using CmdToReadKeys As New SqlCommand(Query, connKey)
                CmdToReadKeys.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                CmdToReadKeys.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                CmdToReadKeys.Parameters.AddWithValue("@KeyID", CStr(Demo_Customers_Serial_Key_Mst_Cust_ID))
                sdrKeyVariable = CmdToReadKeys.ExecuteReader
                While sdrKeyVariable.Read()

                    ServerDBDate = CDate(sdrKeyVariable(0))
                    Yahoo_EmailID_Holder = sdrKeyVariable(1)
                    UUID_Holder = sdrKeyVariable(2)
                    Registered_Date_Holder = CDate(sdrKeyVariable(3))
                    Expiry_Date_Holder = CDate(sdrKeyVariable(4))

                    KL_ID_Holder = sdrKeyVariable(5)

                    ' Diff_D takes the day count through an explicit ToString, with the same
                    ' result for the numeric check further down.
                    Diff_D = sdrKeyVariable(5).ToString


                End While

                sdrKeyVariable.Close()
            End Using
            connKey.Close()
        End Using

        ' The same expiry rule applies: shifted server today may equal the expiry day but must not
        ' be later.
        If Expiry_Date_Holder.Date > Registered_Date_Holder.Date Then
            processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim dfff As DateTime = Now()

        ' The local calendar date must equal the server's shifted date; with no matching row this
        ' always exits.
        If dfff.Date <> Expiry_Date_Holder.Date Then

            processThread.Close()
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Digit16 As String = Nothing
        Dim Tcaat_pro_actv_holder As String = Nothing
        Dim UserID As String = Nothing
        Dim MacID As String

        Try
            MacID = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim.ToString)
        Catch ex As Exception
            MacID = " "
        End Try

        Dim registryKey As RegistryKey
        Dim ProductCurrentUserRegistryPath As String
        ' Kept separate from the eCAAT subkey, so activating one module does not overwrite the
        ' other's values, although both share value names such as CompID and LANG.
        ProductCurrentUserRegistryPath = "WinCAAT\Java_TP"

        If UserType = "0" Then
            registryKey = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            registryKey = Registry.LocalMachine.OpenSubKey("Software", True)

        End If
        registryKey = registryKey.CreateSubKey(ProductCurrentUserRegistryPath)

        Dim CompId As String
        Dim FU_Id As String
        Dim RFID As String

        Try
            CompId = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
        Catch ex As Exception
            CompId = " "
        End Try


        registryKey.SetValue("CompID", CompId)
        Try
            FU_Id = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId().ToString)
        Catch ex As Exception
            FU_Id = " "
        End Try

        registryKey.SetValue("FUID", FU_Id)
        Try
            RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            RFID = " "
        End Try


        registryKey.SetValue("RFID", RFID)
        registryKey.SetValue("WID", MacID)
        Try

            ConvertDayToString.Day = ServerDBDate.Day
            ConvertDayToString.Month = ServerDBDate.Month
            ConvertDayToString.Year = ServerDBDate.Year

            ConvertDayToString.Day = EncryptJustMeBoth(gWinPwd, ConvertDayToString.Day)
            ConvertDayToString.Month = EncryptJustMeBoth(gWinPwd, ConvertDayToString.Month)
            ConvertDayToString.Year = EncryptJustMeBoth(gWinPwd, ConvertDayToString.Year)

            registryKey.SetValue("OFID", ConvertDayToString.Day)
            registryKey.SetValue("MFID", ConvertDayToString.Month)
            registryKey.SetValue("YFID", ConvertDayToString.Year)

        Catch ex As Exception
        End Try


        Dim Yahoo_EmailID_Holder_encrypted As String
        Yahoo_EmailID_Holder_encrypted = EncryptJustMeBoth(gWinPwd, Yahoo_EmailID_Holder)
        registryKey.SetValue("Yahoo", Yahoo_EmailID_Holder_encrypted)


        Dim UUID_Holder_encrypted As String
        UUID_Holder_encrypted = EncryptJustMeBoth(gWinPwd, UUID_Holder)
        registryKey.SetValue("UUID", UUID_Holder_encrypted)


        Digit16 = EncryptJustMeBoth(gWinPwd, Txt_16DigitSerialNumber.Text)
        registryKey.SetValue("Digit16", Digit16)

        ' The TCAAT marker uses its own value name, so a registry subkey holds the marker only of
        ' the module written there.
        Tcaat_pro_actv_holder = EncryptJustMeBoth(gWinPwd, "TCAAT_Pro_Active")
        registryKey.SetValue("TMAIDPro", Tcaat_pro_actv_holder)

        KL_ID_Holder = EncryptJustMeBoth(gWinPwd, KL_ID_Holder)
        registryKey.SetValue("KLID", KL_ID_Holder)


        Dim ServerDBDate_Holder As String
        Try

            ' A count of 0 or less stores today's local date, a positive count stores the
            ' formatted expiry date, and a conversion error leaves LANG unwritten.
            If CInt(Diff_D) <= 0 Or Diff_D = Nothing Then
                dfff = Date.Now()
                dfff = dfff.AddDays(0)
                ServerDBDate_Holder = dfff.ToString("MM/dd/yyyy")
                ServerDBDate_Holder = EncryptJustMeBoth(gWinPwd, ServerDBDate_Holder)
                registryKey.SetValue("LANG", ServerDBDate_Holder)

            Else
                ServerDBDate_Holder = Update_Expiry_Date_to_One_Standard_Format_from_Server(Registered_Date_Holder.Date)
                ServerDBDate_Holder = EncryptJustMeBoth(gWinPwd, ServerDBDate_Holder)
                registryKey.SetValue("LANG", ServerDBDate_Holder)
            End If
        Catch ex As Exception
        End Try


        Try

            Dim DemoProdID As String
            DemoProdID = EncryptJustMeBoth(gWinPwd, "DEMO")
            UserID = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            registryKey.SetValue("USERID", UserID)
            registryKey.SetValue("DPID", DemoProdID)
        Catch ex As Exception
        End Try

        registryKey.Close()

        Dim KeepUpdates_Query As String = Nothing

            Try

                Using cn As New OleDbConnection(GetConnectionStringTree)
                    cn.Open()
                    ' Same positional binding as the eCAAT insert, with the marker column named
                    ' TMAIDPro in table Java_TP.
                    KeepUpdates_Query = "Insert Into [Java_TP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TMAIDPro]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    Using cm As New OleDbCommand(KeepUpdates_Query, cn)
                        cm.Parameters.AddWithValue("@CompID", CompId.ToString)
                        cm.Parameters.AddWithValue("@FUID", FU_Id.ToString)
                        cm.Parameters.AddWithValue("@RFID", RFID.ToString)
                        cm.Parameters.AddWithValue("@WID", MacID.ToString)
                        cm.Parameters.AddWithValue("@UserId", UserID.ToString)
                        cm.Parameters.AddWithValue("@OFID", ConvertDayToString.Day.ToString)
                        cm.Parameters.AddWithValue("@MFID", ConvertDayToString.Month.ToString)
                        cm.Parameters.AddWithValue("@YFID", ConvertDayToString.Year.ToString)
                        cm.Parameters.AddWithValue("@Yahoo", Yahoo_EmailID_Holder_encrypted.ToString)
                        cm.Parameters.AddWithValue("@UUID", UUID_Holder_encrypted.ToString)
                        cm.Parameters.AddWithValue("@KLID", If(KL_ID_Holder, ""))
                        cm.Parameters.AddWithValue("@Digit16", Digit16.ToString)
                        cm.Parameters.AddWithValue("@TMAIDPro", If(Tcaat_pro_actv_holder, ""))
                        ' Insert failures, including a Nothing UserID or an unreachable local
                        ' database, are swallowed by the empty Catch after the registry has
                        ' already been written.
                        cm.ExecuteNonQuery()
                    End Using
                    cn.Close()
                End Using

            Catch ex As Exception
            End Try

    End Sub


#End Region


End Class
End Namespace
