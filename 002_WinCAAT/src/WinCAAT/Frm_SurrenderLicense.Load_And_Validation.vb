' Prepares and runs the license-surrender form. On load it picks a registry key based on which tab
' started the surrender and on the user type, and decodes the stored client name, serial key and
' three hardware values. It then queries the CRM SQL Server database for the serial's registration
' details and for product modules still active on this machine. Load fills shared fields
' (Global_serialNumber, Reg_EmailID, Reg_Password, Reg_CustID, Reg_Skey) and sets the validate
' button's caption, and Btn_Validate_Click relies on both, so it only works after Load has run.
' The validate handler either checks the entered credentials or registers new ones; on success it
' unlocks the surrender tab and button.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports WINCER_PF

Namespace WinCAAT
Partial Public Class Frm_SurrenderLicense
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every exception in the registry, decode and query block is swallowed by the outer Catch. The
    ''' form still reaches the visibility setup and EndProgressBar, but any steps after the failing
    ''' one are skipped.
    ''' </summary>
    Private Sub Frm_SurrenderLicense_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        processThread.Show("Checking for Internet Connection. Please wait")
        Dim COPENT As String = Nothing, COPNO As String = Nothing
        Dim COPKEY As String = Nothing
        Dim COMPID As String = Nothing, FUID As String = Nothing, RFID As String = Nothing
        ' Tab index 1 stays disabled until Btn_Validate_Click succeeds, because only that handler
        ' enables it.
        TabControl1.TabPages(1).Enabled = False
        Try
            Dim rkey As RegistryKey

            ' Surrender_From_Which_Tab values 1, 3, 7, 8, 10 and 12 select the Java_e, Java_CE,
            ' Java_S, Java_eP, Java_CEP and Java_SCT subkeys. Any other value leaves COPENT as
            ' Nothing, so COPENT.ToString throws and control jumps to the outer Catch.
            If Surrender_From_Which_Tab = 1 Then

                ' Type_of_user 0 reads the current-user hive and 1 reads the local-machine hive,
                ' and both open the key writable. For any other value rkey is never assigned, so
                ' GetValue throws into the outer Catch.
                If Type_of_user = 0 Then
                    rkey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_e", True)

                ElseIf Type_of_user = 1 Then
                    rkey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_e", True)

                End If
                ' Every subkey stores the same five value names, and a missing value falls back to
                ' the string "0".
                COPNO = rkey.GetValue("Digit16", "0")
                COMPID = rkey.GetValue("CompID", "0")
                FUID = rkey.GetValue("FUID", "0")
                RFID = rkey.GetValue("RFID", "0")
                COPENT = rkey.GetValue("USERID", "0")

            ElseIf Surrender_From_Which_Tab = 3 Then
                If Type_of_user = 0 Then
                    rkey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CE", True)

                ElseIf Type_of_user = 1 Then
                    rkey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CE", True)

                End If

                COPNO = rkey.GetValue("Digit16", "0")
                COMPID = rkey.GetValue("CompID", "0")
                FUID = rkey.GetValue("FUID", "0")
                RFID = rkey.GetValue("RFID", "0")
                COPENT = rkey.GetValue("USERID", "0")
            ElseIf Surrender_From_Which_Tab = 7 Then
                If Type_of_user = 0 Then
                    rkey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_S", True)

                ElseIf Type_of_user = 1 Then
                    rkey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_S", True)

                End If

                COPNO = rkey.GetValue("Digit16", "0")
                COMPID = rkey.GetValue("CompID", "0")
                FUID = rkey.GetValue("FUID", "0")
                RFID = rkey.GetValue("RFID", "0")
                COPENT = rkey.GetValue("USERID", "0")
            ElseIf Surrender_From_Which_Tab = 8 Then
                If Type_of_user = 0 Then
                    rkey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_eP", True)

                ElseIf Type_of_user = 1 Then
                    rkey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_eP", True)

                End If

                COPNO = rkey.GetValue("Digit16", "0")
                COMPID = rkey.GetValue("CompID", "0")
                FUID = rkey.GetValue("FUID", "0")
                RFID = rkey.GetValue("RFID", "0")
                COPENT = rkey.GetValue("USERID", "0")
            ElseIf Surrender_From_Which_Tab = 10 Then
                If Type_of_user = 0 Then
                    rkey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CEP", True)

                ElseIf Type_of_user = 1 Then
                    rkey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CEP", True)

                End If

                COPNO = rkey.GetValue("Digit16", "0")
                COMPID = rkey.GetValue("CompID", "0")
                FUID = rkey.GetValue("FUID", "0")
                RFID = rkey.GetValue("RFID", "0")
                COPENT = rkey.GetValue("USERID", "0")
            ElseIf Surrender_From_Which_Tab = 12 Then
                If Type_of_user = 0 Then
                    rkey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_SCT", True)

                ElseIf Type_of_user = 1 Then
                    rkey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_SCT", True)

                End If

                COPNO = rkey.GetValue("Digit16", "0")
                COMPID = rkey.GetValue("CompID", "0")
                FUID = rkey.GetValue("FUID", "0")
                RFID = rkey.GetValue("RFID", "0")
                COPENT = rkey.GetValue("USERID", "0")
            End If
            ' Surrender stays disabled until the credentials step succeeds, whatever the registry
            ' holds.
            Btn_Surrender.Enabled = False
            ' Both the client name and the serial key are run through DecryprJustMeBoth with the
            ' shared gWinPwd before being shown.
            Txt_ClientName.Text = DecryprJustMeBoth(gWinPwd, COPENT.ToString)
            COPKEY = DecryprJustMeBoth(gWinPwd, COPNO.ToString)
            ' The decoded key must contain at least four hyphen-separated groups; for example
            ' "AAAA-BBBB-CCCC-DDDD" fills the four boxes in order. Fewer groups throw
            ' IndexOutOfRangeException, which skips the registration lookup and the module check.
            Dim values As String() = COPKEY.Split("-")
            TextBox1.Text = values(0)
            TextBox2.Text = values(1)
            TextBox3.Text = values(2)
            TextBox4.Text = values(3)
            ' Global_serialNumber is the lookup key for the registration query, the module query,
            ' the recount and the registration insert.
            Global_serialNumber = COPKEY

            '****** Added for eCAATFamily
            Txt_16DigitSerialNumber.Text = COPKEY
            ' This call sets the Reg_ fields and the Btn_Validate caption, which decide which
            ' branch Btn_Validate_Click takes. Its exceptions are not caught locally, so a
            ' database failure here skips the module check below.
            Validate_for_Registered_EmailID_available(Global_serialNumber)
            '******
            Try
                ' Each hardware value is decoded in its own Try, so if one fails it keeps its raw
                ' registry string while the others are still decoded. Trailing spaces are trimmed
                ' before the values are used as query parameters.
                Try
                    COMPID = DecryprJustMeBoth(gWinPwd, COMPID)
                    COMPID = COMPID.TrimEnd(" ")
                Catch ex As Exception

                End Try
                Try
                    FUID = DecryprJustMeBoth(gWinPwd, FUID)
                    FUID = FUID.TrimEnd(" ")
                Catch ex As Exception

                End Try
                Try
                    RFID = DecryprJustMeBoth(gWinPwd, RFID)
                    RFID = RFID.TrimEnd(" ")
                Catch ex As Exception

                End Try

                '******** Added for eCAATFamily Multiple Module Purchase
                Migration_From_eCAAT_to_eCAAT_Family.Check_for_Modules_Activated_for_Specified_Serial_Number(Global_serialNumber)
                ' The three decoded values are matched on the server together with this machine's
                ' MAC address.
                Check_In_server_for_Modules_Available_For_surrender_With_same_System(COMPID, FUID, RFID)

                '*****************************************************

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

        '//////////////////////////////////************************************/////////////////////////
        If Txt_ClientName.Text = Nothing And COPKEY = Nothing Then
        Else
            ' This block runs unless both the client name and the key are empty. In VB, comparing
            ' a string with Nothing treats "" as equal, so an empty name and key leave the
            ' controls in their designer state.
            Btn_Surrender.Visible = True
            Btn_ActivateSurrender.Visible = False
            Txt_Reason.Visible = True
            Lbl_ReasonForSurrending.Visible = True
            Lbl_CharLen.Visible = True
            Txt_ClientName.ReadOnly = True
            TextBox1.ReadOnly = True
            TextBox2.ReadOnly = True
            TextBox3.ReadOnly = True
            TextBox4.ReadOnly = True
            Txt_16DigitSerialNumber.ReadOnly = True
            Me.Text = "Surrender License"
        End If
        '/\/ dont remove the line below /\/
        EndProgressBar()
        '/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\
        Try
            ' Focus is brought back after the progress display closes, and any failure here is
            ' ignored.
            Me.BringToFront()
            Me.Activate()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The four Reg_ fields are cleared first, so a serial with no matching row leaves them Nothing
    ''' rather than holding stale values. If several rows match, the loop leaves the last row's
    ''' values. If none match, the labels and the button caption stay unchanged.
    ''' </summary>
    Private Sub Validate_for_Registered_EmailID_available(ByVal SKey As String)
        Reg_EmailID = Nothing
        Reg_Password = Nothing
        Reg_CustID = Nothing
        Reg_Skey = Nothing
        Dim connectionString As String

        connectionString = CRM_Connection_String
        Dim CstId As String = Nothing
        Dim Reader As SqlDataReader
        Using CRMCon As New SqlConnection(connectionString)
            CRMCon.Open()
            CstId = "select SerialNoKey_MST_New_Logic.Reg_EmailID,SerialNoKey_MST_New_Logic.Reg_Password,Customer_Mst.Cust_Id,SerialNoKey_MST_New_Logic.Sc_No from Customer_Mst join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.Cust_ID = customer_Mst.Cust_ID where  SerialNoKey_MST_New_Logic.generated_serialNo =  @SKey"
            Using Cmd As New SqlCommand(CstId, CRMCon)
                ' A Nothing key is sent as an empty string parameter.
                Cmd.Parameters.AddWithValue("@SKey", If(SKey, ""))
                Reader = Cmd.ExecuteReader()
                While Reader.Read()
                    ' A null Reg_EmailID marks the serial as unregistered, so the labels ask for
                    ' new credentials. The doubled ampersand displays as a single "&" in WinForms,
                    ' and the caption must match Btn_Validate_Click's comparisons exactly.
                    If Reader.IsDBNull(0) Then
                        Reg_EmailID = Nothing
                        lbl_EmailID.Text = "Enter Email ID :"
                        Lbl_Password.Text = "Enter Password :"
                        Btn_Validate.Text = "Register && Surrender"
                    Else
                        Reg_EmailID = Reader.Item(0).ToString()
                        lbl_EmailID.Text = "Enter Registered Email ID :"
                        Lbl_Password.Text = "Enter Registered Password :"
                        Reg_Password = Reader.Item(1).ToString()
                        Btn_Validate.Text = "Validate && Surrender"
                    End If


                    ' Cust_Id and Sc_No are kept for every row whether or not an email exists,
                    ' because the register branch keys its update and insert on them.
                    Reg_CustID = Reader.Item(2).ToString()
                    Reg_Skey = Reader.Item(3).ToString()
                End While
                Reader.Close()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Single quotes are doubled so the value fits inside a quoted T-SQL literal; for example
    ''' O'Neil becomes O''Neil, and Nothing becomes "".
    ''' </summary>
    Private Function Sql_Text(ByVal Value As String) As String
        Return If(Value, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' The handler branches on the exact caption set during Load, and any other caption skips both
    ''' branches and only runs the recount. Each early Exit Sub in a branch also skips the recount.
    ''' </summary>
    Private Sub Btn_Validate_Click(sender As Object, e As EventArgs) Handles Btn_Validate.Click
        ErrorProvider1.Clear()
        ' Each mismatch exits immediately, so reaching the final check means valid is 2.
        Dim valid As Integer = 0

        Try
            If Btn_Validate.Text = "Validate && Surrender" Then


                ' Both checks are exact, case-sensitive string comparisons against the values
                ' loaded from CRM.
                If Txt_EmailID.Text = Reg_EmailID Then
                    valid = valid + 1
                Else
                    EndProgressBar()
                    MessageBox.Show("Please enter registered Emailid", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Txt_Password.Text = Reg_Password Then
                    valid = valid + 1
                Else
                    EndProgressBar()
                    MessageBox.Show("Please enter Valid Password", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If valid >= 2 Then
                    Btn_Surrender.Enabled = True
                    TabControl1.TabPages(1).Enabled = True
                    TabControl1.TabPages(0).Enabled = False
                    TabControl1.SelectedIndex = 1
                End If
            ElseIf Btn_Validate.Text = "Register && Surrender" Then

                ' The register branch requires a non-empty email in the accepted format and a
                ' non-empty password before anything is written.
                If Txt_EmailID.Text = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please enter email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Not Validate_EmailID_Format(Txt_EmailID.Text) Then
                    EndProgressBar()
                    MessageBox.Show("Please enter Valid email id format", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If Txt_Password.Text = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please enter Password", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The entered credentials become the Reg_ fields, so the rest of the code treats
                ' them as the registered pair.
                Reg_EmailID = Txt_EmailID.Text
                Reg_Password = Txt_Password.Text

                '*** Added for eCAATFamily on 2021-04-21

                Dim Str_for_insert As String = Nothing
                ' The order is: CRM update, the same statement sent to the Azure helper, CRM
                ' insert, then the Azure insert. The CRM writes are not wrapped here, so a failure
                ' jumps to the outer Catch and the tab stays locked; Azure failures are ignored.
                Using cmn As New SqlConnection(CRM_Connection_String)
                    cmn.Open()
                    ' The update targets the row identified by Reg_CustID and Reg_Skey, both
                    ' loaded by Validate_for_Registered_EmailID_available.
                    Str_for_insert = "Update [SerialNoKey_MST_New_Logic] set [Reg_EmailID]= '" & Sql_Text(Reg_EmailID) & "',[Reg_Password]= '" & Sql_Text(Reg_Password) & "' where [Cust_id] = '" & Sql_Text(Reg_CustID) & "' and [Sc_No] = '" & Sql_Text(Reg_Skey) & "' "
                    Using ssadd_Product As New SqlCommand(Str_for_insert)
                        ssadd_Product.Connection = cmn
                        ssadd_Product.ExecuteNonQuery()
                    End Using
                    ' Update Email in Azure Table [SerialNoKey_MST_New_Logic]
                    Try
                        Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(Str_for_insert, "SerialNoKey_MST_New_Logic", False)
                    Catch ex As Exception

                    End Try

                    ' Insert Row in Table [Registered_eCAATFamily_Users]
                    Str_for_insert = Nothing
                    ' Reg_Activated_Date is computed on the server as GETDATE() shifted by
                    ' Time_2_add_For_server minutes; for example, 330 records server time plus
                    ' five and a half hours.
                    Str_for_insert = "Insert into [Registered_eCAATFamily_Users] ([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) values  ('" & Sql_Text(Reg_CustID) & "','" & Sql_Text(Reg_Skey) & "','" & Sql_Text(Global_serialNumber) & "','" & Sql_Text(Txt_ClientName.Text) & "','" & Sql_Text(Reg_EmailID) & "','" & System.Environment.MachineName & "',DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))"
                    Using ssadd_Product As New SqlCommand(Str_for_insert)
                        ssadd_Product.Connection = cmn
                        ssadd_Product.ExecuteNonQuery()
                    End Using

                    ' Update Email in Azure Table [Registered_eCAATFamily_Users]
                    Try
                        ' The Azure statement is rebuilt with Time_2_add_For_Azure_server instead
                        ' of reusing the CRM string, because the two offsets are separate values.
                        Str_for_insert = "Insert into [Registered_eCAATFamily_Users] ([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) values  ('" & Sql_Text(Reg_CustID) & "','" & Sql_Text(Reg_Skey) & "','" & Sql_Text(Global_serialNumber) & "','" & Sql_Text(Txt_ClientName.Text) & "','" & Sql_Text(Reg_EmailID) & "','" & System.Environment.MachineName & "',DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()))"
                        Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(Str_for_insert, "Registered_eCAATFamily_Users", False)
                    Catch ex As Exception

                    End Try

                    cmn.Close()
                End Using


                ' This is the same unlock as the validate branch: surrender is enabled, tab 1 is
                ' shown, and tab 0 is disabled so the credentials cannot be edited again.
                Btn_Surrender.Enabled = True
                TabControl1.TabPages(1).Enabled = True
                TabControl1.TabPages(0).Enabled = False
                TabControl1.SelectedIndex = 1
            End If

            ' Validating again for registered email
            Try
                ' The recount stores in Reg_CustomersCount how many registration rows match this
                ' serial, Sc_No and Cust_ID. COUNT returns one row, so the loop body runs once. On
                ' error the field keeps its previous value.
                Dim Reg_userDetails As SqlDataReader
                Dim Check_for_EmailID_row As String = Nothing
                Check_for_EmailID_row = "Select count(Generated_SerialNo) from Registered_eCAATFamily_Users where Generated_SerialNo = @SerialNo and SKey_ID = @SKeyID and Cust_ID = @CustID "
                Using CRMCon As New SqlConnection(CRM_Connection_String)
                    CRMCon.Open()
                    Using Cmd As New SqlCommand(Check_for_EmailID_row, CRMCon)
                        Cmd.Parameters.AddWithValue("@SerialNo", If(Global_serialNumber, ""))
                        Cmd.Parameters.AddWithValue("@SKeyID", If(Reg_Skey, ""))
                        Cmd.Parameters.AddWithValue("@CustID", If(Reg_CustID, ""))
                        Reg_userDetails = Cmd.ExecuteReader()
                        While Reg_userDetails.Read()
                            If Reg_userDetails.IsDBNull(0) Then
                                Reg_CustomersCount = 0
                            Else
                                Reg_CustomersCount = Reg_userDetails.Item(0)
                            End If
                        End While
                        Reg_userDetails.Close()
                    End Using
                    CRMCon.Close()
                End Using
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub
    Private Function Validate_EmailID_Format(ByVal EmailID As String) As Boolean
        Const Email_pattern As String = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim Validate_Email_Id As Match = Regex.Match(EmailID, Email_pattern)
        If Validate_Email_Id.Success Then
            ' EMail is in valid format
            Return True
        Else
            ' Email is not in valid format
            Return False
        End If
    End Function
    ''' <summary>
    ''' Typed spaces are discarded, and SuppressKeyPress also stops the key from reaching the
    ''' control.
    ''' </summary>
    Private Sub Txt_EmailID_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_EmailID.KeyDown
        If e.KeyCode = Keys.Space Then      ' It is for Keyboard Space Key
            e.SuppressKeyPress = True ' To remove the error/dingling sound from keydown event 
        End If
    End Sub

    Private Sub Check_In_server_for_Modules_Available_For_surrender_With_same_System(ByVal CompID As String, ByVal Fuid As String, ByVal RFID As String)
        Dim MACADDKEY As String = Nothing
        Dim modules_Activated_for_specifiedSerialNumber As New ArrayList
        Try
            MACADDKEY = cHardware.GetMACAddress().Trim
        Catch ex As Exception
            MACADDKEY = ""
        End Try
        Try

            Dim Model As SqlDataReader
            Dim match_condition_in_server As String = Nothing
            ' UNION ALL covers six per-product tables, each tagging its rows with a literal
            ' AppType. A row qualifies only if the four hardware values and the serial match,
            ' Activation_status is 1, and surrender_Status is 0. Activation_GeneratedDate plus
            ' No_of_Days_License days must also be at or after the shifted server time; for
            ' example, a 365-day license stays listed until 365 days after activation on that
            ' clock.
            match_condition_in_server = "select  SC_No ,'eCAAT' as [AppType] from  SerialNoKey_MST_eCAAT where mother_Board = @CompID and Processor_Id = @Fuid and Mac_Address= @MacAddress and Volume_serial = @RFID and Activation_status = 1 and surrender_Status = 0 and Generated_SerialNo = @SerialNo and DATEADD(day,No_of_Days_License,Activation_GeneratedDate) > =  DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) union all select  SC_No ,'eCTemplate' as [AppType] from  SerialNoKey_MST_eCTemplate where mother_Board = @CompID and Processor_Id = @Fuid and Mac_Address= @MacAddress and Volume_serial = @RFID and Activation_status = 1 and surrender_Status = 0 and Generated_SerialNo = @SerialNo and DATEADD(day,No_of_Days_License,Activation_GeneratedDate) > =  DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) union all select  SC_No ,'sCAAT' as [AppType] from  SerialNoKey_MST_sCAAT where mother_Board = @CompID and Processor_Id = @Fuid and Mac_Address= @MacAddress and Volume_serial = @RFID and Activation_status = 1 and surrender_Status = 0 and Generated_SerialNo = @SerialNo and DATEADD(day,No_of_Days_License,Activation_GeneratedDate) > =  DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) union all select  SC_No ,'eCAAT_Pro' as [AppType] from  SerialNoKey_MST_eCAAT_pro where mother_Board = @CompID and Processor_Id = @Fuid and Mac_Address= @MacAddress and Volume_serial = @RFID and Activation_status = 1 and surrender_Status = 0 and Generated_SerialNo = @SerialNo and DATEADD(day,No_of_Days_License,Activation_GeneratedDate) > =  DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) union all select  SC_No ,'eCTemplate_Pro' as [AppType] from  SerialNoKey_MST_eCTemplate_pro where mother_Board = @CompID and Processor_Id = @Fuid and Mac_Address= @MacAddress and Volume_serial = @RFID and Activation_status = 1 and surrender_Status = 0 and Generated_SerialNo = @SerialNo and DATEADD(day,No_of_Days_License,Activation_GeneratedDate) > =  DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) union all select  SC_No ,'SCTemplate' as [AppType] from  SerialNoKey_MST_SCTemplate where mother_Board = @CompID and Processor_Id = @Fuid and Mac_Address= @MacAddress and Volume_serial = @RFID and Activation_status = 1 and surrender_Status = 0 and Generated_SerialNo = @SerialNo and DATEADD(day,No_of_Days_License,Activation_GeneratedDate) > =  DATEADD(minute," & Time_2_add_For_server & ",GETDATE())"
            Using conserver As New SqlConnection(CRM_Connection_String)
                conserver.Open()
                Using Cmd As New SqlCommand(match_condition_in_server, conserver)
                    Cmd.Parameters.AddWithValue("@CompID", If(CompID, ""))
                    Cmd.Parameters.AddWithValue("@Fuid", If(Fuid, ""))
                    Cmd.Parameters.AddWithValue("@MacAddress", If(MACADDKEY, ""))
                    Cmd.Parameters.AddWithValue("@RFID", If(RFID, ""))
                    Cmd.Parameters.AddWithValue("@SerialNo", If(Global_serialNumber, ""))
                    Model = Cmd.ExecuteReader()
                    While Model.Read
                        ' Primary_Key_SC_No is overwritten for each row, so it ends up holding the
                        ' SC_No of whichever row is read last.
                        Primary_Key_SC_No = Model.Item(0)
                        modules_Activated_for_specifiedSerialNumber.Add(Model.Item(1).ToString)
                    End While
                    Model.Close()
                End Using
                conserver.Close()
            End Using
            Try
                ' The count includes every qualifying row, so two rows with the same AppType count
                ' as two.
                Modules_Available_for_Skey = modules_Activated_for_specifiedSerialNumber.Count
            Catch ex As Exception
            End Try

            ' Each known AppType ticks and enables its checkbox. Unknown tags are ignored, and
            ' checkboxes for modules not returned keep their designer state.
            For i = 0 To modules_Activated_for_specifiedSerialNumber.Count - 1

                If modules_Activated_for_specifiedSerialNumber.Item(i).ToString = "eCAAT" Then
                    Chk_eCAAT.Checked = True
                    Chk_eCAAT.Enabled = True

                ElseIf modules_Activated_for_specifiedSerialNumber.Item(i).ToString = "eCTemplate" Then
                    Chk_ecTemplate.Checked = True
                    Chk_ecTemplate.Enabled = True

                ElseIf modules_Activated_for_specifiedSerialNumber.Item(i).ToString = "sCAAT" Then
                    Chk_sCAAT.Checked = True
                    Chk_sCAAT.Enabled = True

                ElseIf modules_Activated_for_specifiedSerialNumber.Item(i).ToString = "eCAAT_Pro" Then
                    Chk_eCAAT_Pro.Checked = True
                    Chk_eCAAT_Pro.Enabled = True

                ElseIf modules_Activated_for_specifiedSerialNumber.Item(i).ToString = "eCTemplate_Pro" Then
                    Chk_ecTemplatePro.Checked = True
                    Chk_ecTemplatePro.Enabled = True

                ElseIf modules_Activated_for_specifiedSerialNumber.Item(i).ToString = "SCTemplate" Then
                    Chk_sCTemplate.Checked = True
                    Chk_sCTemplate.Enabled = True
                End If


            Next i
        Catch ex As Exception
            ' Any failure in the query or the checkbox updates is reported as a connectivity
            ' problem. Load then continues to the visibility setup.
            MessageBox.Show("Please check your internet connection!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


End Class
End Namespace
