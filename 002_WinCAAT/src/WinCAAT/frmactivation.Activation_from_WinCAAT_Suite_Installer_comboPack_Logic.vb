Imports System.Management
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports PRISAREX_PF

Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

    Private Sub Chk_Show_Hide_password_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Show_Hide_password.CheckedChanged
        If Chk_Show_Hide_password.CheckState = CheckState.Checked Then
            Txt_Password.PasswordChar = ""
            Txt_Password.UseSystemPasswordChar = False
            txt_Reenter_Reg_Password.PasswordChar = ""
            txt_Reenter_Reg_Password.UseSystemPasswordChar = False
            Try
                If Rb_New_Registration.Checked = True Then
                    txt_Reenter_Reg_Password.UseSystemPasswordChar = False

                End If
            Catch ex As Exception

            End Try
            Chk_Show_Hide_password.Text = "Hide Password"

        Else
            Txt_Password.PasswordChar = "*"
            Txt_Password.UseSystemPasswordChar = True
            Try
                If Rb_New_Registration.Checked = True Then
                    txt_Reenter_Reg_Password.UseSystemPasswordChar = True
                End If
            Catch ex As Exception

            End Try

            Chk_Show_Hide_password.Text = "Show Password"

        End If
    End Sub
    Private Sub Change_END_Value_After_Activation_Functions()


        Dim strEND2 As String = Nothing
        Dim strWPPS As String = Nothing


        Dim MyKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", True)
        Try
            strEND2 = MyKey.GetValue("END", 0)

        Catch ex As Exception

        End Try
        Try
            strWPPS = MyKey.GetValue("WPPS", 0)

        Catch ex As Exception

        End Try
        Dim strLicenseValue2 As String()
        Dim str_strLicenseValue2 As String()
        Try


            If strEND2 <> vbNullString Then

                Try
                    Dim sample_O As String()
                    strEND2 = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, strEND2)
                    sample_O = strEND2.Split("@")
                    strEND2 = sample_O(1).ToString
                    strLicenseValue2 = strEND2.Split(",")
                Catch ex As Exception
                    MyKey.DeleteValue("END")
                    Exit Sub

                End Try

                Try
                    Dim sample_o2 As String()
                    strWPPS = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, strWPPS)
                    sample_o2 = strWPPS.Split("@")
                    strWPPS = sample_o2(1).ToString
                    str_strLicenseValue2 = strWPPS.Split(",")
                Catch ex As Exception
                End Try

                Dim Chk_eCAAT As Boolean = False
                Dim chk_TCashflow As Boolean = False
                Dim chk_eCTemplates As Boolean = False
                Dim chk_eCAAT_BI As Boolean = False
                Dim chk_eCAAT_TS As Boolean = False
                Dim chk_TCTemplates As Boolean = False
                Dim Chk_sCAAT As Boolean = False
                Dim Chk_Chk_eCAAT_Pro As Boolean = False
                Dim Chk_Chk_TCAAT_Pro As Boolean = False
                Dim Chk_Chk_eCTemplatesPro As Boolean = False
                Dim Chk_Chk_TCTemplatesPro As Boolean = False
                Dim Chk_SCTemplate As Boolean = False
                Dim Chk_GSTCAAT As Boolean = False

                Dim All_Clicked_Till_Now_bytes__encrypt As String = Nothing


                If CBool(str_strLicenseValue2(0)) = True Then
                    If CBool(strLicenseValue2(0)) = True Then
                        Chk_eCAAT = True
                    ElseIf Chk_Activate_eCAAT.Checked = True Then
                        Chk_eCAAT = True
                    End If

                End If

                If CBool(str_strLicenseValue2(1)) = True Then
                    If CBool(strLicenseValue2(1)) = True Then
                        chk_TCashflow = True
                    ElseIf Chk_Activate_TCAAT.Checked = True Then
                        chk_TCashflow = True
                    End If

                End If

                If CBool(str_strLicenseValue2(2)) = True Then
                    If CBool(strLicenseValue2(2)) = True Then
                        chk_eCTemplates = True
                    ElseIf Chk_Activate_eCTemplates.Checked = True Then
                        chk_eCTemplates = True
                    End If


                End If

                If CBool(str_strLicenseValue2(3)) = True Then
                    If CBool(strLicenseValue2(3)) = True Then
                        chk_eCAAT_BI = True
                    ElseIf Chk_Activate_eCAAT_BI.Checked = True Then
                        chk_eCAAT_BI = True
                    End If

                End If

                If CBool(str_strLicenseValue2(4)) = True Then
                    If CBool(strLicenseValue2(4)) = True Then
                        chk_eCAAT_TS = True
                    ElseIf Chk_Activate_eCAAT_TS.Checked = True Then
                        chk_eCAAT_TS = True
                    End If

                End If

                If CBool(str_strLicenseValue2(5)) = True Then
                    If CBool(strLicenseValue2(5)) = True Then
                        chk_TCTemplates = True
                    ElseIf Chk_Activate_TCTemplates.Checked = True Then
                        chk_TCTemplates = True
                    End If


                End If
                If CBool(str_strLicenseValue2(6)) = True Then
                    If CBool(strLicenseValue2(6)) = True Then
                        Chk_sCAAT = True
                    ElseIf Chk_Activate_sCAAT.Checked = True Then
                        Chk_sCAAT = True
                    End If


                End If
                If CBool(str_strLicenseValue2(7)) = True Then
                    If CBool(strLicenseValue2(7)) = True Then
                        Chk_Chk_eCAAT_Pro = True
                    ElseIf Chk_Activate_eCAAT_Pro.Checked = True Then
                        Chk_Chk_eCAAT_Pro = True
                    End If


                End If
                If CBool(str_strLicenseValue2(8)) = True Then
                    If CBool(strLicenseValue2(8)) = True Then
                        Chk_Chk_TCAAT_Pro = True
                    ElseIf Chk_Activate_TCAAT_Pro.Checked = True Then
                        Chk_Chk_TCAAT_Pro = True
                    End If


                End If
                If CBool(str_strLicenseValue2(9)) = True Then
                    If CBool(strLicenseValue2(9)) = True Then
                        Chk_Chk_eCTemplatesPro = True
                    ElseIf Chk_Activate_eCTemplatesPro.Checked = True Then
                        Chk_Chk_eCTemplatesPro = True
                    End If


                End If
                If CBool(str_strLicenseValue2(10)) = True Then
                    If CBool(strLicenseValue2(10)) = True Then
                        Chk_Chk_TCTemplatesPro = True
                    ElseIf Chk_Activate_TCTemplatesPro.Checked = True Then
                        Chk_Chk_TCTemplatesPro = True
                    End If


                End If
                If CBool(str_strLicenseValue2(11)) = True Then
                    If CBool(strLicenseValue2(11)) = True Then
                        Chk_SCTemplate = True
                    ElseIf Chk_Activate_SCTemplate.Checked = True Then
                        Chk_SCTemplate = True
                    End If


                End If
                If CBool(str_strLicenseValue2(12)) = True Then
                    If CBool(strLicenseValue2(12)) = True Then
                        Chk_GSTCAAT = True
                    ElseIf Chk_Activate_GSTCAAT.Checked = True Then
                        Chk_GSTCAAT = True
                    End If


                End If

                All_Clicked_Till_Now_bytes__encrypt = Chk_eCAAT & "," & chk_TCashflow & "," & chk_eCTemplates & "," & chk_eCAAT_BI & "," & chk_eCAAT_TS & "," & chk_TCTemplates & "," & Chk_sCAAT & "," & Chk_Chk_eCAAT_Pro & "," & Chk_Chk_TCAAT_Pro & "," & Chk_Chk_eCTemplatesPro & "," & Chk_Chk_TCTemplatesPro & "," & Chk_SCTemplate & "," & Chk_GSTCAAT

                Dim encrypt_END_data As String = Nothing


                encrypt_END_data = cHardware.GetMACAddress().Trim().ToString & "@" & All_Clicked_Till_Now_bytes__encrypt
                encrypt_END_data = Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, encrypt_END_data)

                MyKey.SetValue("END", encrypt_END_data)
                MyKey.Close()

            End If
        Catch ex As Exception
            MyKey.DeleteValue("END")
        End Try

    End Sub

    Public Sub Activation_from_WinCAAT_Suite_Installer_comboPack_Logic()
        Activation_Global_Variables.Hide_Msg_box_for_Combo_Offer = True
        If Cbo_Multiple_License_list.Items.Count > 0 Then
            One_License_with_Multiple_User = True
        Else
            One_License_with_Multiple_User = False
        End If

        Verify_SerialNumber()


        If Validation_for_Valid_EmailID_Password() = False Then
            Activation_Global_Variables.EndProgressBar()
            Exit Sub

        End If


        Try
            Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Catch ex As Exception
        End Try


        Try
            If My.Computer.Network.IsAvailable = True Then

                Try

                    Delete_License_Folder_Details_From_Progamdata()

                Catch ex As Exception

                End Try


            Else
                Activation_Global_Variables.STartProgressBar()

                MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub


            End If

        Catch ex As Exception

            Activation_Global_Variables.STartProgressBar()
            MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub

        End Try

        Try

            DialogResult = DialogResult.None
            Dim sClientName As String
            Try
                '**********Check the activation code entered by the user is correct or not********
                If txtGKClientName.Text = vbNullString Then
                    Activation_Global_Variables.STartProgressBar()
                    MessageBox.Show("Please enter Client Name", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If Txt_16DigitSerialNumber.Text = vbNullString Then
                    Activation_Global_Variables.STartProgressBar()
                    MessageBox.Show("Please enter serial number.", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                DigitKey_16 = Txt_16DigitSerialNumber.Text.Replace("-", "_")
                Digit16SerialNumber = Txt_16DigitSerialNumber.Text

                If DigitKey_16.Length < 19 Then
                    MessageBox.Show("Serial Number is not valid", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim strSerno As New StringBuilder(DigitKey_16)
                txtGetActSerialNo.Text = strSerno.Chars(2) & strSerno.Chars(3) & strSerno.Chars(6) & strSerno.Chars(8) & strSerno.Chars(10) & strSerno.Chars(13) & strSerno.Chars(15) & strSerno.Chars(16)


                If txtGetActSerialNo.Text.Length < 8 Then
                    MessageBox.Show("Serial Number is not valid", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            Catch ex As Exception

            End Try

            '**********Checking the activation code entered by the user is correct or not********

            Dim total As Integer
            Dim First_Date As Integer
            total = 0
            Try

                For i As Integer = 0 To Len(txtGetActSerialNo.Text) - 1
                    total += CInt(txtGetActSerialNo.Text(i).ToString)
                Next


                Dim Step1 As Integer = 0

                If Len(total) > 1 Then

                    For i As Integer = 0 To Len(total.ToString) - 1
                        Step1 += CInt(total.ToString()(i).ToString())
                    Next
                End If

                If Len(Step1.ToString) = 1 Then

                    First_Date = Step1.ToString
                    GoTo IF_Condition_Check
                End If
                Dim Step2 As Integer = 0

                If Len(Step1) > 1 Then

                    For i As Integer = 0 To Len(Step1.ToString) - 1
                        Step2 += CInt(Step1.ToString()(i).ToString())
                    Next
                End If


                If Len(Step2.ToString) = 1 Then

                    First_Date = Step2.ToString
                    GoTo IF_Condition_Check
                End If

                Dim Step3 As Integer = 0

                If Len(Step2) > 1 Then

                    For i As Integer = 0 To Len(Step2.ToString) - 1
                        Step3 += CInt(Step2.ToString()(i).ToString())
                    Next
                End If
                If Len(Step3.ToString) = 1 Then

                    First_Date = Step3.ToString
                    GoTo IF_Condition_Check

                End If
            Catch ex As Exception

                Activation_Global_Variables.EndProgressBar()
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
IF_Condition_Check:

            Select Case First_Date
                Case 1
                    First_Date = 30
                Case 2
                    First_Date = 60
                Case 3
                    First_Date = 90
                Case 4
                    First_Date = 180
                Case 5
                    First_Date = 365
                Case 6
                    First_Date = 730
                Case 7
                    First_Date = 1095
                Case 8
                    First_Date = 1825
                Case 9
                    First_Date = 15
            End Select

            Days_Available_for_Activation = Check_No_of_Days_Available_for_the_Module()

            Dim Act_Days As Integer = 0


            If One_License_with_Multiple_User = True Then

                Act_Days = DateDiff(DateInterval.Day, Activation_Global_Variables.My_activated_date, Activation_Global_Variables.Multiple_User_Server_Date)
                If Act_Days > 0 Then
                    Days_Available_for_Activation = Days_Available_for_Activation - (Act_Days)
                Else
                    Dim Balance_Days As Integer = 0
                    Balance_Days = DateDiff(DateInterval.Day, Serial_Key_Generated_in_CRM, Activation_Global_Variables.Multiple_User_Server_Date)

                    If (Balance_Days + 1) > 60 Then
                        Dim Eff_Days As Integer = (Balance_Days + 1) - 60
                        Days_Available_for_Activation = Days_Available_for_Activation - (Eff_Days)

                    Else
                        Days_Available_for_Activation = Days_Available_for_Activation

                    End If

                End If

            Else
                Dim Act_Balance_Days As Integer = 0
                Act_Balance_Days = DateDiff(DateInterval.Day, Serial_Key_Generated_in_CRM, Activation_Global_Variables.Multiple_User_Server_Date)

                If (Act_Balance_Days + 1) > 60 Then
                    Dim Eff_Days As Integer = (Act_Balance_Days + 1) - 60
                    Days_Available_for_Activation = Days_Available_for_Activation - (Eff_Days)
                    Try

                        Activation_Global_Variables.My_activated_date = Activation_Global_Variables.Multiple_User_Server_Date.AddDays(-Eff_Days)

                    Catch ex As Exception

                    End Try


                Else

                    Days_Available_for_Activation = Days_Available_for_Activation

                    Activation_Global_Variables.My_activated_date = Activation_Global_Variables.Multiple_User_Server_Date

                End If

            End If


            Dim NoOfDays As Integer
            NoOfDays = Days_Available_for_Activation

            sClientName = txtGKClientName.Text

            '***********Generate client name code******************

            Try
                sClientName = sClientName.Replace(" ", "_")
                txtGeneratedKey.Text = GetFootPrint(sClientName, txtGetActSerialNo.Text, NoOfDays.ToString)

                Dim strCompleteLic As String = ""
                strCompleteLic = sClientName & vbCrLf & txtGetActSerialNo.Text & CboDays.Text & txtGeneratedKey.Text

                '*******Directory path for license file path********
                Dim strLicenseDirectory As String = Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\License"

                If Directory.Exists(strLicenseDirectory) Then
                Else
                    Directory.CreateDirectory(strLicenseDirectory)
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

            '**********Copy the License file the path of the help and My documents******
            Try

                Activation_Global_Variables.gHelpFile = "C:\Users\" & Environment.UserName & "\AppData\Roaming\PRISAREX Infotech Ltd"
            Catch ex As Exception

            End Try

            Dim Full_Path_of_3_Folders As String = Nothing

            '******* file path for license file path********
            Try
                Full_Path_of_3_Folders = LicenseDirectory & "\" & DigitKey_16 & ".licinfo"
                Dim strLicenseFilePath0 As String = Full_Path_of_3_Folders

                If File.Exists(strLicenseFilePath0) Then
                    File.Delete(strLicenseFilePath0)
                Else

                End If

                Dim writer As New StreamWriter(strLicenseFilePath0)
                writer.Write(txtGeneratedKey.Text)
                writer.Close()

            Catch ex As Exception
                Try
                    Full_Path_of_3_Folders = Activation_Global_Variables.gHelpFile & "\" & DigitKey_16 & ".licinfo"

                    Dim writer2 As New StreamWriter(Full_Path_of_3_Folders)
                    writer2.Write(txtGeneratedKey.Text)
                    writer2.Close()
                    If Radio_Offline.Checked = True Then
                        If MessageBox.Show("Please send the file " & vbCrLf & " " & DigitKey_16 & ".licinfo " & vbCrLf & "to support@licensing.example to recieve the activation code." & vbCrLf & " Do you want to goto the location of the file", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                            Process.Start(Activation_Global_Variables.gHelpFile)
                        End If

                    ElseIf Radio_Online.Checked = True Then

                        processThread.Show("Activating the application" & vbCrLf & "Please Wait")
                        CallOnlineActivationDetails(Full_Path_of_3_Folders)
                        processThread.Close()
                    End If


                Catch ex2 As Exception

                    MessageBox.Show(ex2.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Console.WriteLine(ex2.Message)
                End Try

                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Console.WriteLine(ex.Message)
                Exit Sub

            End Try


            If Radio_Offline.Checked = True Then
                If MessageBox.Show("Please send the file " & vbCrLf & " " & DigitKey_16 & ".licinfo " & vbCrLf & "to support@licensing.example to recieve the activation code." & vbCrLf & " Do you want to goto the location of the file", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    Process.Start(LicenseDirectory)
                End If

            ElseIf Radio_Online.Checked = True Then

                processThread.Show("Activating the application" & vbCrLf & "Please Wait")
                CallOnlineActivationDetails(Full_Path_of_3_Folders)
                processThread.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(Activation_Global_Variables.PRISAREX_Err_Msg, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

    Private Structure CurrentDate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure
    Private Structure MyPresentdate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure

    Public Shared Sub Set_My_Version()

        Activation_Global_Variables.myVersion = "25.05.27.01"

    End Sub

    Private Sub Btn_Forgot_Password_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Btn_Forgot_Password.LinkClicked

        If LCase(Txt_EmailID.Text) = vbNullString Then
            MessageBox.Show("Please enter email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If
        If Validate_EmailID_Format(Txt_EmailID.Text) = False Then
            MessageBox.Show("Please enter Valid email id format", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If
        If LCase(Reg_EmailID) <> LCase(Txt_EmailID.Text) Then
            MessageBox.Show("Please enter registered email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If
        If My.Computer.Network.IsAvailable = True Then
            processThread.Show("Sending Password reset link to registered email id")
            Try

                Dim objPresentdate As MyPresentdate
                objPresentdate.Day = Now.Day
                objPresentdate.Month = Now.Month
                objPresentdate.Year = Now.Year

                Dim PresentDate As String = Nothing
                PresentDate = objPresentdate.Month & "/" & objPresentdate.Day & "/" & objPresentdate.Year

                PresentDate = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, PresentDate)

                Dim strPresentdate_encryt_query As String = Txt_16DigitSerialNumber.Text & "~" & LCase(Txt_EmailID.Text)

                strPresentdate_encryt_query = strPresentdate_encryt_query & "~" & EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, PresentDate)

                Dim str_link As String = "https://licensing.example/Index_Pages/forgot_Password_Validation.aspx?Reset="
                str_link = str_link & strPresentdate_encryt_query


                If Activation_Global_Variables.Mail_Sending_for_Forgot_Password(Txt_EmailID.Text, str_link, Txt_16DigitSerialNumber.Text) = True Then

                    Migration_From_eCAAT_to_eCAAT_Family.Update_Password_Status_In_SerialKeyMaster_Table(Txt_EmailID.Text, Txt_16DigitSerialNumber.Text)

                    Activation_Global_Variables.EndProgressBar()


                    MessageBox.Show("Password reset link sent to your registered email address. In case you have not received the link, please check your Spam folder.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


                    Me.Close()


                Else
                    Activation_Global_Variables.EndProgressBar()


                    MessageBox.Show("Password reset link not sent.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


            Catch ex As Exception
                Activation_Global_Variables.EndProgressBar()

            End Try

        Else
            MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub
End Class
End Namespace
