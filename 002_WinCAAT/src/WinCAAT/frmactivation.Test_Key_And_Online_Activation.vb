Imports System.IO


Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Management
Imports System.Collections

Imports System.Net.Mail
Imports System.Web
Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

    Private Function openclient() As Boolean

        Try

            Dim Sb As New Text.StringBuilder()

            Sb.Append("mailto:support@helpdesk.example ENCTYPE=text/plain")
            Sb.Append("&subject=Please provide the Activation Code for - " & txtGetActSerialNo.Text)
            Sb.Append("&body=" & myCOn)
            Sb.Append("&Attach=" & Replace(FileToDelete, "\", "\\"))
            ExecuteFile(Sb.ToString)

            Return True

        Catch ex As Exception
            Return True
        End Try
    End Function
    Private Function ExecuteFile(ByVal FileName As String) As Boolean

        Try
            Dim p As New Process
            '' set the filename variable value to be start with process class
            p.StartInfo.FileName = FileName
            ''set the process is running by own shell instead of command prompt.
            p.StartInfo.UseShellExecute = True
            p.StartInfo.RedirectStandardOutput = False
            '' run the process
            p.Start()
            p.Dispose()
            Return True
        Catch ex As Exception
            Return True
        End Try
    End Function

    Private Sub btnTestKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestKey.Click
        Try
            Dim rkCU As RegistryKey

            Dim regkey As String
            regkey = "WinCAAT\JavaVM"
            If UserType = "0" Then
                rkCU = Registry.CurrentUser.OpenSubKey("Software\" & regkey, True)
            ElseIf UserType = "1" Then
                rkCU = Registry.LocalMachine.OpenSubKey("Software\" & regkey, True)
            End If
            rkCU.SetValue("gLicNoReminder", gLic_NotifyUpDown.Value)
            gLicNo_ReminderNodification = Convert.ToInt32(gLic_NotifyUpDown.Value)

        Catch ex As Exception

        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK

        lblVKStatus.Text = ""
        Try

            If My.Computer.Network.IsAvailable Then
                If (Class_exe_Loading.Check_With_Server_For_License_Expiry_Date()) Then

                End If
            Else
                If (Class_exe_Loading.Offline_verification_for_exe_Logic()) Then

                End If
            End If
        Catch ex As Exception

        End Try


        Me.Hide()
        Try
            Dim myProcs As Process() = Process.GetProcessesByName("EXCEL")
            Dim proc As Process

            For Each proc In myProcs

                proc.CloseMainWindow()

            Next proc

        Catch ex As Exception

        End Try
        If Chk_Open_Excel.Checked = True Then

            If Chk_Add_softwares_to_excel.Checked = False Then
                Try
                    If Directory.Exists((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files")) Then
                        Dim mfile As String
                        For Each mfile In Directory.GetFiles((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files"))

                            File.Delete(mfile)

                        Next mfile
                    Else
                        Try
                            System.IO.Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files")
                            GiveFUllPermissionsToFolder((pfFolderPath & "\PRISAREX"), "Everyone")
                            GiveFUllPermissionsToFolder((pfFolderPath & "\PRISAREX\eCAAT"), "Everyone")
                            GiveFUllPermissionsToFolder((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files"), "Everyone")

                        Catch ex As Exception

                        End Try
                    End If

                    SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat", My.Resources.Dsbl_Rmv_WNS)
                    If (File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat")) Then
                        Wait_For_Process_to_Complete((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat"), "")
                    End If

                Catch ex As Exception
                    MessageBox.Show("The software could not be disabled: " & ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Else
                Try

                    If (File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Test_Data1.xlsx")) Then
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                        Wait_For_Process_to_Complete((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat"), "-a")
                    Else
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                        Wait_For_Process_to_Complete((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat"), "")
                    End If


                Catch ex As Exception
                    MessageBox.Show("The software could not be added to Excel: " & ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If

        Else

            If Chk_Add_softwares_to_excel.Checked = False Then
                Try
                    If Directory.Exists((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files")) Then
                        Dim mfile As String
                        For Each mfile In Directory.GetFiles((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files"))

                            File.Delete(mfile)

                        Next mfile
                    Else
                        Try
                            System.IO.Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files")
                            GiveFUllPermissionsToFolder((pfFolderPath & "\PRISAREX"), "Everyone")
                            GiveFUllPermissionsToFolder((pfFolderPath & "\PRISAREX\eCAAT"), "Everyone")
                            GiveFUllPermissionsToFolder((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files"), "Everyone")

                        Catch ex As Exception

                        End Try
                    End If

                    SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat", My.Resources.Dsbl_Rmv_WNS)
                    If (File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat")) Then
                        Wait_For_Process_to_Complete((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat"), "")
                    End If

                Catch ex As Exception
                    MessageBox.Show("The software could not be disabled: " & ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


            End If

        End If
    End Sub

    Private Sub BackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim arraylist_CHM As New ArrayList
        Dim sqlstr As String = Nothing
        Using sqlcon As New SqlConnection(CRM_Connection_String)

            sqlcon.Open()
            sqlstr = "select * from ( " & _
                    " SELECT eCAAT_Chm as 'Latest_Builds'" & _
                    " FROM Server_setup_version" & _
                    " where eCAAT_Chm =(select max(eCAAT_Chm) from Server_setup_version) " & _
                    " UNION ALL " & _
                    " SELECT TCAAT_Chm" & _
                    " FROM Server_setup_version " & _
                    " where TCAAT_Chm =(select max(TCAAT_Chm) from Server_setup_version) " & _
                    " UNION ALL " & _
                    " SELECT eCTemplate_chm" & _
                    " FROM Server_setup_version " & _
                    " where eCTemplate_chm =(select max(eCTemplate_chm) from Server_setup_version) " & _
                    " UNION ALL " & _
                    " SELECT eCAAT_BI_Chm" & _
                    " FROM Server_setup_version " & _
                    " where eCAAT_BI_Chm =(select max(eCAAT_BI_Chm) from Server_setup_version) " & _
                    " UNION ALL " & _
                    " SELECT eCAAT_TS_Chm" & _
                    " FROM Server_setup_version " & _
                    " where eCAAT_TS_Chm =(select max(eCAAT_TS_Chm) from Server_setup_version) " & _
                    " UNION ALL " & _
                    " SELECT TCTemplate_chm" & _
                    " FROM Server_setup_version " & _
                    " where TCTemplate_chm =(select max(TCTemplate_chm) from Server_setup_version) " & _
                    " UNION ALL " & _
                    " SELECT SCAAT_Chm" & _
                    " FROM Server_setup_version " & _
                    " where SCAAT_Chm =(select max(SCAAT_Chm) from Server_setup_version) " & _
                    " ) as T where T.Latest_Builds <> ''"
            Using sqlcmd = New SqlCommand(sqlstr)

                With sqlcmd
                    .Connection = sqlcon
                    Dim sdr As SqlDataReader
                    sdr = sqlcmd.ExecuteReader()
                    While sdr.Read
                        arraylist_CHM.Add(sdr(0).ToString)
                    End While
                    sdr.Close()
                End With

            End Using
            sqlcon.Close()
        End Using
        Dim tempsplits() As String

        Try


            If (Chk_Activate_eCAAT.Checked = True) Or (Chk_Demo_eCAAT.Checked = True) Then


                Downloading_Help_From_Server(("eCAAT.chm"))



                Dim chek As Integer
                For chek = 0 To arraylist_CHM.Count - 1
                    If LCase(arraylist_CHM(chek).ToString).Contains("ecaat.chm@") Then
                        tempsplits = arraylist_CHM(chek).ToString.Split("@")
                        Exit For
                    End If

                Next

                If tempsplits IsNot Nothing Then Updating_of_Latest_Version_Number_In_registry(("Java_e"), ("eChm"), tempsplits(1))


                Download_Help_Count = Download_Help_Count + 1

            End If

            If (Chk_Activate_TCAAT.Checked = True) Or (Chk_Demo_TCAAT.Checked = True) Then

            End If

            If (Chk_Activate_eCTemplates.Checked = True) Or (Chk_Demo_eC_Template.Checked = True) Then

            End If
            If (Chk_Activate_eCAAT_BI.Checked = True) Or (Chk_Demo_eCAAT_BI.Checked = True) Then

            End If
            If (Chk_Activate_eCAAT_TS.Checked = True) Or (Chk_Demo_eCAAT_TS.Checked = True) Then

            End If
            If (Chk_Activate_TCTemplates.Checked = True) Or (Chk_Demo_TC_Template.Checked = True) Then

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BackgroundWorker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If Download_Help_Count > 0 Then
            MessageBox.Show("Help file downloded and stored in WinCAAT Location", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


    Private Sub Downloading_Help_From_Server(ByVal mychm_Name As String)

        Try
            If File.Exists((pfFolderPath & "\PRISAREX\eCAAT\" & mychm_Name) & "") Then
                File.Delete((pfFolderPath & "\PRISAREX\eCAAT\" & mychm_Name) & "")
                My.Computer.Network.DownloadFile(("https://downloads.example/setups/New/" & mychm_Name) & "", ("C:\ProgramData\PRISAREX\eCAAT\" & mychm_Name) & "")

            Else
                My.Computer.Network.DownloadFile(("https://downloads.example/setups/New/" & mychm_Name) & "", ("C:\ProgramData\PRISAREX\eCAAT\" & mychm_Name) & "")

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub Updating_of_Latest_Version_Number_In_registry(ByVal regkey_key_To_update As String, ByVal Key As String, ByVal version As String)
        Try
            Dim rkCU As RegistryKey
            If UserType = "0" Then
                rkCU = Registry.CurrentUser.OpenSubKey("Software", True)
                rkCU.Close()
                rkCU = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\" & regkey_key_To_update, True)
            ElseIf UserType = "1" Then
                rkCU = Registry.LocalMachine.OpenSubKey("Software", True)
                rkCU.Close()
                rkCU = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\" & regkey_key_To_update, True)
            End If
            rkCU.SetValue((Key), (Encrypt(gWinPwd, version)))
            rkCU.Close()
        Catch ex As Exception

        End Try

    End Sub


    Public Shared Function GetSystemName() As String
        Dim retName As String
        Return retName
    End Function

    Sub CopySQLDB(ByVal strLogin As String, ByVal strPwd As String, _
                    ByVal strSrv As String, ByVal strDatabase As String, ByVal strNewName As String)
        Dim oServer, oBackup As Object

        Try
            'Create COM object.
            oServer = CreateObject("SQLDMO.SQLSERVER")
        Catch
            MessageBox.Show("SQLDMO Not Registered", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        'Make a connection to the server and set SQL-mode security.
        oServer.Connect(strSrv, strLogin, strPwd)

    End Sub

    Private Sub BackgroundProcessLoadGlobals()
    End Sub

    Private Sub BackgroundProcessLoadSHortNames()
    End Sub

    Private Sub BackgroundProcessLoadAnalyticalFieldFunctions()
    End Sub

    Private Sub BackgroundProcessFillGlobalLists()
    End Sub

    Private Function RemoveSerialNoKey(ByVal text) As Object
        ''Removes all non-numeric characters from the specified string.
        Dim strNumericValues As String = "1234567890 "
        Dim intLengthOfString, CurrentIndex As Integer
        intLengthOfString = Len(text)

        For CurrentIndex = 1 To intLengthOfString
            If InStr(strNumericValues, LCase(Mid(text, CurrentIndex, 1))) Then
                RemoveSerialNoKey = RemoveSerialNoKey & Mid(text, CurrentIndex, 1)
            End If
        Next
        Return RemoveSerialNoKey
    End Function

    Private Sub CallOnlineActivationDetails(ByVal filepath As String)
        Try


            Dim sqlcon As New SqlConnection(CRM_Connection_String)
            sqlcon.Open()

            Dim sqlstr As String = Nothing
            Dim gvalue As Boolean = False
            If Check_for_Demo_Paid_License = 1 Then
                sqlstr = "Select [Generated_SerialNo],[eCAAT],[TCAAT],[eC_Template],[eCAAT_BI],[eCAAT_TS]," & _
                         "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Today's Date]" & _
                         " from [Demo_Customers_Serial_Key_Mst]" & _
                         " where [ID] = @CustID" & _
                         " and  [Generated_SerialNo]=@SerialNo" & _
                         " and [Activation_Status]='False'"
            ElseIf Check_for_Demo_Paid_License = 2 Then
                sqlstr = "Select [Generated_SerialNo],[eCAAT],[TallyMenu],[eC_Template],[eCAAT_BI],[eCAAT_TS]," & _
                        "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Today's Date]" & _
                        " from [SerialNoKey_MST_New_Logic] where [Generated_SerialNo]=@SerialNo" & _
                        " and [SerialNo_NumericKey]=@NumericKey" & _
                        " and [Activation_Status]='False'"
            End If
            Dim myCmd As New SqlCommand(sqlstr, sqlcon)
            myCmd.Parameters.AddWithValue("@CustID", CStr(Demo_Customers_Serial_Key_Mst_Cust_ID))
            myCmd.Parameters.AddWithValue("@SerialNo", CStr(Digit16SerialNumber))
            myCmd.Parameters.AddWithValue("@NumericKey", txtGetActSerialNo.Text.ToString)
            Dim dtrr As SqlDataReader
            dtrr = myCmd.ExecuteReader
            Dim Todays_date As Date
            While dtrr.Read
                gvalue = True

                Todays_date = dtrr(6)
            End While
            dtrr.Close()
            myCmd.Cancel()
            sqlcon.Close()

            If (gvalue = True) Then
                If (Todays_date.Date <> Now.Date) Then
                    WINCER_PF.processThread.Close()
                    MessageBox.Show("Please check your system date.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                WINCER_PF.processThread.Close()

                Exit Sub
            End If

        Catch ex As Exception
            WINCER_PF.processThread.Close()

            MessageBox.Show("Please check your internet connection!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End Try
        Dim sContent As String
        Using streamReader As New StreamReader(filepath)

            sContent = streamReader.ReadToEnd

            Dim spli_dat_name() As String = filepath.Split("\")
            DatFIleName = spli_dat_name(spli_dat_name.Length - 1)
        End Using
        Console.WriteLine(sContent)
        txtFootPrintFile = sContent
        Dim bytes As Byte()

        Dim base64Encoded As String
        base64Encoded = sContent
        bytes = System.Text.Encoding.ASCII.GetBytes(base64Encoded)
        txtFootPrint = GetMeCorrectly(base64Encoded)
        GetActivationDatFile(filepath)
        If (UpdateSerialNoStatusOnline(Digit16SerialNumber, txtGetActSerialNo.Text.ToString, ActNoOfDays, ActMotherBoard, ActProcessorID, ACtMAC, ActVolume, UserType, LCase(Reg_EmailID), Reg_Password)) Then

        End If

        Get_Plan_Details_From_Server(Digit16SerialNumber, txtGetActSerialNo.Text.ToString)

        Delete_License_Folder_Details_From_Progamdata()
        Try


            If (UserType = 1) Then
                Migration_From_eCAAT_to_eCAAT_Family.CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
            End If

        Catch ex As Exception

        End Try

        Dim sqlstr_azure As String = Nothing
        Using sqlcon_azure As New SqlConnection(CRM_Connection_String)


            sqlcon_azure.Open()
            sqlstr_azure = Nothing
            sqlstr_azure = "Insert into [Registered_eCAATFamily_Users] " & _
                        "([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) " & _
                        "values  (@CustID,@SkeyID,@SerialNo,@UserName" & _
                        ",@EmailID,@SysName," & _
                        "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))"
            Using sqlcmd = New SqlCommand(sqlstr_azure)

                With sqlcmd
                    .Connection = sqlcon_azure
                    .Parameters.AddWithValue("@CustID", CStr(Reg_CustID))
                    .Parameters.AddWithValue("@SkeyID", CStr(Reg_SkeyID))
                    .Parameters.AddWithValue("@SerialNo", CStr(Digit16SerialNumber))
                    .Parameters.AddWithValue("@UserName", txtGKClientName.Text)
                    .Parameters.AddWithValue("@EmailID", LCase(Reg_EmailID))
                    .Parameters.AddWithValue("@SysName", Environment.MachineName)

                    .ExecuteNonQuery()
                End With

            End Using
            Try
                If (Reg_CustID.Contains("WADA")) = True Then
                    sqlstr_azure = Nothing
                    sqlstr_azure = "Update Enrollment_Details set Reg_Password = @Password where O_Id = " & Order_ID & " and Reg_Emailid = @EmailID"
                    Using sqlcmd = New SqlCommand(sqlstr_azure)

                        With sqlcmd
                            .Connection = sqlcon_azure
                            .Parameters.AddWithValue("@Password", CStr(Reg_Password))
                            .Parameters.AddWithValue("@EmailID", CStr(Reg_EmailID))

                            .ExecuteNonQuery()
                        End With

                    End Using
                End If
            Catch ex As Exception

            End Try
            Try
                sqlstr_azure = "Insert into [Registered_eCAATFamily_Users] " & _
                        "([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) " & _
                        "values  ('" & Replace(Reg_CustID, "'", "''") & "','" & Reg_SkeyID & "','" & Replace(Digit16SerialNumber, "'", "''") & "','" & Replace(txtGKClientName.Text, "'", "''") & _
                        "','" & Replace(LCase(Reg_EmailID), "'", "''") & "','" & Replace(Environment.MachineName, "'", "''") & "'," & _
                        "DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()))"
                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sqlstr_azure, ("Registered_eCAATFamily_Users"), False)
            Catch ex As Exception

            End Try
            sqlcon_azure.Close()
        End Using

        Read_from_registry_WPPS_END_Value_to_Delete()
    End Sub
    Private Sub Read_from_registry_WPPS_END_Value_to_Delete()


        Try
            Dim rkCU As RegistryKey
            rkCU = Registry.CurrentUser.OpenSubKey(("Software\WinCAAT\Java"), True)
            Try
                Change_END_Value_After_Activation_Functions()

            Catch ex As Exception

            End Try
            rkCU.Close()

        Catch ex As Exception

        End Try
    End Sub
End Class
End Namespace
