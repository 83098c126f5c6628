Imports System.Data.SqlClient
Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form


    Private Function _1st_Step_of_Validation() As Boolean
        Master_SerialNumber = Nothing
        If Txt_ClientName.Text = Nothing Or Len(Txt_ClientName.Text.Trim()) = 0 Then
            EndProgressBar()
            MessageBox.Show("Specify the Client Name", "SELVETEC", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            Return False
        ElseIf Txt_16DigitSerialNumber.Text = Nothing Then
            EndProgressBar()
            MessageBox.Show("Specify the Serial Number", "SELVETEC", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            Return False
        ElseIf Txt_16DigitSerialNumber.Text.Length <> 19 Then
            EndProgressBar()
            MessageBox.Show("Specify a correct Serial Number", "SELVETEC", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            Return False
        End If

        Try
            If My.Computer.Network.IsAvailable = True Then
            Else
                EndProgressBar()
                MessageBox.Show("There is no internet connection. Internet connection is required.", "SelveTec", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Return False
            End If
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show("There is no internet connection. Internet connection is required.", "SelveTec", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            Return False
        End Try

        '------------------Checking the Actual Serial Key Pattern complete------------------
        If One_License_with_Multiple_User = True Then
            If Nav_Combobox_value <> Nothing Then
                Cbo_Multiple_License_list.Items.Add(Nav_Combobox_value)
                Cbo_Multiple_License_list.SelectedIndex = 0
            End If
            Master_SerialNumber = Txt_16DigitSerialNumber.Text + Cbo_Multiple_License_list.SelectedItem.ToString
        Else
            Master_SerialNumber = Txt_16DigitSerialNumber.Text
        End If
        Check_for_Modules_Activated_for_Specified_Serial_Number(Master_SerialNumber)

        Dim Check_SelveTec_Tables_Exist_for_this_Serial_Number_And_Grid_Type_Systeminfo As String = Nothing
        Dim list_of_Products As New ArrayList
        Dim sqlDataReader_1 As SqlDataReader
        Dim OS_Name = My.Computer.Info.OSFullName
        Dim Get_custom_Activation_Code As String = Environment.MachineName & "/" & Environment.UserName

        If OS_Name.Contains("Server") = True Or OS_Name.Contains("Virtual") = True Then
            Check_SelveTec_Tables_Exist_for_this_Serial_Number_And_Grid_Type_Systeminfo = "select 'eCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code = @Activation_Code " _
       & " union all select 'TCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCAAT where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code = @Activation_Code " _
       & " union all select 'eCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCTemplate where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code =  @Activation_Code" _
       & " union all select 'eCAAT BI' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_BI where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code = @Activation_Code " _
       & " union all select 'eCAAT TS' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_TS where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code =  @Activation_Code" _
       & " union all select 'TCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCTemplate where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code = @Activation_Code " _
       & " union all select 'SCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_sCAAT where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code = @Activation_Code " _
       & " union all select 'eCAAT_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_Pro where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code =  @Activation_Code" _
       & " union all select 'TCAAT_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCAAT_Pro where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code =  @Activation_Code" _
       & " union all select 'eCTemplate_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCTemplate_pro where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code =  @Activation_Code" _
       & " union all select 'TCTemplate_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCTemplate_pro where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code =  @Activation_Code" _
       & " union all select 'SCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_SCTemplate where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code =  @Activation_Code" _
       & " union all select 'GSTCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_GMS where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 and Activation_Code =  @Activation_Code"
        Else
            Check_SelveTec_Tables_Exist_for_this_Serial_Number_And_Grid_Type_Systeminfo = "select 'eCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
        & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 " _
        & " union all select 'TCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCAAT where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
        & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select 'eCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCTemplate where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
        & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select 'eCAAT BI' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_BI where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
        & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select 'eCAAT TS' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_TS where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
        & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select 'TCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCTemplate where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
        & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
       & " union all select 'SCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_sCAAT where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
       & " union all select 'eCAAT_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_Pro where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
       & " union all select 'TCAAT_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCAAT_Pro where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
       & " union all select 'eCTemplate_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCTemplate_pro where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
       & " union all select 'TCTemplate_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCTemplate_pro where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
       & " union all select 'SCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_SCTemplate where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
       & " union all select 'GSTCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_GMS where Mother_Board = @Mother_Board" _
       & " and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No" _
       & " and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0"
        End If

        ' Define Connection String
        Dim sConnectionString As String
        sConnectionString = CRM_Connection_String
        ' Create a connection
        Using sqlConnection1 As New SqlConnection(sConnectionString)
            Dim cmd_1 As SqlCommand
            '' Open Connection
            sqlConnection1.Open()
            '' Define Command Text 
            cmd_1 = New SqlCommand(Check_SelveTec_Tables_Exist_for_this_Serial_Number_And_Grid_Type_Systeminfo, sqlConnection1)

            Using cmd_1
                cmd_1.Parameters.AddWithValue("@Mother_Board", If(System_Mother_Board, ""))
                cmd_1.Parameters.AddWithValue("@Processor_ID", If(System_Processor_ID, ""))
                cmd_1.Parameters.AddWithValue("@MAC_Address", If(System_MAC_Address, ""))
                cmd_1.Parameters.AddWithValue("@Volume_Serial", If(System_VolumeSerial, ""))
                cmd_1.Parameters.AddWithValue("@Serial_No", If(Master_SerialNumber, ""))
                cmd_1.Parameters.AddWithValue("@Activation_Code", If(Get_custom_Activation_Code, ""))
                '' Execute Multiple Results
                sqlDataReader_1 = cmd_1.ExecuteReader()
                While sqlDataReader_1.Read()
                    list_of_Products.Add(sqlDataReader_1.Item(0))
                    'Primary key on eCAAT, TCAAT, SCAAT, eCTemplate, TCTemplate, GSTCAAT is Sc_No
                    Primary_Key_SC_No = sqlDataReader_1.Item(1).ToString()
                    Cust_ID = sqlDataReader_1.Item(2).ToString

                End While
                ' Read the Close
                sqlDataReader_1.Close()
            End Using
            'Always a good sql connection close
            sqlConnection1.Close()
        End Using

        If list_of_Products.Count = 0 Then
            WINCER_PF.processThread.Close()
            MessageBox.Show("Previous installations of SelveTec Products have not been detected on this system or license has not been activated yet or is surrendered or already active or invalid serial number entered.", "SelveTec", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Return False
        Else
            Return True
        End If

    End Function

    Private Sub Find_serial_Key_is_with_single_or_Multiple_License(ByVal SKey As String)
        One_License_with_Multiple_User = False
        Cbo_Multiple_License_list.Items.Clear()
        Dim Connection_String As String = CRM_Connection_String
        Dim Get_total_Serial_Keys_On_System As String = Nothing
        Dim sqlDataReader_1 As SqlDataReader
        Dim Serial_keys As New ArrayList
        Get_total_Serial_Keys_On_System = "select Generated_serialNo from SerialNoKey_MST_New_Logic where Generated_serialNo like @SKey + '%' and Activation_Status = 1 and archive_status = 0 "
        Using sqlConnection1 As New SqlConnection(Connection_String)
            Dim cmd_1 As SqlCommand
            sqlConnection1.Open()
            '' Define Command Text 
            cmd_1 = New SqlCommand(Get_total_Serial_Keys_On_System, sqlConnection1)
            Using cmd_1
                cmd_1.Parameters.AddWithValue("@SKey", If(SKey, ""))
                '' Execute Multiple Results
                sqlDataReader_1 = cmd_1.ExecuteReader()
                While sqlDataReader_1.Read()
                    If sqlDataReader_1.Item(0).ToString.Contains("@") = True Then
                        One_License_with_Multiple_User = True
                    End If
                    Serial_keys.Add(sqlDataReader_1.Item(0))
                End While
                ' Read the Close
                sqlDataReader_1.Close()
            End Using
            'Always a good sql connection close
            sqlConnection1.Close()
        End Using
        If One_License_with_Multiple_User = True Then
            For J As Integer = 0 To Serial_keys.Count - 1
                Dim proceed_to_Next_Validation_Step As Boolean = Verify_system_configuration_to_Check_multiple_users_with_single_Serial_Key(Serial_keys(J).ToString)
                If proceed_to_Next_Validation_Step = True Then
                    Master_SerialNumber = Serial_keys(J).ToString
                    Dim result_1() As String
                    result_1 = Master_SerialNumber.ToString.Split("@")
                    Cbo_Multiple_License_list.Items.Add("@" & result_1(1).ToString)
                End If
            Next
            Try
                Cbo_Multiple_License_list.SelectedIndex = 0
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Function Verify_system_configuration_to_Check_multiple_users_with_single_Serial_Key(ByVal My_skey As String) As Boolean
        gQrySQL = "select Generated_SerialNo from SerialNoKey_MST_eCAAT where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID " _
        & " and Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_TCAAT where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID " _
        & " and Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_eCTemplate where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID " _
        & " and Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_eCAAT_BI where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID " _
        & " and Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_eCAAT_TS where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID and" _
        & " Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_TCTemplate where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID and" _
        & " Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_sCAAT where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID " _
        & " and Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_eCAAT_Pro where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID " _
        & " and Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_TCAAT_Pro where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID " _
        & " and Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_eCTemplate_pro where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID " _
        & " and Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_TCTemplate_pro where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID and" _
        & " Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_SCTemplate where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID " _
        & " and Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0" _
        & " union all select Generated_SerialNo from SerialNoKey_MST_GMS where Mother_Board = @Mother_Board" _
        & " and Processor_ID = @Processor_ID " _
        & " and Volume_Serial = @Volume_Serial and Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0"
        Dim sqlDataReader As SqlDataReader

        ' Define Connection String
        Dim sConnectionString As String
        sConnectionString = CRM_Connection_String
        ' Create a connection
        Using sqlConnection1 As New SqlConnection(sConnectionString)
            ' Open Connection
            sqlConnection1.Open()
            ' Define Command Text 
            Dim cmd As New SqlCommand(gQrySQL, sqlConnection1)


            Using cmd
                cmd.Parameters.AddWithValue("@Mother_Board", If(System_Mother_Board, ""))
                cmd.Parameters.AddWithValue("@Processor_ID", If(System_Processor_ID, ""))
                cmd.Parameters.AddWithValue("@Volume_Serial", If(System_VolumeSerial, ""))
                cmd.Parameters.AddWithValue("@My_skey", If(My_skey, ""))
                ' Execute Multiple Results
                sqlDataReader = cmd.ExecuteReader()
                While sqlDataReader.Read()
                    If IsDBNull(sqlDataReader.Item(0)) = True Then
                        Return False
                    Else
                        Return True
                    End If
                End While
                ' Read the Close
                sqlDataReader.Close()
            End Using

            'Always a good sql connection close
            sqlConnection1.Close()

        End Using
        Return Nothing
    End Function
    Private Sub _2nd_step_of_validation()
        gQrySQL = "Select [Reg_EmailID],[Reg_Password] from [SerialNoKey_MST_New_Logic] where [Generated_serialNo] = @Serial_No"
        Dim sqlDataReader As SqlDataReader

        Using sqlConnection1 As New SqlConnection(CRM_Connection_String)
            ' Open Connection
            sqlConnection1.Open()
            ' Define Command Text 
            Dim cmd As New SqlCommand(gQrySQL, sqlConnection1)
            Using cmd
                cmd.Parameters.AddWithValue("@Serial_No", If(Master_SerialNumber, ""))
                ' Execute Multiple Results
                sqlDataReader = cmd.ExecuteReader()
                While sqlDataReader.Read()
                    If sqlDataReader.IsDBNull(0) = False Then
                        Reg_EmailID = sqlDataReader.Item(0).ToString()
                    End If
                    If sqlDataReader.IsDBNull(1) = False Then
                        Reg_Password = sqlDataReader.Item(1).ToString()
                    End If
                End While
                ' Read the Close
                sqlDataReader.Close()
            End Using
            'Always a good sql connection close
            sqlConnection1.Close()
        End Using

        If Reg_EmailID Is Nothing Then
            lbl_Email_ID.Text = "Enter Email ID :"
            Lbl_Password.Text = "Enter Password :"
        Else
            lbl_Email_ID.Text = "Enter Registered Email ID :"
            Lbl_Password.Text = "Enter Registered Password :"
        End If
        TabControl1.TabPages.Item(0).Enabled = False
        TabControl1.TabPages.Item(1).Enabled = True
        TabControl1.SelectedIndex = 1
        Btn_ActivateSurrender.Text = "Re-activate"
    End Sub
    Private Sub Txt_EmailID_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_EmailID.KeyDown
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
        End If
    End Sub
End Class
End Namespace
