' Reactivates a surrendered license and sends password-reset links for it. The forgot-password
' handler checks the typed email against the registered one. It builds a reset value from the
' serial number, the email and an encrypted date, mails it, and records the reset status. The
' reactivation routine runs steps in a fixed order. It sets the multi-user flag, verifies the
' serial, prepares local folders, activates each ticked module and reports it to the server. It
' then writes the archive flag and a registration row to both the CRM database and the Azure copy,
' and finishes with registry setup, the expiry check, Excel handling and closing the form. Most
' steps sit in their own Try with an empty Catch, so a failure there does not stop later steps.
Imports System.Data.SqlClient
Imports PRISAREX_PF
Imports WinCAAT.Alternate_Server_Connections
Imports WinCAAT.Activation_Global_Variables
Imports WinCAAT.Migration_From_eCAAT_to_eCAAT_Family
Imports WinCAAT.Class_exe_Loading
Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    Private Structure CurrentDate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure
    ''' <summary>
    ''' Holds the date parts as strings. Assigning Now.Day and the others converts the integers
    ''' without zero padding, so month 3, day 7 later read as "3/7/" followed by the year.
    ''' </summary>
    Private Structure MyPresentdate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure
    Private Sub Btn_Forgot_Password_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Btn_Forgot_Password.LinkClicked
        ' LCase of an empty box gives "", which VB string comparison treats as equal to Nothing,
        ' so an empty entry is caught here.
        If LCase(Txt_EmailID.Text) = Nothing Then
            MessageBox.Show("Please enter email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Validate_EmailID_Format(LCase(Txt_EmailID.Text)) = False Then
            MessageBox.Show("Please enter Valid email id format", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf LCase(Reg_EmailID) <> LCase(Txt_EmailID.Text) Then
            MessageBox.Show("Please enter registered email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If My.Computer.Network.IsAvailable Then
                processThread.Show("Sending Password reset link to registered email id")
                Try

                    Dim tmonth As MyPresentdate
                    tmonth.Day = Now.Day
                    tmonth.Month = Now.Month
                    tmonth.Year = Now.Year
                    Dim TDate As String = Nothing
                    ' Month comes first, then day, then year, with no zero padding.
                    TDate = tmonth.Month & "/" & tmonth.Day & "/" & tmonth.Year
                    TDate = EncryptJustMeBoth(gWinPwd, TDate)
                    Dim TValue As String = Master_serialNumber & "~" & LCase(Txt_EmailID.Text)
                    ' TDate was already encrypted with gWinPwd, so the date reaches the link
                    ' encrypted twice with the same key.
                    TValue = TValue & "~" & EncryptJustMeBoth(gWinPwd, TDate)
                    Dim pUrl As String = "https://license-portal.example/Index_Pages/forgot_Password_Validation.aspx?Reset="
                    pUrl = pUrl & TValue

                    ' Only a successful send writes the reset status and closes the form. A failed
                    ' send leaves the form open so the user can retry.
                    If Mail_Sending_for_Forgot_Password(Txt_EmailID.Text, pUrl, Master_serialNumber) = True Then

                        Update_Password_Status_In_SerialKeyMaster_Table(Txt_EmailID.Text, Master_serialNumber)
                        EndProgressBar()
                        MessageBox.Show("Password reset link sent to your registered email address. In case you have not received the link, please check your Spam folder.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Close()
                        Exit Sub
                    Else
                        EndProgressBar()
                        MessageBox.Show("Password reset link not sent.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Catch ex As Exception
                    ' Any exception only stops the progress display; no message is shown and the
                    ' form stays open.
                    EndProgressBar()
                End Try
            Else
                MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Entry point used when the suite opens this form for reactivation. The steps must run in this
    ''' order, because folders and the tree DB file are created before modules are activated and
    ''' registered.
    ''' </summary>
    Public Sub From_WinCAATSuite_To_ReactivateSurrender_Form()

        ' Any entry in the multiple-license list switches on multi-user mode before serial
        ' verification and activation run.
        If Cbo_Multiple_License_list.Items.Count > 0 Then
            One_License_with_Multiple_User = True
        Else
            One_License_with_Multiple_User = False
        End If

        Verify_SerialNumber()

        processThread.Show("Activating the surrendered license, please wait")

        Try
            Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Catch ex As Exception

        End Try

        ' Each index 0 to 12 pairs with one checkbox, and the same index is passed to
        ' Update_Activated_Details_In_server. Only indices 0, 2, 6, 7, 9 and 11 do work. A ticked
        ' box at any other index matches a branch with an empty body, so nothing happens for it.
        ' For example, with eCAAT and sCAAT ticked, the server receives updates 0 and 6.
        For iCnt2 As Integer = 0 To 12

            If iCnt2 = 0 And Chk_eCAAT.Checked = True Then
                Activate_Particular_Module_eCAAT()
                Update_Activated_Details_In_server(0)

            ElseIf iCnt2 = 1 And Chk_TCAAT.Checked = True Then

            ElseIf iCnt2 = 2 And Chk_ecTemplate.Checked = True Then
                Activate_Particular_Module_eCTemplate()
                Update_Activated_Details_In_server(2)

            ElseIf iCnt2 = 3 And Chk_eCAATBI.Checked = True Then

            ElseIf iCnt2 = 4 And Chk_eCAATTS.Checked = True Then


            ElseIf iCnt2 = 5 And Chk_TcTemplate.Checked = True Then


            ElseIf iCnt2 = 6 And Chk_sCAAT.Checked = True Then
                Activate_Particular_Module_SCAAT()
                Update_Activated_Details_In_server(6)

            ElseIf iCnt2 = 7 And Chk_eCAAT_Pro.Checked = True Then
                Activate_Particular_Module_eCAAT_Pro()
                Update_Activated_Details_In_server(7)
            ElseIf iCnt2 = 8 And Chk_TCAAT_Pro.Checked = True Then


            ElseIf iCnt2 = 9 And Chk_ecTemplate_Pro.Checked = True Then
                Activate_Particular_Module_eCTemplate_Pro()
                Update_Activated_Details_In_server(9)
            ElseIf iCnt2 = 10 And Chk_TcTemplate_Pro.Checked = True Then


            ElseIf iCnt2 = 11 And Chk_sCAAT_Template.Checked = True Then
                Activate_Particular_Module_SC_Template()
                Update_Activated_Details_In_server(11)

            ElseIf iCnt2 = 12 And Chk_GST_CAAT.Checked = True Then


            End If

        Next

        ' If either CRM command throws, control jumps to the empty outer Catch and the rest of
        ' this block is skipped. The Azure calls have their own Try blocks, so their failure does
        ' not stop the CRM insert.
        Try
            Dim t7 As String = Nothing

            Using Main_1Con As New SqlConnection(CRM_Connection_String)
                Main_1Con.Open()
                t7 = Nothing

                ' Clears Archive_status for this key ID and serial pair, marking the license as
                ' active again.
                t7 = "Update [SerialNoKey_MST_New_Logic] set Archive_status = 0 where Sc_No = @Sc_No and Generated_serialNo = @Generated_serialNo "

                Using Main_1cmd As New SqlCommand(t7)
                    Main_1cmd.Connection = Main_1Con
                    Main_1cmd.Parameters.AddWithValue("@Sc_No", CStr(Reg_SkeyID))
                    Main_1cmd.Parameters.AddWithValue("@Generated_serialNo", If(Master_serialNumber, ""))
                    Main_1cmd.ExecuteNonQuery()
                End Using

                Try
                    ' Replays the same update against the Azure copy as literal SQL. Quotes in the
                    ' serial are doubled by SqlLiteralText.
                    t7 = "Update [SerialNoKey_MST_New_Logic] set Archive_status = 0 where Sc_No = '" & Reg_SkeyID & "' and Generated_serialNo = '" & SqlLiteralText(Master_serialNumber) & "' "
                    Insert_Update_Delete_Query_for_Azure_Database(t7, "SerialNoKey_MST_New_Logic", False)

                Catch ex As Exception

                End Try

                t7 = Nothing
                ' The activation date is computed on the server as GETDATE plus
                ' Time_2_add_For_server minutes. That offset is joined into the SQL text rather
                ' than passed as a parameter.
                t7 = "Insert into [Registered_eCAATFamily_Users] ([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) values  (@Cust_ID,@Skey_ID,@Generated_serialNo,@Reg_user_Name,@Reg_EmailID,@Reg_Sys_Name,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))"

                Using Main_2cmd As New SqlCommand(t7)
                    Main_2cmd.Connection = Main_1Con
                    Main_2cmd.Parameters.AddWithValue("@Cust_ID", If(Reg_CustID, ""))
                    Main_2cmd.Parameters.AddWithValue("@Skey_ID", CStr(Reg_SkeyID))
                    Main_2cmd.Parameters.AddWithValue("@Generated_serialNo", If(Master_serialNumber, ""))
                    Main_2cmd.Parameters.AddWithValue("@Reg_user_Name", If(Txt_ClientName.Text, ""))
                    Main_2cmd.Parameters.AddWithValue("@Reg_EmailID", If(LCase(Reg_EmailID), ""))
                    ' Records which computer performed the activation.
                    Main_2cmd.Parameters.AddWithValue("@Reg_Sys_Name", System.Environment.MachineName)
                    Main_2cmd.ExecuteNonQuery()
                End Using

                Try
                    t7 = Nothing
                    ' The Azure row uses its own minute offset, Time_2_add_For_Azure_server, so
                    ' the two copies can store different activation times.
                    t7 = "Insert into [Registered_eCAATFamily_Users] ([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) values  ('" & SqlLiteralText(Reg_CustID) & "','" & Reg_SkeyID & "','" & SqlLiteralText(Master_serialNumber) & "','" & SqlLiteralText(Txt_ClientName.Text) & "','" & SqlLiteralText(LCase(Reg_EmailID)) & "','" & SqlLiteralText(System.Environment.MachineName) & "',DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()))"
                    Insert_Update_Delete_Query_for_Azure_Database(t7, "Registered_eCAATFamily_Users", False)

                Catch ex As Exception

                End Try

                Main_1Con.Close()
            End Using
        Catch ex As Exception

        End Try

        Try
            Create_Java_Details_In_Registry_and_Treedb_file()
        Catch ex As Exception
            ' The progress window is closed here on failure and closed again after the expiry
            ' check.
            processThread.Close()
        End Try


        ' Checks expiry against the server when the network is up, and offline otherwise. The
        ' returned result is not acted on.
        If My.Computer.Network.IsAvailable = True Then
            If Check_With_Server_For_License_Expiry_Date() Then
            End If
        Else
            If Offline_verification_for_exe_Logic() Then
            End If
        End If


        processThread.Close()

        Try
            ' Every running Excel process is asked to close, whether or not Chk_Open_Excel is ticked;
            ' Excel offers to save unsaved workbooks.
            Dim ram() As Process = Process.GetProcessesByName("EXCEL")
            If ram.Length > 0 Then
                For Each p2 As Process In ram

                    p2.CloseMainWindow()
                Next

            End If
        Catch ex As Exception

        End Try

        ' The batch file is rewritten from resources on every run. It gets the "-a" argument only
        ' when the test data workbook exists, and is waited on until it finishes.
        If Chk_Open_Excel.Checked Then

            Try
                ' Checks for the presence of the file.
                If IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Test_Data1.xlsx") Then
                    SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                    Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "-a")


                Else
                    SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                    Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")


                End If
            Catch ex As Exception

            End Try
        End If

        ' The form closes whether or not the earlier steps succeeded.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a SQL literal, for example it's
    ''' becomes it''s. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlLiteralText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

End Class
End Namespace
