' Activates one licensed module at a time (TCAAT, eCTemplate or eCAATBI) for the serial number
' typed on this form. Each of the three methods first reads the license row for that serial from
' the CRM SQL Server database and stops if the license has run out or the local date differs from
' the server's. Otherwise it encrypts hardware identifiers, the activation date parts, the numeric
' key, the day count, the serial and a module marker with EncryptJustMeBoth and gWinPwd. It writes
' them to a module-specific HKLM subkey and inserts the same eleven values into a same-named table
' of the local tree database. It then calls three shared helpers with the module number 1, 2 or 3.
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports System.Management
Imports WINCER_PF

Namespace WinCAAT
Partial Public Class Frm_SurrenderLicense
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activates the TCAAT module: validates the serial against SerialNoKey_MST_TCAAT, then stores
    ''' the encrypted values under registry subkey Java_T and table [Java_T], and finishes with
    ''' module number 1.
    ''' </summary>
    Private Sub Activate_Particular_Module_TCAAT()

        Dim KL_ID_Registry As String
        Dim Actual_serialno_numerickey As String
        Dim No_of_Days_License As String
        Dim Activation_generated_date As Date
        Dim case_2 As Date
        Dim expirydate As Date
        Dim SQL As String
        ' Returns six columns in a fixed order that the reader below depends on: activation date,
        ' numeric key, licensed days, expiry (activation plus days), server time shifted by
        ' Time_2_add_For_server minutes, and the day difference between activation and expiry. For
        ' a 30-day license the expiry column is activation + 30 and the last column is 30.
        SQL = "select SerialNoKey_MST_TCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, SerialNoKey_MST_TCAAT.Activation_GeneratedDate,DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_TCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_TCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Using SqlConnection_obj As New SqlConnection(CRM_Connection_String)
            SqlConnection_obj.Open()
            Using SqlCommand_obj As New SqlCommand(SQL, SqlConnection_obj)
                SqlCommand_obj.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                ' The serial is bound as a parameter, so the text box value is matched exactly
                ' against Generated_SerialNo.
                Dim sqlreader As SqlDataReader = SqlCommand_obj.ExecuteReader()

                ' When several rows match, the last one read wins. When none match, all six locals
                ' keep their default values.
                While sqlreader.Read()
                    Activation_generated_date = sqlreader.Item(0)
                    Actual_serialno_numerickey = sqlreader.Item(1)
                    No_of_Days_License = sqlreader.Item(2)
                    expirydate = sqlreader.Item(3)
                    case_2 = sqlreader.Item(4)
                    ' The day-difference column is kept as text and later encrypted into the KLID
                    ' value.
                    KL_ID_Registry = sqlreader.Item(5)
                End While

                sqlreader.Close()
            End Using
            SqlConnection_obj.Close()
        End Using

        ' Server time decides expiry. With 30 days licensed, expiry is activation + 30: a server
        ' date of activation + 31 is rejected, while activation + 30 still passes. The second
        ' check requires the PC's date to equal the server's adjusted date. If no row was found,
        ' both dates are equal defaults, so the first check passes and the date message appears
        ' instead.
        If case_2.Date > expirydate.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Now.Date <> case_2.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Registry_ComputerID As String
        Dim Registry_GenID As String
        Dim Registry_RealID As String
        Dim Digit_16_Registry As String = Nothing
        Dim RegistryPath_TMAID As String = Nothing
        Dim reg_name As String
        ' Subkey under HKLM\Software that holds this module's encrypted activation values. Each
        ' module uses its own subkey name.
        reg_name = "MicrosoftWave3XL\Java_T"
        Dim MyReg As RegistryKey
        ' Opened writable because values are written below. This step needs write access to HKLM,
        ' so without it activation stops before anything is stored.
        MyReg = Registry.LocalMachine.OpenSubKey("Software", True)
        ' CreateSubKey opens the subkey if it already exists, so a repeat activation overwrites
        ' the earlier values rather than adding new ones.
        MyReg = MyReg.CreateSubKey(reg_name)
        ' Each hardware lookup is wrapped on its own. A failing probe stores a single space
        ' instead, so the registry value and the database column are still written.
        Try
            Registry_ComputerID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
        Catch ex As Exception
            Registry_ComputerID = " "
        End Try
        MyReg.SetValue("CompID", Registry_ComputerID)
        Try
            Registry_GenID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId().ToString)
        Catch ex As Exception
            Registry_GenID = " "
        End Try
        MyReg.SetValue("FUID", Registry_GenID)
        Try
            Registry_RealID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            Registry_RealID = " "
        End Try
        MyReg.SetValue("RFID", Registry_RealID)
        ' Activation date parts are stored as separate encrypted strings in OFID, MFID and YFID.
        ' If any step here throws, the remaining values are skipped silently, and unset fields
        ' become empty strings in the insert below.
        Dim dy_Month_Year As CurrentDate
        Try
            dy_Month_Year.Day = CStr(Activation_generated_date.Day)
            dy_Month_Year.Month = CStr(Activation_generated_date.Month)
            dy_Month_Year.Year = CStr(Activation_generated_date.Year)
            dy_Month_Year.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, dy_Month_Year.Day)
            dy_Month_Year.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, dy_Month_Year.Month)
            dy_Month_Year.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, dy_Month_Year.Year)
            MyReg.SetValue("OFID", dy_Month_Year.Day)
            MyReg.SetValue("MFID", dy_Month_Year.Month)
            MyReg.SetValue("YFID", dy_Month_Year.Year)
        Catch ex As Exception
        End Try
        Dim Yahooid_Registry As String
        Dim UUID_Registry As String
        Dim KLID_Registry As String
        ' The numeric key from the server is encrypted once. The same result goes to the registry,
        ' the database row and both follow-up helpers, so all of these copies always agree.
        Yahooid_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Actual_serialno_numerickey)
        MyReg.SetValue("Yahoo", Yahooid_Registry)
        UUID_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, No_of_Days_License)
        MyReg.SetValue("UUID", UUID_Registry)
        Digit_16_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_16DigitSerialNumber.Text)
        MyReg.SetValue("Digit16", Digit_16_Registry)
        ' Fixed module marker, encrypted and saved under a value name specific to this module
        ' (TMAID here).
        RegistryPath_TMAID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "TCAAT_Active")
        MyReg.SetValue("TMAID", RegistryPath_TMAID)
        KLID_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KL_ID_Registry)
        MyReg.SetValue("KLID", KLID_Registry)
        MyReg.Close()

        Dim StrInser_Query As String
        StrInser_Query = Nothing
        ' Second store for the same values: the local tree database reached through OleDb, written
        ' after the registry key is closed.
        Dim mySqlDb As String = GetConnectionStringTree()
        Using myOleDbConnection As New System.Data.OleDb.OleDbConnection(mySqlDb)
            myOleDbConnection.Open()
            StrInser_Query = "Insert into [Java_T] ([CompID],[FUID],[RFID],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TMAID]) values (?,?,?,?,?,?,?,?,?,?,?)"
            Using myOleDbCommand As New System.Data.OleDb.OleDbCommand(StrInser_Query, myOleDbConnection)
                ' OleDb "?" placeholders bind by position. The order of these 11 values must
                ' follow the 11 columns in the insert text, or values land in the wrong columns.
                For Each insertValue As String In New String() {Registry_ComputerID, Registry_GenID, Registry_RealID, dy_Month_Year.Day, dy_Month_Year.Month, dy_Month_Year.Year, Yahooid_Registry, UUID_Registry, KLID_Registry, Digit_16_Registry, RegistryPath_TMAID}
                    ' A Nothing value, for example a date part left unset when the date block
                    ' threw, is sent as an empty string.
                    myOleDbCommand.Parameters.AddWithValue("?", If(insertValue, String.Empty))
                Next
                myOleDbCommand.ExecuteNonQuery()
            End Using
            myOleDbConnection.Close()
        End Using

        ' Receives the encrypted hardware IDs, the adjusted server time, the client name and the
        ' encrypted numeric key after both stores are written.
        Check_for_JAVA_Details_In_Treedb_file(Registry_ComputerID, Registry_GenID, Registry_RealID, case_2, Txt_ClientName.Text, Yahooid_Registry)

        ' Module number 1 identifies TCAAT to the shared helper. The other two activation methods
        ' pass 2 and 3.
        Read_registry_wpps_And_Add_For_Particular_Modules(1, Yahooid_Registry)

        ' Runs last, so the server is updated only when every earlier step completed without
        ' throwing.
        Update_Activated_Details_In_server(1)

    End Sub


    ''' <summary>
    ''' Same sequence as the TCAAT activation, but it uses SerialNoKey_MST_eCTemplate, subkey and
    ''' table Java_CE, marker value eCTAID and module number 2.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCTemplate()

        Dim KL_ID_Registry As String
        Dim Actual_serialno_numerickey As String
        Dim No_of_Days_License As String
        Dim Activation_generated_date As Date
        Dim case_2 As Date
        Dim expirydate As Date
        Dim SQL As String
        ' Same six-column layout as the TCAAT query, taken from the eCTemplate license table. The
        ' reader below relies on that column order.
        SQL = "select SerialNoKey_MST_eCTemplate.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCTemplate.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, SerialNoKey_MST_eCTemplate.Activation_GeneratedDate,DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_eCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Using SqlConnection_obj As New SqlConnection(CRM_Connection_String)
            SqlConnection_obj.Open()
            Using SqlCommand_obj As New SqlCommand(SQL, SqlConnection_obj)
                SqlCommand_obj.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                Dim sqlreader As SqlDataReader = SqlCommand_obj.ExecuteReader()

                While sqlreader.Read()
                    Activation_generated_date = sqlreader.Item(0)
                    Actual_serialno_numerickey = sqlreader.Item(1)
                    No_of_Days_License = sqlreader.Item(2)
                    expirydate = sqlreader.Item(3)
                    case_2 = sqlreader.Item(4)
                    KL_ID_Registry = sqlreader.Item(5)
                End While

                sqlreader.Close()
            End Using
            SqlConnection_obj.Close()
        End Using

        ' Expiry is judged by the adjusted server date, and the local date must match it exactly.
        ' The same 30-day example holds: activation + 31 is refused.
        If case_2.Date > expirydate.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Now.Date <> case_2.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If
        Dim Registry_ComputerID As String
        Dim Registry_GenID As String
        Dim Registry_RealID As String
        Dim Digit_16_Registry As String = Nothing
        Dim RegistryPath_TMAID As String = Nothing
        Dim reg_name As String
        ' eCTemplate keeps its values apart from the other modules under this subkey, so
        ' activating one module does not overwrite another's values.
        reg_name = "MicrosoftWave3XL\Java_CE"
        Dim MyReg As RegistryKey
        MyReg = Registry.LocalMachine.OpenSubKey("Software", True)
        MyReg = MyReg.CreateSubKey(reg_name)
        Try
            Registry_ComputerID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
        Catch ex As Exception
            Registry_ComputerID = " "
        End Try
        MyReg.SetValue("CompID", Registry_ComputerID)
        Try
            Registry_GenID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId().ToString)
        Catch ex As Exception
            Registry_GenID = " "
        End Try
        MyReg.SetValue("FUID", Registry_GenID)
        Try
            Registry_RealID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            Registry_RealID = " "
        End Try
        MyReg.SetValue("RFID", Registry_RealID)
        Dim dy_Month_Year As CurrentDate
        Try
            dy_Month_Year.Day = CStr(Activation_generated_date.Day)
            dy_Month_Year.Month = CStr(Activation_generated_date.Month)
            dy_Month_Year.Year = CStr(Activation_generated_date.Year)
            dy_Month_Year.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, dy_Month_Year.Day)
            dy_Month_Year.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, dy_Month_Year.Month)
            dy_Month_Year.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, dy_Month_Year.Year)
            MyReg.SetValue("OFID", dy_Month_Year.Day)
            MyReg.SetValue("MFID", dy_Month_Year.Month)
            MyReg.SetValue("YFID", dy_Month_Year.Year)
        Catch ex As Exception
        End Try
        Dim Yahooid_Registry As String
        Dim UUID_Registry As String
        Dim KLID_Registry As String
        Yahooid_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Actual_serialno_numerickey)
        MyReg.SetValue("Yahoo", Yahooid_Registry)
        UUID_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, No_of_Days_License)
        MyReg.SetValue("UUID", UUID_Registry)
        Digit_16_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_16DigitSerialNumber.Text)
        MyReg.SetValue("Digit16", Digit_16_Registry)
        ' The marker text and its value name (eCTAID) differ from the TCAAT version. The insert
        ' below uses the same column name.
        RegistryPath_TMAID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "eCTemplate_Active")
        MyReg.SetValue("eCTAID", RegistryPath_TMAID)
        KLID_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KL_ID_Registry)
        MyReg.SetValue("KLID", KLID_Registry)
        MyReg.Close()

        Dim StrInser_Query As String
        StrInser_Query = Nothing
        Dim mySqlDb As String = GetConnectionStringTree()
        Using myOleDbConnection As New System.Data.OleDb.OleDbConnection(mySqlDb)
            myOleDbConnection.Open()
            ' The eleventh column is eCTAID here. The value array keeps the same positional order
            ' as in the TCAAT method.
            StrInser_Query = "Insert into [Java_CE] ([CompID],[FUID],[RFID],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[eCTAID]) values (?,?,?,?,?,?,?,?,?,?,?)"
            Using myOleDbCommand As New System.Data.OleDb.OleDbCommand(StrInser_Query, myOleDbConnection)
                For Each insertValue As String In New String() {Registry_ComputerID, Registry_GenID, Registry_RealID, dy_Month_Year.Day, dy_Month_Year.Month, dy_Month_Year.Year, Yahooid_Registry, UUID_Registry, KLID_Registry, Digit_16_Registry, RegistryPath_TMAID}
                    myOleDbCommand.Parameters.AddWithValue("?", If(insertValue, String.Empty))
                Next
                myOleDbCommand.ExecuteNonQuery()
            End Using
            myOleDbConnection.Close()
        End Using

        Check_for_JAVA_Details_In_Treedb_file(Registry_ComputerID, Registry_GenID, Registry_RealID, case_2, Txt_ClientName.Text, Yahooid_Registry)

        ' Module number 2 tells the shared helper that eCTemplate was activated.
        Read_registry_wpps_And_Add_For_Particular_Modules(2, Yahooid_Registry)

        ' Module number 2 again, so the server update goes to the eCTemplate entry. It is reached
        ' only if all earlier steps succeeded.
        Update_Activated_Details_In_server(2)

    End Sub

    ''' <summary>
    ''' Activates the eCAATBI module with the same steps, reading SerialNoKey_MST_eCAAT_BI and
    ''' storing into subkey and table Java_IB, with marker value TBISID and module number 3.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAATBI()

        Dim KL_ID_Registry As String
        Dim Actual_serialno_numerickey As String
        Dim No_of_Days_License As String
        Dim Activation_generated_date As Date
        Dim case_2 As Date
        Dim expirydate As Date
        Dim SQL As String
        ' Reads the eCAATBI license table with the same column order as the other two queries,
        ' including the Time_2_add_For_server minute shift on server time.
        SQL = "select SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_BI.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate,DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_BI Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Using SqlConnection_obj As New SqlConnection(CRM_Connection_String)
            SqlConnection_obj.Open()
            Using SqlCommand_obj As New SqlCommand(SQL, SqlConnection_obj)
                SqlCommand_obj.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                Dim sqlreader As SqlDataReader = SqlCommand_obj.ExecuteReader()

                While sqlreader.Read()
                    Activation_generated_date = sqlreader.Item(0)
                    Actual_serialno_numerickey = sqlreader.Item(1)
                    No_of_Days_License = sqlreader.Item(2)
                    expirydate = sqlreader.Item(3)
                    case_2 = sqlreader.Item(4)
                    KL_ID_Registry = sqlreader.Item(5)
                End While

                sqlreader.Close()
            End Using
            SqlConnection_obj.Close()
        End Using

        ' A license ends after the server date passes activation plus No_of_Days_License. A PC
        ' date that differs from the server date by even one day is also refused.
        If case_2.Date > expirydate.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Now.Date <> case_2.Date Then
            MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Registry_ComputerID As String
        Dim Registry_GenID As String
        Dim Registry_RealID As String
        Dim Digit_16_Registry As String = Nothing
        Dim RegistryPath_TMAID As String = Nothing
        Dim reg_name As String
        ' Subkey used only by eCAATBI. CreateSubKey below reuses it on a repeat activation.
        reg_name = "MicrosoftWave3XL\Java_IB"
        Dim MyReg As RegistryKey
        MyReg = Registry.LocalMachine.OpenSubKey("Software", True)
        MyReg = MyReg.CreateSubKey(reg_name)
        Try
            Registry_ComputerID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
        Catch ex As Exception
            Registry_ComputerID = " "
        End Try
        MyReg.SetValue("CompID", Registry_ComputerID)
        Try
            Registry_GenID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId().ToString)
        Catch ex As Exception
            Registry_GenID = " "
        End Try
        MyReg.SetValue("FUID", Registry_GenID)
        Try
            Registry_RealID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch ex As Exception
            Registry_RealID = " "
        End Try
        MyReg.SetValue("RFID", Registry_RealID)
        Dim dy_Month_Year As CurrentDate
        Try
            dy_Month_Year.Day = CStr(Activation_generated_date.Day)
            dy_Month_Year.Month = CStr(Activation_generated_date.Month)
            dy_Month_Year.Year = CStr(Activation_generated_date.Year)
            dy_Month_Year.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, dy_Month_Year.Day)
            dy_Month_Year.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, dy_Month_Year.Month)
            dy_Month_Year.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, dy_Month_Year.Year)
            MyReg.SetValue("OFID", dy_Month_Year.Day)
            MyReg.SetValue("MFID", dy_Month_Year.Month)
            MyReg.SetValue("YFID", dy_Month_Year.Year)
        Catch ex As Exception
        End Try
        Dim Yahooid_Registry As String
        Dim UUID_Registry As String
        Dim KLID_Registry As String
        Yahooid_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Actual_serialno_numerickey)
        MyReg.SetValue("Yahoo", Yahooid_Registry)
        UUID_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, No_of_Days_License)
        MyReg.SetValue("UUID", UUID_Registry)
        Digit_16_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_16DigitSerialNumber.Text)
        MyReg.SetValue("Digit16", Digit_16_Registry)
        ' eCAATBI's marker goes under the value name TBISID, which matches the last column of the
        ' Java_IB insert.
        RegistryPath_TMAID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "eCAATBI_Active")
        MyReg.SetValue("TBISID", RegistryPath_TMAID)
        KLID_Registry = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KL_ID_Registry)
        MyReg.SetValue("KLID", KLID_Registry)
        MyReg.Close()

        Dim StrInser_Query As String
        StrInser_Query = Nothing
        Dim mySqlDb As String = GetConnectionStringTree()
        Using myOleDbConnection As New System.Data.OleDb.OleDbConnection(mySqlDb)
            myOleDbConnection.Open()
            ' The column list ends in TBISID. The eleven values below still bind by position in
            ' the shared order.
            StrInser_Query = "Insert into [Java_IB] ([CompID],[FUID],[RFID],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TBISID]) values (?,?,?,?,?,?,?,?,?,?,?)"
            Using myOleDbCommand As New System.Data.OleDb.OleDbCommand(StrInser_Query, myOleDbConnection)
                For Each insertValue As String In New String() {Registry_ComputerID, Registry_GenID, Registry_RealID, dy_Month_Year.Day, dy_Month_Year.Month, dy_Month_Year.Year, Yahooid_Registry, UUID_Registry, KLID_Registry, Digit_16_Registry, RegistryPath_TMAID}
                    myOleDbCommand.Parameters.AddWithValue("?", If(insertValue, String.Empty))
                Next
                myOleDbCommand.ExecuteNonQuery()
            End Using
            myOleDbConnection.Close()
        End Using

        Check_for_JAVA_Details_In_Treedb_file(Registry_ComputerID, Registry_GenID, Registry_RealID, case_2, Txt_ClientName.Text, Yahooid_Registry)

        ' Module number 3 selects eCAATBI in the shared helper. It receives the same encrypted
        ' numeric key that was stored above.
        Read_registry_wpps_And_Add_For_Particular_Modules(3, Yahooid_Registry)


        ' Last step for eCAATBI. It reports activation to the server with module number 3 once
        ' both local stores and the helper calls have finished.
        Update_Activated_Details_In_server(3)

    End Sub

End Class
End Namespace
