Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports System.Text.RegularExpressions

Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

    ''***************************Added for Versioning on 10062017********************************************************************
    ''**********************************************************************************


    ''Created 06082021*******************************

    Private Function Validation_for_Valid_EmailID_Password() As Boolean
        ErrorProvider1.Clear()
        Reg_EmailID = Nothing
        Reg_Password = Nothing

        If LCase(Txt_EmailID.Text) = Nothing Then
            Activation_Global_Variables.EndProgressBar()
            MessageBox.Show("Please enter email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            If Validate_EmailID_Format(LCase(Txt_EmailID.Text)) = False Then
                Activation_Global_Variables.EndProgressBar()
                MessageBox.Show("Please enter Valid email id format", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If
        If Txt_Password.Text = Nothing Then
            Activation_Global_Variables.EndProgressBar()
            MessageBox.Show("Please enter Password", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Dim Conn_new_Sqlserveer As String = Activation_Global_Variables.CRM_Connection_String
        Dim retrieve_Emailids_From_Server_Query As String = Nothing

        Dim Sqldr_Verify_Email_Password As SqlDataReader
        If Rb_New_Registration.Checked = True Then

            If txt_Reenter_Reg_Password.Text <> Txt_Password.Text Then
                Activation_Global_Variables.EndProgressBar()
                MessageBox.Show("Mismatch in Entered Password and re-enter password", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            Using Sqlcnn = New SqlConnection(Conn_new_Sqlserveer)
                Sqlcnn.Open()
                retrieve_Emailids_From_Server_Query = "select Reg_EmailID from SerialNoKey_MST_New_Logic where Reg_EmailID like @EmailPattern"
                Using cmd = New SqlCommand(retrieve_Emailids_From_Server_Query, Sqlcnn)
                    cmd.Parameters.AddWithValue("@EmailPattern", "%" & LCase(Txt_EmailID.Text) & "%")
                    Sqldr_Verify_Email_Password = cmd.ExecuteReader()
                    While Sqldr_Verify_Email_Password.Read()
                        If Sqldr_Verify_Email_Password.IsDBNull(0) = False Then
                            Reg_EmailID = Sqldr_Verify_Email_Password(0).ToString
                        End If

                    End While
                    Sqldr_Verify_Email_Password.Close()
                End Using
            End Using

            If Reg_EmailID <> Nothing Then
                Activation_Global_Variables.EndProgressBar()
                MessageBox.Show("Specified Emailid is already registered", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            Else

                Reg_EmailID = (LCase(Txt_EmailID.Text))
                Reg_Password = Txt_Password.Text
            End If

        ElseIf Rb_Existing_Registration.Checked = True Then
            Using Sqlcnn = New SqlConnection(Conn_new_Sqlserveer)
                Sqlcnn.Open()
                If Reg_CustID.Contains("WADA") Then
                    retrieve_Emailids_From_Server_Query = "Select Enrollment_Details.Reg_Emailid,Enrollment_Details.Reg_Password,Organisation_Details.O_ID from Enrollment_Details " &
                        " Join Organisation_Details on Organisation_Details.O_ID = Enrollment_Details.O_ID " &
                        " where Organisation_Details.Cust_ID = @CustID and Enrollment_Details.reg_Emailid like @EmailPattern"
                Else
                    retrieve_Emailids_From_Server_Query = "select Reg_EmailID,Reg_Password from SerialNoKey_MST_New_Logic where Reg_EmailID like @EmailPattern"
                End If
                Using cmd = New SqlCommand(retrieve_Emailids_From_Server_Query, Sqlcnn)
                    If Reg_CustID.Contains("WADA") Then
                        cmd.Parameters.AddWithValue("@CustID", Reg_CustID)
                    End If
                    cmd.Parameters.AddWithValue("@EmailPattern", "%" & LCase(Txt_EmailID.Text) & "%")
                    Sqldr_Verify_Email_Password = cmd.ExecuteReader()
                    While Sqldr_Verify_Email_Password.Read()
                        If Sqldr_Verify_Email_Password.IsDBNull(0) = False Then
                            Reg_EmailID = Sqldr_Verify_Email_Password(0).ToString
                        End If
                        If Sqldr_Verify_Email_Password.IsDBNull(1) = False Then
                            Reg_Password = Sqldr_Verify_Email_Password(1).ToString
                        End If
                        Try
                            If Reg_CustID.Contains("WADA") Then
                                Order_ID = Sqldr_Verify_Email_Password(2).ToString
                            End If
                        Catch ex As Exception

                        End Try
                    End While
                    Sqldr_Verify_Email_Password.Close()
                End Using
            End Using

            If LCase(Reg_EmailID) <> LCase(Txt_EmailID.Text) Then
                Activation_Global_Variables.EndProgressBar()
                MessageBox.Show("Please enter registered email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            Else
                If Reg_CustID.Contains("WADA") Then
                    If Reg_Password = Nothing Or Reg_Password = Txt_Password.Text Then
                        Reg_Password = Txt_Password.Text
                    Else
                        Activation_Global_Variables.EndProgressBar()
                        MessageBox.Show("Please enter valid Password", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If

                Else
                    If Reg_Password <> Txt_Password.Text Then
                        Activation_Global_Variables.EndProgressBar()
                        MessageBox.Show("Please enter valid Password", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If

            End If

        End If

        Return True
    End Function

    Private Function Validate_EmailID_Format(ByVal EmailID As String) As Boolean
        Dim pattern As String = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"

        Dim match = Regex.Match(EmailID, pattern)
        If match.Success Then
            Return True
        Else
            Return False

        End If
    End Function

    Private Function Offline_Verify_SerialNumber_Click() As Boolean
        Dim Path_License As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\PRISAREX\eCAAT\License"
        Dim FILE_NAME As String = Nothing
        Dim FILE_DAT As String = Nothing
        Try
            If System.IO.Directory.Exists(Path_License) = False Then
                MessageBox.Show("Please Generate activation code request file & send to support@vendor.example to recieve the activation code", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            DigitKey_16 = Txt_16DigitSerialNumber.Text.Replace("-", "_")
            Try


                FILE_NAME = Path_License + "\" & DigitKey_16 & ".licinfo"
                FILE_DAT = Path_License + "\" & DigitKey_16 & ".dat"
                If File.Exists(FILE_NAME) = True Then
                    If File.Exists(FILE_DAT) = False Then
                        MessageBox.Show("Please provide .dat file in License folder to activate ", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    Else
                        If offLine_Read_Datfile_For_modules_to_Activate(FILE_DAT) = True Then
                            Return True
                        Else
                            Return False
                        End If

                    End If
                Else
                    MessageBox.Show("Please Generate activation code request file & send to support@vendor.example to recieve the activation code", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Function

    Private Function offLine_Read_Datfile_For_modules_to_Activate(ByVal datfile As String) As Boolean
        Chk_Activate_eCAAT.Checked = False
        Chk_Activate_TCAAT.Checked = False
        Chk_Activate_eCTemplates.Checked = False
        Chk_Activate_eCAAT_BI.Checked = False
        Chk_Activate_eCAAT_TS.Checked = False

        Dim wppswithperiod As Object = Nothing
        Dim filecontents As String
        Using sr As New System.IO.StreamReader(datfile)
            filecontents = sr.ReadToEnd()

        End Using
        Dim splitstr() As String
        splitstr = filecontents.Split("-")
        Dim SplitStr2() As String
        Dim datestr2 As String
        Dim date3 As Date

        Try
            datestr2 = AES_Decrypt(splitstr(4), Activation_Global_Variables.gWinPwd)
            date3 = CDate(datestr2)
        Catch ex As Exception
        End Try

        wppswithperiod = AES_Decrypt(splitstr(2), Activation_Global_Variables.gWinPwd)

        If Now.Date > date3.Date Then
            MessageBox.Show("Please provide valid dat file", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else


            Try
                If wppswithperiod = Nothing Then
                    MessageBox.Show("Given serial number is invalid", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False

                End If
                SplitStr2 = wppswithperiod.Split(",")
            Catch ex As Exception

            End Try
            If CBool(SplitStr2(0)) Then
                Chk_Activate_eCAAT.Checked = True
                Chk_Activate_eCAAT.Text = "eCAAT - Ready to activate"
            Else
                Chk_Activate_eCAAT.Text = "eCAAT"
            End If
            If CBool(SplitStr2(1)) Then
                Chk_Activate_TCAAT.Checked = True
                Chk_Activate_TCAAT.Text = "T-CAAT - Ready to activate"
            Else
                Chk_Activate_TCAAT.Text = "T-CAAT"

            End If
            If CBool(SplitStr2(2)) Then
                Chk_Activate_eCTemplates.Checked = True
                Chk_Activate_eCTemplates.Text = "eC-Templates - Ready to activate"
            Else
                Chk_Activate_eCTemplates.Text = "eC-Templates"

            End If
            If CBool(SplitStr2(3)) Then
                Chk_Activate_eCAAT_BI.Checked = True
                Chk_Activate_eCAAT_BI.Text = "eCAAT BI - Ready to activate"
            Else
                Chk_Activate_eCAAT_BI.Text = "eCAAT BI"
            End If

            If CBool(SplitStr2(4)) Then
                Chk_Activate_eCAAT_TS.Checked = True
                Chk_Activate_eCAAT_TS.Text = "eCAAT TS - Ready to activate"
            Else
                Chk_Activate_eCAAT_TS.Text = "eCAAT TS"
            End If
            Try
                OFFLINE_Check_if_Any_License_is_Existing_With_This_System_Configuration()
            Catch ex As Exception
                Return False
            End Try
            Try
                Assign_WPPS_To_Global_Variables(wppswithperiod)
                Return True
            Catch ex As Exception
                Return False
            End Try

        End If


    End Function

    Private Sub OFFLINE_Check_if_Any_License_is_Existing_With_This_System_Configuration()
        Dim Machine_Details As String
        Machine_Details = Nothing
        Dim read_wppswith_comma() As String
        Dim REG_KEY As String = "WinCAAT\Java"
        Dim winkey As RegistryKey
        Try

            ''Added for Versioning on 10062017********************************************************************
            If UserType = "0" Then
                winkey = Registry.CurrentUser.OpenSubKey("Software\" & REG_KEY, True) '/current user
            ElseIf UserType = "1" Then
                winkey = Registry.LocalMachine.OpenSubKey("Software\" & REG_KEY, True) '/local user
            End If
            ''*****************************************************************************

            Machine_Details = winkey.GetValue("WPPS")
            Machine_Details = Decrypt(Activation_Global_Variables.gWinPwd, Machine_Details)

            winkey.Close()
            Modules_Active.Clear()
            If Machine_Details <> Nothing Then
                Dim Management_Details_Spl() As String = Machine_Details.Split("@")
                read_wppswith_comma = Management_Details_Spl(1).Split(",")
                If CBool(read_wppswith_comma(0)) = True Then
                    Chk_Activate_eCAAT.Checked = False
                    Chk_Activate_eCAAT.Text = "eCAAT - already active "
                    Modules_Active.Add("eCAAT")
                End If
                If CBool(read_wppswith_comma(1)) = True Then
                    Chk_Activate_TCAAT.Checked = False
                    Chk_Activate_TCAAT.Text = "T-CAAT - already active"
                    Modules_Active.Add("TCAAT")
                End If
                If CBool(read_wppswith_comma(2)) = True Then
                    Chk_Activate_eCTemplates.Checked = False
                    Chk_Activate_eCTemplates.Text = "eC-Templates - already active"
                    Modules_Active.Add("eC-Template")
                End If
                If CBool(read_wppswith_comma(3)) = True Then
                    Chk_Activate_eCAAT_BI.Checked = False
                    Chk_Activate_eCAAT_BI.Text = "eCAAT BI - already active"
                    Modules_Active.Add("eCAATBI")
                End If
                If CBool(read_wppswith_comma(4)) = True Then
                    Chk_Activate_eCAAT_TS.Checked = False
                    Chk_Activate_eCAAT_TS.Text = "eCAAT TS - already active"
                    Modules_Active.Add("eCAATTS")
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Assign_WPPS_To_Global_Variables(ByVal WPPS_For_Activation_Offline As String)
        Dim SplitStr_WPPS_For_Activation_Offline() As String = WPPS_For_Activation_Offline.Split(",")
        Dim SplitStr_WPPS_for_Original_global_WPPS() As String = WPPS_For_Activation_Offline.Split(",")
        If CBool(SplitStr_WPPS_For_Activation_Offline(0)) = True Then
            If Chk_Activate_eCAAT.Checked = False Then
                SplitStr_WPPS_For_Activation_Offline(0) = False
            End If
        End If
        If CBool(SplitStr_WPPS_For_Activation_Offline(1)) = True Then
            If Chk_Activate_TCAAT.Checked = False Then
                SplitStr_WPPS_For_Activation_Offline(1) = False
            End If
        End If
        If CBool(SplitStr_WPPS_For_Activation_Offline(2)) = True Then
            If Chk_Activate_eCTemplates.Checked = False Then
                SplitStr_WPPS_For_Activation_Offline(2) = False
            End If
        End If
        If CBool(SplitStr_WPPS_For_Activation_Offline(3)) = True Then
            If Chk_Activate_eCAAT_BI.Checked = False Then
                SplitStr_WPPS_For_Activation_Offline(3) = False
            End If
        End If
        If CBool(SplitStr_WPPS_For_Activation_Offline(4)) = True Then
            If Chk_Activate_eCAAT_TS.Checked = False Then
                SplitStr_WPPS_For_Activation_Offline(4) = False
            End If
        End If
        Activation_Global_Variables.New_SerialNo_Enable_Plans_For_Activation = SplitStr_WPPS_For_Activation_Offline(0) & "," & SplitStr_WPPS_For_Activation_Offline(1) & "," & SplitStr_WPPS_For_Activation_Offline(2) & "," & SplitStr_WPPS_For_Activation_Offline(3) & "," & SplitStr_WPPS_For_Activation_Offline(4)


        If Modules_Active.Count > 0 Then
            For d As Integer = 0 To Modules_Active.Count - 1
                If Modules_Active(d).ToString = "eCAAT" Then
                    SplitStr_WPPS_for_Original_global_WPPS(0) = True
                ElseIf Modules_Active(d).ToString = "TCAAT" Then
                    SplitStr_WPPS_for_Original_global_WPPS(1) = True
                ElseIf Modules_Active(d).ToString = "eC-Template" Then
                    SplitStr_WPPS_for_Original_global_WPPS(2) = True
                ElseIf Modules_Active(d).ToString = "eCAATBI" Then
                    SplitStr_WPPS_for_Original_global_WPPS(3) = True
                ElseIf Modules_Active(d).ToString = "eCAATTS" Then
                    SplitStr_WPPS_for_Original_global_WPPS(4) = True
                End If
            Next
        End If
        Activation_Global_Variables.Original_Global_WPPS_For_Activation = SplitStr_WPPS_for_Original_global_WPPS(0) & "," & SplitStr_WPPS_for_Original_global_WPPS(1) & "," & SplitStr_WPPS_for_Original_global_WPPS(2) & "," & SplitStr_WPPS_for_Original_global_WPPS(3) & "," & SplitStr_WPPS_for_Original_global_WPPS(4)

    End Sub

    Private Sub Btn_Offline_Activate_Click(sender As Object, e As EventArgs) Handles Btn_Offline_Activate.Click
        Dim FileNameSelected As String = Nothing

        DigitKey_16 = Txt_16DigitSerialNumber.Text.Replace("-", "_")
        FileNameSelected = LicenseDirectory + "\" & DigitKey_16 & ".licinfo"

        Dim LicInfoContents As String

        Using sr As New System.IO.StreamReader(FileNameSelected)

            LicInfoContents = sr.ReadToEnd()
            Dim FileName() As String
            FileName = FileNameSelected.Split("\")
            DatFIleName = FileName(FileName.Length - 1)

        End Using

        Console.WriteLine(LicInfoContents)
        txtFootPrintFile = LicInfoContents
        Dim DigitKey As String

        DigitKey = txtFootPrintFile
        Dim ByteArrayBytes As Byte()
        ByteArrayBytes = System.Text.Encoding.ASCII.GetBytes((DigitKey))
        txtFootPrint = GetMeCorrectly(DigitKey)

        GetActivationDatFile(FileNameSelected)

        Get_Plan_Details_From_Server(Digit16SerialNumber, txtGetActSerialNo.Text.ToString)


    End Sub

    Private Sub Btn_Previous_Attached_SerialNumber_Click(sender As Object, e As EventArgs) Handles Btn_Previous_Attached_SerialNumber.Click
        Try
            If My.Computer.Network.IsAvailable Then
                Dim Serials_Attached As New Frm_Attached_SerialNumbers
                Serials_Attached.ShowDialog()
            Else

                MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub txt_DemoSerialNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_DemoSerialNumber.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Back) = True Then
            Exit Sub
        End If
        If Len(txt_DemoSerialNumber.Text) = 4 Then
            txt_DemoSerialNumber.Text = txt_DemoSerialNumber.Text.Insert(4, "-")
            txt_DemoSerialNumber.SelectionStart = txt_DemoSerialNumber.TextLength
        ElseIf Len(txt_DemoSerialNumber.Text) = 9 Then
            txt_DemoSerialNumber.Text = txt_DemoSerialNumber.Text.Insert(9, "-")
            txt_DemoSerialNumber.SelectionStart = txt_DemoSerialNumber.TextLength
        ElseIf Len(txt_DemoSerialNumber.Text) = 14 Then
            txt_DemoSerialNumber.Text = txt_DemoSerialNumber.Text.Insert(14, "-")
            txt_DemoSerialNumber.SelectionStart = txt_DemoSerialNumber.TextLength
        End If
    End Sub

    Private Sub txt_DemoSerialNumber_TextChanged(sender As Object, e As EventArgs) Handles txt_DemoSerialNumber.TextChanged

        If txt_DemoSerialNumber.Text = Nothing Then
            Btn_Act_Demo_Lic.Enabled = False
        Else
            If Txt_16DigitSerialNumber.Text = txt_Verified_SerialNumber.Text Then
                Btn_Act_Demo_Lic.Enabled = False
            Else
                Btn_Act_Demo_Lic.Enabled = False
            End If
        End If
    End Sub

    Private Sub txt_Demo_EmailID_TextChanged(sender As Object, e As EventArgs) Handles txt_Demo_EmailID.TextChanged
        If txt_Demo_EmailID.Text = Nothing Then
            Btn_Act_Demo_Lic.Enabled = False
        Else
            Btn_Act_Demo_Lic.Enabled = True
        End If
    End Sub

    Private Sub Btn_DemoVerify_SerialNumber_Click(sender As Object, e As EventArgs) Handles Btn_DemoVerify_SerialNumber.Click
        Demo_Verify_SerialNumber()
    End Sub

End Class
End Namespace
