' Activates surrendered licences for two products and reports each reactivation back to the
' licensing server. The two activation routines each look up the serial held in
' Master_serialNumber in a product serial table joined to SerialNoKey_MST_New_Logic. They reject
' the serial if it has expired, or if the local date differs from the offset server date.
' Otherwise they encrypt hardware identifiers and licence values with EncryptJustMeBoth under
' gWinPwd, then write them to a per-product registry subkey and to a matching row in a local OleDb
' table. Update_Activated_Details_In_server writes the current hardware to the server serial table
' picked by an application-type code, closes the open surrender record, and repeats both updates
' on the Azure copy using literal SQL built with QuoteLiteral. All three read the form-wide
' Master_serialNumber, Reactivate_Type_of_user and server minute offsets.
#Region "Imports"

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Net

#End Region

Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the serial's licence record from the licensing server, checks expiry and the local
    ''' date against server time, then stores encrypted hardware and licence values under
    ''' Software\SelveTec in the registry and in the local Java_CTP table. Both checks run before
    ''' anything is written, so a rejected serial leaves the registry and database untouched.
    ''' </summary>
    Private Sub Activate_Particular_Module_TCTemplate_Pro()

        ' Receives Activation_GeneratedDate (column 0); its day, month and year are later
        ' encrypted separately into OFID, MFID and YFID.
        Dim LicenseNumber As Date
        Dim MachineName As String = Nothing
        Dim Yahoo As String = Nothing
        Dim LicenseNo As String = Nothing
        Dim ActivationCode As String = Nothing

        Dim ValidDate As Date
        Dim ExpiryDate As Date
        Dim CurrentDateMonth As Date
        Dim LicenseDays As String = Nothing
        Dim Query As String = Nothing

        ' Column 3 is the activation date plus No_of_Days_License. Column 4 is server time shifted
        ' by Time_2_add_For_server minutes, which is concatenated into the text while the serial
        ' goes in as a parameter. Column 5 counts the days from that shifted time to expiry: 10
        ' days before expiry it gives 10, on the expiry day 0, and afterwards a negative number.
        Query = "select SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate," + _
        "SerialNoKey_MST_New_Logic.SerialNo_NumericKey," + _
        "SerialNoKey_MST_TCTemplate_pro.No_of_Days_License ," + _
        "DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate) as [Expiry Date]," + _
        "DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," + _
        " datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate)) as [Diff date] " + _
        "from SerialNoKey_MST_TCTemplate_pro Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate_pro.Sc_No and " + _
        "SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"


        Using sqlcon As New SqlConnection(CRM_Connection_String)
            sqlcon.Open()
            Using command = New SqlCommand(Query, sqlcon)
                command.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                Dim reader As SqlDataReader
                reader = command.ExecuteReader
                ' If several rows match, the last one wins. If none match, both dates stay at
                ' Date.MinValue, so the expiry test passes and the system-date test then fails,
                ' showing the date message.
                Do While (reader.Read())
                    LicenseNumber = reader(0)
                    ' MachineName receives SerialNo_NumericKey and LicenseNo receives
                    ' No_of_Days_License. ActivationCode and LicenseDays both receive column 5,
                    ' the day difference, so KLID and the LANG choice below come from the same
                    ' number.
                    MachineName = reader(1)
                    LicenseNo = reader(2)
                    ExpiryDate = reader(3)
                    ValidDate = reader(4)
                    ActivationCode = reader(5)
                    LicenseDays = reader(5)
                Loop
                reader.Close()
            End Using
            sqlcon.Close()
        End Using
        ' Only the date parts are compared, so a serial is still accepted on its expiry day itself
        ' and refused from the next server day on.
        If ValidDate.Date > ExpiryDate.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' The local clock must fall on the same calendar day as the offset server time, so a
            ' machine whose date is off by one day is refused even when the licence is valid.
            If Now.Date <> ValidDate.Date Then
                MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        Dim strDi As String = Nothing
        Dim strOi As String = Nothing
        Dim strPi As String = Nothing
        Dim stri As String = Nothing
        Dim strFi As String = Nothing
        Dim Wi As String
        Dim strLangi As String
        Dim Ui As String = Nothing
        Dim DPi As String
        Dim strUseridi As String = Nothing

        ' Each hardware read has its own Try. On failure it stores a single space, so the registry
        ' write and the insert still get a string instead of Nothing.
        Try
            Wi = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim().ToString)
        Catch ex As Exception
            Wi = " "
        End Try

        Dim SubKeyName As String = "WinCAAT\Java_CTP"
        Dim rki As RegistryKey
        ' Only 0 (current user) and 1 (local machine) pick a hive. Any other value leaves rki
        ' unset, so CreateSubKey throws and nothing is written.
        If Reactivate_Type_of_user = 0 Then
            rki = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf Reactivate_Type_of_user = 1 Then
            rki = Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        ' CreateSubKey opens the key if it already exists, so a reactivation overwrites the
        ' earlier values in place.
        rki = rki.CreateSubKey(SubKeyName) 'Creates SubKey

        Try
            strOi = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString)

        Catch ex As Exception
            strOi = " "
        End Try
        rki.SetValue("CompID", strOi) 'Save Motherboard i

        Try
            strPi = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString)

        Catch ex As Exception
            strPi = " "
        End Try
        rki.SetValue("FUID", strPi)

        Try
            strFi = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)

        Catch ex1 As Exception
            strFi = " "
        End Try
        rki.SetValue("RFID", strFi) 'Save Volume serial 

        rki.SetValue("WID", Wi)

        ' Any exception in this block is swallowed, which can leave OFID, MFID or YFID unwritten
        ' and CurDtf only partly encrypted for the insert below.
        Dim CurDtf As CurrentDate
        Try
            CurDtf.Day = LicenseNumber.Day
            CurDtf.Month = LicenseNumber.Month
            CurDtf.Year = LicenseNumber.Year
            CurDtf.Day = EncryptJustMeBoth(gWinPwd, CurDtf.Day)
            CurDtf.Month = EncryptJustMeBoth(gWinPwd, CurDtf.Month)
            CurDtf.Year = EncryptJustMeBoth(gWinPwd, CurDtf.Year)

            rki.SetValue("OFID", CurDtf.Day)
            rki.SetValue("MFID", CurDtf.Month)
            rki.SetValue("YFID", CurDtf.Year)
        Catch ex As Exception
        End Try

        ' These writes sit outside any Try, so an exception here leaves the method before
        ' rki.Close and before the table insert.
        Yahoo = EncryptJustMeBoth(gWinPwd, MachineName)
        rki.SetValue("Yahoo", Yahoo)

        stri = EncryptJustMeBoth(gWinPwd, LicenseNo)
        rki.SetValue("UUID", stri)

        strDi = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
        rki.SetValue("Digit16", strDi)

        ' A fixed encrypted marker under TCTPAID records that this module is active; the GST
        ' routine uses GSTID instead.
        Ui = EncryptJustMeBoth(gWinPwd, "TCTemplatePro_Active")
        rki.SetValue("TCTPAID", Ui)

        ActivationCode = EncryptJustMeBoth(gWinPwd, ActivationCode)
        rki.SetValue("KLID", ActivationCode)

        Try
            ' LicenseDays is the day difference from column 5. At zero or below (the expiry day),
            ' LANG stores today's local date as month/day/year with two-digit month and day. With,
            ' say, 3 days left, LANG stores the server expiry date formatted by the helper. A
            ' failure here leaves LANG unwritten.
            If CInt(LicenseDays) <= 0 Or LicenseDays = Nothing Then
                CurrentDateMonth = System.DateTime.Now
                CurrentDateMonth = CurrentDateMonth.AddDays(0)
                strLangi = CurrentDateMonth.ToString("MM/dd/yyyy")
                strLangi = EncryptJustMeBoth(gWinPwd, strLangi)
                rki.SetValue("LANG", strLangi)
            Else

                strLangi = Update_Expiry_Date_to_One_Standard_Format_from_Server(ExpiryDate.Date)
                strLangi = EncryptJustMeBoth(gWinPwd, strLangi)
                rki.SetValue("LANG", strLangi)

            End If
        Catch ex As Exception
        End Try

        ' If this block fails, strUseridi stays Nothing, so its ToString in the insert throws
        ' inside that Try and no row is added.
        Try
            DPi = EncryptJustMeBoth(gWinPwd, "PAID")
            strUseridi = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            rki.SetValue("USERID", strUseridi)
            rki.SetValue("DPID", DPi)
        Catch ex As Exception
        End Try
        ' The key is closed before the database step, so the registry values stay even if the
        ' insert below fails.
        rki.Close()

        Dim strInsertQueryi As String = Nothing
        Try
            Using SQCN = New System.Data.OleDb.OleDbConnection(GetConnectionStringTree)
                SQCN.Open()
                ' Adds a new row on every activation rather than updating one. LANG and DPID live
                ' only in the registry, and USERID becomes the UserId column.
                strInsertQueryi = "Insert Into [Java_CTP] " & _
                                                          "([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TCTPAID])" & _
                                                        " values " & _
                                                         "(?,?,?,?,?,?,?,?,?,?,?,?,?)"
                ' OleDb binds ? markers by position and ignores the @ names, so the AddWithValue
                ' calls must follow the column list order exactly.
                Using SQCMD = New System.Data.OleDb.OleDbCommand(strInsertQueryi, SQCN)
                    SQCMD.Parameters.AddWithValue("@CompID", strOi.ToString)
                    SQCMD.Parameters.AddWithValue("@FUID", strPi.ToString)
                    SQCMD.Parameters.AddWithValue("@RFID", strFi.ToString)
                    SQCMD.Parameters.AddWithValue("@WID", Wi.ToString)
                    SQCMD.Parameters.AddWithValue("@UserId", strUseridi.ToString)
                    SQCMD.Parameters.AddWithValue("@OFID", CurDtf.Day.ToString)
                    SQCMD.Parameters.AddWithValue("@MFID", CurDtf.Month.ToString)
                    SQCMD.Parameters.AddWithValue("@YFID", CurDtf.Year.ToString)
                    SQCMD.Parameters.AddWithValue("@Yahoo", Yahoo.ToString)
                    SQCMD.Parameters.AddWithValue("@UUID", stri.ToString)
                    ' Only these two are guarded against Nothing; the other parameters call
                    ' ToString and need a value set above.
                    SQCMD.Parameters.AddWithValue("@KLID", If(ActivationCode, ""))
                    SQCMD.Parameters.AddWithValue("@Digit16", strDi.ToString)
                    SQCMD.Parameters.AddWithValue("@TCTPAID", If(Ui, ""))
                    SQCMD.ExecuteNonQuery()
                End Using
                SQCN.Close()
            End Using
        Catch ex As Exception
        End Try

err_trap:
    End Sub
    ''' <summary>
    ''' Runs the same steps as the TCTemplate Pro routine, but reads SerialNoKey_MST_GMS, writes the
    ''' WinCAAT\Java_GSC subkey with the GSTCAAT_Active marker under GSTID, and inserts into
    ''' Java_GSC, so the two products never share stored values.
    ''' </summary>
    Private Sub Activate_Particular_Module_GSTCAAT()

        Dim LicenseNumber As Date
        Dim MachineName As String = Nothing
        Dim Yahoo As String = Nothing
        Dim LicenseNo As String = Nothing
        Dim ActivationCode As String = Nothing

        Dim ValidDate As Date
        Dim ExpiryDate As Date
        Dim CurrentDateMonth As Date
        Dim LicenseDays As String = Nothing
        Dim Query As String = Nothing

        ' Same column layout as the TCTemplate Pro query, so the reader indexes below carry the
        ' same meanings.
        Query = "select SerialNoKey_MST_GMS.Activation_GeneratedDate," + _
        "SerialNoKey_MST_New_Logic.SerialNo_NumericKey," + _
        "SerialNoKey_MST_GMS.No_of_Days_License ," + _
        "DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate) as [Expiry Date]," + _
        "DATEADD(minute," & Time_2_add_For_server & ",GETDATE())," + _
        " datediff (d, DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate)) as [Diff date] " + _
        "from SerialNoKey_MST_GMS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_GMS.Sc_No and " + _
        "SerialNoKey_MST_GMS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"


        Using sqlcon As New SqlConnection(CRM_Connection_String)
            sqlcon.Open()
            Using command = New SqlCommand(Query, sqlcon)
                command.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                Dim reader As SqlDataReader
                reader = command.ExecuteReader
                Do While (reader.Read())
                    LicenseNumber = reader(0)
                    MachineName = reader(1)
                    LicenseNo = reader(2)
                    ExpiryDate = reader(3)
                    ValidDate = reader(4)
                    ActivationCode = reader(5)
                    LicenseDays = reader(5)
                Loop
                reader.Close()
            End Using
            sqlcon.Close()
        End Using
        ' Same two gates as before: expired serials and machines whose date differs from the
        ' server day stop here, before any registry or table write.
        If ValidDate.Date > ExpiryDate.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            If Now.Date <> ValidDate.Date Then
                MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        Dim strDi As String = Nothing
        Dim strOi As String = Nothing
        Dim strPi As String = Nothing
        Dim stri As String = Nothing
        Dim strFi As String = Nothing
        Dim Wi As String
        Dim strLangi As String
        Dim Ui As String = Nothing
        Dim DPi As String
        Dim strUseridi As String = Nothing

        Try
            Wi = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress().Trim().ToString)
        Catch ex As Exception
            Wi = " "
        End Try

        ' A separate subkey keeps this product's CompID, KLID, LANG and other values apart from
        ' Java_CTP, which uses the same value names.
        Dim SubKeyName As String = "WinCAAT\Java_GSC"
        Dim rki As RegistryKey
        If Reactivate_Type_of_user = 0 Then
            rki = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf Reactivate_Type_of_user = 1 Then
            rki = Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        rki = rki.CreateSubKey(SubKeyName) 'Creates SubKey

        Try
            strOi = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID().Trim().ToString)

        Catch ex As Exception
            strOi = " "
        End Try
        rki.SetValue("CompID", strOi) 'Save Motherboard i

        Try
            strPi = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString)

        Catch ex As Exception
            strPi = " "
        End Try
        rki.SetValue("FUID", strPi)

        Try
            strFi = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)

        Catch ex1 As Exception
            strFi = " "
        End Try
        rki.SetValue("RFID", strFi) 'Save Volume serial 

        rki.SetValue("WID", Wi)

        Dim CurDtf As CurrentDate
        Try
            CurDtf.Day = LicenseNumber.Day
            CurDtf.Month = LicenseNumber.Month
            CurDtf.Year = LicenseNumber.Year
            CurDtf.Day = EncryptJustMeBoth(gWinPwd, CurDtf.Day)
            CurDtf.Month = EncryptJustMeBoth(gWinPwd, CurDtf.Month)
            CurDtf.Year = EncryptJustMeBoth(gWinPwd, CurDtf.Year)

            rki.SetValue("OFID", CurDtf.Day)
            rki.SetValue("MFID", CurDtf.Month)
            rki.SetValue("YFID", CurDtf.Year)
        Catch ex As Exception
        End Try

        Yahoo = EncryptJustMeBoth(gWinPwd, MachineName)
        rki.SetValue("Yahoo", Yahoo)

        stri = EncryptJustMeBoth(gWinPwd, LicenseNo)
        rki.SetValue("UUID", stri)

        strDi = EncryptJustMeBoth(gWinPwd, Master_serialNumber)
        rki.SetValue("Digit16", strDi)

        ' The marker text and value name differ from the TCTemplate Pro routine; everything else
        ' written to the key uses the same names.
        Ui = EncryptJustMeBoth(gWinPwd, "GSTCAAT_Active")
        rki.SetValue("GSTID", Ui)

        ActivationCode = EncryptJustMeBoth(gWinPwd, ActivationCode)
        rki.SetValue("KLID", ActivationCode)

        Try
            ' Same LANG rule: with zero or fewer days left it stores today's local date, otherwise
            ' the formatted server expiry date.
            If CInt(LicenseDays) <= 0 Or LicenseDays = Nothing Then
                CurrentDateMonth = System.DateTime.Now
                CurrentDateMonth = CurrentDateMonth.AddDays(0)
                strLangi = CurrentDateMonth.ToString("MM/dd/yyyy")
                strLangi = EncryptJustMeBoth(gWinPwd, strLangi)
                rki.SetValue("LANG", strLangi)
            Else

                strLangi = Update_Expiry_Date_to_One_Standard_Format_from_Server(ExpiryDate.Date)
                strLangi = EncryptJustMeBoth(gWinPwd, strLangi)
                rki.SetValue("LANG", strLangi)

            End If
        Catch ex As Exception
        End Try

        Try
            DPi = EncryptJustMeBoth(gWinPwd, "PAID")
            strUseridi = EncryptJustMeBoth(gWinPwd, Txt_ClientName.Text)
            rki.SetValue("USERID", strUseridi)
            rki.SetValue("DPID", DPi)
        Catch ex As Exception
        End Try
        rki.Close()

        Dim strInsertQueryi As String = Nothing
        Try
            Using SQCN = New System.Data.OleDb.OleDbConnection(GetConnectionStringTree)
                SQCN.Open()
                ' Mirrors the Java_CTP insert, with GSTID as the last column; the positional
                ' parameter order must match this list.
                strInsertQueryi = "Insert Into [Java_GSC] " & _
                                                          "([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[GSTID])" & _
                                                        " values " & _
                                                         "(?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Using SQCMD = New System.Data.OleDb.OleDbCommand(strInsertQueryi, SQCN)
                    SQCMD.Parameters.AddWithValue("@CompID", strOi.ToString)
                    SQCMD.Parameters.AddWithValue("@FUID", strPi.ToString)
                    SQCMD.Parameters.AddWithValue("@RFID", strFi.ToString)
                    SQCMD.Parameters.AddWithValue("@WID", Wi.ToString)
                    SQCMD.Parameters.AddWithValue("@UserId", strUseridi.ToString)
                    SQCMD.Parameters.AddWithValue("@OFID", CurDtf.Day.ToString)
                    SQCMD.Parameters.AddWithValue("@MFID", CurDtf.Month.ToString)
                    SQCMD.Parameters.AddWithValue("@YFID", CurDtf.Year.ToString)
                    SQCMD.Parameters.AddWithValue("@Yahoo", Yahoo.ToString)
                    SQCMD.Parameters.AddWithValue("@UUID", stri.ToString)
                    SQCMD.Parameters.AddWithValue("@KLID", If(ActivationCode, ""))
                    SQCMD.Parameters.AddWithValue("@Digit16", strDi.ToString)
                    SQCMD.Parameters.AddWithValue("@GSTID", If(Ui, ""))
                    SQCMD.ExecuteNonQuery()
                End Using
                SQCN.Close()
            End Using
        Catch ex As Exception
        End Try

err_trap:
    End Sub

    ''' <summary>
    ''' Records the reactivation on the licensing server and on the Azure copy. It updates the
    ''' hardware fields of the product's serial table and closes the open surrender entry in
    ''' SelveTec_TrackSurrender_New_Logic.
    ''' </summary>
    Private Sub Update_Activated_Details_In_server(ByVal App_Type As Integer)

        ' A failed hardware read leaves the value Nothing, which the parameters below turn into an
        ' empty string.
        Dim MotherBoard_ID As String = Nothing
        Dim Processor_ID As String = Nothing
        Dim Post_Volume_Serial As String = Nothing
        Dim MAC_address As String = Nothing
        Try
            MotherBoard_ID = cHardware.GetMotherBoardID().Trim.ToString()
            MotherBoard_ID = MotherBoard_ID.Trim()
        Catch ex As Exception
        End Try
        Try
            Processor_ID = cHardware.GetProcessorId().ToString()
            Processor_ID = Processor_ID.Trim()
        Catch ex As Exception
        End Try
        Try
            Post_Volume_Serial = cHardware.GetVolumeSerial("C").ToString()
            Post_Volume_Serial = Post_Volume_Serial.Trim()
        Catch ex As Exception
        End Try
        Try
            MAC_address = cHardware.GetMACAddress().ToString()
            MAC_address = MAC_address.Trim()
        Catch ex As Exception
        End Try

        Dim Surrender_UpdateQuery As String = Nothing
        Dim Update_track_Surrender_UpdateQuery As String = Nothing

        Dim App_type_condition As String = Nothing
        Dim table_name_condition As String = Nothing
        ' Maps codes 0 to 12 to a tracking label and a serial table. Any other code leaves
        ' table_name_condition Nothing, so the update text becomes "Update []" and its SQL error
        ' propagates to the caller before the surrender record is touched.
        If App_Type = 0 Then
            App_type_condition = "eCAAT"
            table_name_condition = "SerialNoKey_MST_eCAAT"
        ElseIf App_Type = 1 Then
            App_type_condition = "TCAAT"
            table_name_condition = "SerialNoKey_MST_TCAAT"
        ElseIf App_Type = 2 Then
            App_type_condition = "Auto eCAAT"
            table_name_condition = "SerialNoKey_MST_eCTemplate"
        ElseIf App_Type = 3 Then
            App_type_condition = "eCAAT BI"
            table_name_condition = "SerialNoKey_MST_eCAAT_BI"
        ElseIf App_Type = 4 Then
            App_type_condition = "eCAAT TS"
            table_name_condition = "SerialNoKey_MST_eCAAT_TS"
        ElseIf App_Type = 5 Then
            App_type_condition = "Auto T-CAAT"
            table_name_condition = "SerialNoKey_MST_TCTemplate"
        ElseIf App_Type = 6 Then
            App_type_condition = "sCAAT"
            table_name_condition = "SerialNoKey_MST_sCAAT"
        ElseIf App_Type = 7 Then
            App_type_condition = "eCAAT Pro"
            table_name_condition = "SerialNoKey_MST_eCAAT_pro"
        ElseIf App_Type = 8 Then
            App_type_condition = "T-CAAT Pro"
            table_name_condition = "SerialNoKey_MST_TCAAT_pro"
        ElseIf App_Type = 9 Then
            App_type_condition = "Auto eCAATPro"
            table_name_condition = "SerialNoKey_MST_eCTemplate_pro"
        ElseIf App_Type = 10 Then
            App_type_condition = "Auto T-CAATPro"
            table_name_condition = "SerialNoKey_MST_TCTemplate_pro"
        ElseIf App_Type = 11 Then
            App_type_condition = "Auto S-CAAT"
            table_name_condition = "SerialNoKey_MST_SCTemplate"
        ElseIf App_Type = 12 Then
            App_type_condition = "GST-CAAT"
            table_name_condition = "SerialNoKey_MST_GMS"
        End If

        Surrender_UpdateQuery = Nothing
        Using SQCN = New SqlConnection(CRM_Connection_String)
            SQCN.Open()
            Dim Foot_print As String = Nothing
            Dim Architecture As String = Nothing
            Dim version_OS As String = Nothing
            Try
                ' Produces the OS full name, a colon and "64 Bit" or "32 Bit". If this fails,
                ' Foot_print stays Nothing and is sent as an empty string.
                If Environment.Is64BitOperatingSystem Then
                    Architecture = "64 Bit"
                Else
                    Architecture = "32 Bit"
                End If
                Foot_print = My.Computer.Info.OSFullName + ":" + Architecture
            Catch ex As Exception
            End Try

            Dim IpAddress_Local As String
            Dim IpAddress_Public As String
            Try
                Dim str_Machine As String = System.Net.Dns.GetHostName()
                ' Takes whichever address the host entry lists first; any failure gives an empty
                ' string.
                IpAddress_Local = System.Net.Dns.GetHostByName(str_Machine).AddressList(0).ToString()

            Catch ex As Exception
                IpAddress_Local = ""
            End Try
            Try
                Dim _IpAddress_Public As String
                Dim c As New WebClient
                _IpAddress_Public = c.DownloadString(My.Settings.Public_IP_Url)
                _IpAddress_Public = New System.Text.RegularExpressions.Regex("\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}").Matches(_IpAddress_Public)(0).ToString()
                IpAddress_Public = _IpAddress_Public
            Catch ex As Exception
                IpAddress_Public = ""
            End Try

            ' Sets Surrender_Status back to '0' and stores the machine name as Activation_code.
            ' This runs outside any Try, so a failure here ends the method before the tracking
            ' update.
            Surrender_UpdateQuery = "Update [" + table_name_condition + "] set [Mother_Board] = @MotherBoard, [Processor_ID] = @ProcessorID, [MAC_Address] = @MACAddress,[Volume_Serial] = @VolumeSerial,[Surrender_Status] = '" + "0" + "',[Foot_Print] = @FootPrint,[Activation_code] = @ActivationCode,[UType] = @UType where [Generated_SerialNo] = @SerialNo"
            Using SQCMD = New SqlCommand(Surrender_UpdateQuery, SQCN)
                SQCMD.Parameters.AddWithValue("@MotherBoard", If(MotherBoard_ID, ""))
                SQCMD.Parameters.AddWithValue("@ProcessorID", If(Processor_ID, ""))
                SQCMD.Parameters.AddWithValue("@MACAddress", If(MAC_address, ""))
                SQCMD.Parameters.AddWithValue("@VolumeSerial", If(Post_Volume_Serial, ""))
                SQCMD.Parameters.AddWithValue("@FootPrint", If(Foot_print, ""))
                SQCMD.Parameters.AddWithValue("@ActivationCode", If(Environment.MachineName, ""))
                SQCMD.Parameters.AddWithValue("@UType", If(Reactivate_Type_of_user, ""))
                SQCMD.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                SQCMD.ExecuteNonQuery()
            End Using

            Try
                ' The Azure helper takes finished SQL text, so values are inlined through
                ' QuoteLiteral instead of parameters. Failures are swallowed, which lets the Azure
                ' copy fall behind the main server.
                Surrender_UpdateQuery = "Update [" + table_name_condition + "] set [Mother_Board] = " + QuoteLiteral(MotherBoard_ID) + ", [Processor_ID] = " + _
                    QuoteLiteral(Processor_ID) + ", [MAC_Address] = " + QuoteLiteral(MAC_address) + ",[Volume_Serial] = " + QuoteLiteral(Post_Volume_Serial) + ",[Surrender_Status] = '" + "0" + "',[Foot_Print] =  " + QuoteLiteral(Foot_print) + ",[Activation_code] = " + QuoteLiteral(Environment.MachineName) + ",[UType] = " + QuoteLiteral(Reactivate_Type_of_user) + " where [Generated_SerialNo] = " + QuoteLiteral(Master_serialNumber)
                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(Surrender_UpdateQuery, table_name_condition, False)
            Catch ex As Exception
            End Try
            Surrender_UpdateQuery = Nothing
            ' Only the tracking-table lookup uses this label, so for code 1 the surrender row must
            ' be stored as "T-CAAT" even though the serial table is SerialNoKey_MST_TCAAT.
            If App_Type = 1 Then
                App_type_condition = "T-CAAT"
            End If

            ' Only rows still open (status '0') are closed, and they are set to '1'. Running the
            ' update again matches nothing and changes nothing, without raising an error.
            Update_track_Surrender_UpdateQuery = "Update [SelveTec_TrackSurrender_New_Logic] set [Surrender_Activated_Date] = DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),[Surrender_Act_status] = '" & "1" & "',[Act_Sys_Ip_address] = @SysIp,[Act_Pub_Ip_address] = @PubIp where [Generated_SerialNo] = @SerialNo and [Application_Type] = @AppType and [Surrender_Act_status] = '" & "0" & "'"
            Using SQCMD = New SqlCommand(Update_track_Surrender_UpdateQuery, SQCN)
                SQCMD.Parameters.AddWithValue("@SysIp", If(IpAddress_Local, ""))
                SQCMD.Parameters.AddWithValue("@PubIp", If(IpAddress_Public, ""))
                SQCMD.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, ""))
                SQCMD.Parameters.AddWithValue("@AppType", If(App_type_condition, ""))
                SQCMD.ExecuteNonQuery()
            End Using
            Try
                ' Uses Time_2_add_For_Azure_server rather than the main server offset, so the
                ' recorded activation time can differ between the two copies.
                Update_track_Surrender_UpdateQuery = "Update [SelveTec_TrackSurrender_New_Logic] set [Surrender_Activated_Date] = DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),[Surrender_Act_status] = '" & "1" & "',[Act_Sys_Ip_address] = " & QuoteLiteral(IpAddress_Local) & ",[Act_Pub_Ip_address] = " & QuoteLiteral(IpAddress_Public) & " where [Generated_SerialNo] = " & QuoteLiteral(Master_serialNumber) & " and [Application_Type] = " & QuoteLiteral(App_type_condition) & " and [Surrender_Act_status] = '" & "0" & "'"
                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(Update_track_Surrender_UpdateQuery, "SelveTec_TrackSurrender_New_Logic", False)
            Catch ex As Exception
            End Try

            SQCN.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Doubles embedded single quotes and wraps the result in quotes: "it's" becomes 'it''s', and
    ''' Nothing becomes ''.
    ''' </summary>
    Private Shared Function QuoteLiteral(ByVal value As String) As String
        Return "'" & If(value, "").Replace("'", "''") & "'"
    End Function

End Class
End Namespace
