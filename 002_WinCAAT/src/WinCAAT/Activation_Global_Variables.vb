Imports System.IO
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports PRISAREX_PF

Namespace WinCAAT
''' <summary>
''' Globals and helpers the program's classes share (the add-in keeps members of the same names
''' in GlobalVariable1; values and behaviour follow it). Only the members the program uses.
''' </summary>
Public Module Activation_Global_Variables

    ' Password of Tree_DB.mdb and key of the registry encryption (placeholder, as in the add-in).
    Public gWinPwd As String = "YOUR_PASSWORD"
    ' Minutes added to the server's GETDATE() (and for the alternate server).
    Public Time_2_add_For_server As Integer = 750
    Public Time_2_add_For_Azure_server As Integer = 330

    ' %ProgramData%, set by main() and the forms.
    Public pfFolderPath As String
    Public myVersion As String
    Public gLicCLient As String
    Public gLicSerial As String
    Public gLicNoofDays As String
    Public gLicNo_ReminderNodification As String = CStr(7)
    Public gHelpFile As String = Nothing
    Public gReHelpFile As String = Nothing

    ' Licence database connection, chosen by Class_exe_Loading.Check_for_Which_CRM_Connection_String_to_Use.
    Public CRM_Connection_String As String = Nothing
    ' Set by Class_exe_Loading.Check_for_Server_connection when the server cannot be reached.
    Public Blocked_from_server As Boolean = False

    ' Decrypted UType of the licence registry: "0" current user (HKCU), "1" all users (HKLM).
    Public Identify_Loc_Current_User As String
    Public UType_USer_Reg As String

    Public Login_Check_WPPS As String
    Public Original_Global_WPPS_For_Activation As String
    Public New_SerialNo_Enable_Plans_For_Activation As String
    Public Check_for_Demo_Paid_License As Integer = 0
    Public Demo_Customers_Serial_Key_Mst_Cust_ID As Integer = 0
    Public Activated_Formatted_DEMO_CUSTID As String = Nothing
    Public Free_Training_Key As String
    Public Returned_Value_From_Custom_Tab As Integer = 0
    Public Hide_Msg_box_for_Combo_Offer As Boolean = False
    Public My_activated_date As Date
    Public Multiple_User_Server_Date As Date
    Public PRISAREX_Err_Msg As String
    Public AppName_For_Block As String
    Public List_of_Updates_Status As Boolean = False
    Public Diff_in_Sys_config_copied_Registry As Boolean = False
    ' Hardware ids of this system, for the blocked-licence mail.
    Public Sys_MB As String
    Public Sys_PID As String
    Public Sys_Mac As String
    Public Sys_vol As String

    Public IseCAATLicensed_New_Logic As Boolean = Nothing
    Public IsTCAATLicensed_New_Logic As Boolean = Nothing
    Public IseCTemplateLicensed_New_Logic As Boolean = Nothing
    Public IseCAATBILicensed_New_Logic As Boolean = Nothing
    Public IseCAATTSLicensed_New_Logic As Boolean = Nothing
    Public IsTCTemplateLicensed_New_Logic As Boolean = Nothing
    Public IssCAATLicensed_New_Logic As Boolean = Nothing
    Public IseCAATProLicensed_New_Logic As Boolean = Nothing
    Public IsTCAATProLicensed_New_Logic As Boolean = Nothing
    Public IseCTemplateProLicensed_New_Logic As Boolean = Nothing
    Public IsTCTemplateProLicensed_New_Logic As Boolean = Nothing
    Public IsSCTemplateLicensed_New_Logic As Boolean = Nothing
    Public IsGSTCAATLicensed_New_Logic As Boolean = Nothing

    ''' <summary>Encrypts text with Rijndael under the key gwinpwd (at most 16 characters) and returns hex.</summary>
    Public Function EncryptJustMeBoth_Global(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If
        If pTextToEncrypt.Trim.Length = 0 Then
            Return String.Empty
        End If
        Dim key As New Encryption.Data(gwinpwd)
        Dim enc As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim data As Encryption.Data = enc.Encrypt(New Encryption.Data(pTextToEncrypt), key)
        Return data.ToHex()
    End Function

    ''' <summary>Reverses EncryptJustMeBoth_Global; Nothing when the text cannot be decrypted.</summary>
    Public Function DecryprJustMeBoth_Global(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim enc As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim data2 As New Encryption.Data
            data2.Hex = pTextToEncrypt
            Dim decryptedData As Encryption.Data = enc.Decrypt(data2, New Encryption.Data(gwinpwd))
            Return decryptedData.Text
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>OLE DB connection string of %ProgramData%\PRISAREX\eCAAT\Tree_DB.mdb; empty if pfFolderPath is unset.</summary>
    Public Function GetConnectionStringTree() As String
        Dim returnValue As String
        Try
            Dim strFolderPath As String = pfFolderPath.Replace("\License", Nothing)
            returnValue = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + pfFolderPath + "\PRISAREX\eCAAT\Tree_DB.mdb;Jet OLEDB:Database Password=" + gWinPwd + ";"
        Catch ex As Exception
            returnValue = String.Empty
        End Try
        Return returnValue
    End Function

    ''' <summary>Writes a text resource (a .bat script, release notes) to filepath, appending to an existing file.</summary>
    Public Sub SavefromResources_BatFile(ByVal filepath As String, ByVal file As Object)
        Dim btes As String = CStr(file)
        My.Computer.FileSystem.WriteAllText(filepath, btes, True)
    End Sub

    ''' <summary>Starts a program or opens a document (with its arguments) and waits until it ends.</summary>
    Public Sub Wait_For_Process_to_Complete(ByVal FilePath As String, ByVal Arguments As String)
        Dim info As New ProcessStartInfo(FilePath, Arguments)
        info.UseShellExecute = True
        Using p As Process = Process.Start(info)
            If p IsNot Nothing Then p.WaitForExit()
        End Using
    End Sub

    Public Sub STartProgressBar()
        Try
            Call EndPrb()
            processThread.Show("Loading Results...Please Wait")
        Catch ex As Exception
        End Try
    End Sub

    Public Sub EndPrb()
        Try
            processThread.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub EndProgressBar()
        Call EndPrb()
    End Sub

    ''' <summary>
    ''' True when the stored date (day, month, year) lies after today, i.e. the system date was set
    ''' back. Sets the thread culture to en-US, as the add-in's copy does.
    ''' </summary>
    Public Function Local_Check_For_Back_Dated_Validations(ByVal reg_day As String, ByVal reg_month As String, ByVal reg_Year As String) As Boolean
        Local_Check_For_Back_Dated_Validations = False
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        If Not Date.Today.Year < CInt(reg_Year) Then
            If Date.Today.Year = CInt(reg_Year) Then
                If Not Date.Today.Month < CInt(reg_month) Then
                    If Date.Today.Month = CInt(reg_month) Then
                        If Date.Today.Day < CInt(reg_day) Then
                            Local_Check_For_Back_Dated_Validations = True
                        End If
                    End If
                Else
                    Local_Check_For_Back_Dated_Validations = True
                End If
            End If
        Else
            Local_Check_For_Back_Dated_Validations = True
        End If
    End Function

    ''' <summary>
    ''' "Remind me later": stores today (ddMMyyyy) and the number of days to wait before the next
    ''' update notice in HKCU\Software\WinCAAT\Java, value UPDS, encrypted as "ddMMyyyy~days".
    ''' </summary>
    Public Function Save_Notification_settings(ByVal Days As Integer) As Boolean
        Try
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\WinCAAT\Java")
                key.SetValue("UPDS", EncryptJustMeBoth_Global(gWinPwd, Date.Today.ToString("ddMMyyyy") & "~" & Days))
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Mails the password reset link for a serial number to the registered e-mail address.</summary>
    Public Function Mail_Sending_for_Forgot_Password(ByVal EmailID As String, ByVal Reset_Link As String, ByVal SerialNumber As String) As Boolean
        Try
            Using mail As New MailMessage(My.Settings.Mail_From, EmailID)
                mail.Subject = "WinCAAT password reset"
                mail.IsBodyHtml = True
                mail.Body = "Serial number: " & SerialNumber & "<br /><br />To reset your password open <a href=""" & Reset_Link & """>" & Reset_Link & "</a>"
                Using smtp As New SmtpClient(My.Settings.Smtp_Host, My.Settings.Smtp_Port)
                    smtp.Send(mail)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Records an online activation on the licence server: demo keys (Check_for_Demo_Paid_License
    ''' = 1) in Demo_Customers_Serial_Key_Mst, paid keys (= 2) in SerialNoKey_MST_New_Logic and the
    ''' module tables of the plans in New_SerialNo_Enable_Plans_For_Activation, with the hardware
    ''' ids of this system and the registration e-mail/password. False when the server fails.
    ''' </summary>
    Public Function UpdateSerialNoStatusOnline(ByVal SerialNo As String, ByVal Digit16Key As String, ByVal Noofdays As Integer, ByVal MotherBoard As String, ByVal ProcessorID As String, ByVal MACAddress As String, ByVal VolumnSerial As String, ByVal UserType As String, ByVal Reg_EmailID As String, ByVal Reg_Password As String) As Boolean
        Try
            Using crm_con As New SqlConnection(CRM_Connection_String)
                crm_con.Open()
                If Check_for_Demo_Paid_License = 1 Then
                    Using cmd As New SqlCommand("Update [Demo_Customers_Serial_Key_Mst] set [Activation_Status]=1,[Activated_Date]=DATEADD(minute,@Minutes,GETDATE()),[Mother_Board]=@MB,[Processor_Id]=@PID,[MAC_Address]=@MAC,[Volume_Serial]=@VOL where Generated_SerialNo=@SerialNo and [ID]=@ID", crm_con)
                        cmd.Parameters.AddWithValue("@Minutes", Time_2_add_For_server)
                        cmd.Parameters.AddWithValue("@MB", MotherBoard.Trim())
                        cmd.Parameters.AddWithValue("@PID", ProcessorID.Trim())
                        cmd.Parameters.AddWithValue("@MAC", MACAddress.Trim())
                        cmd.Parameters.AddWithValue("@VOL", VolumnSerial.Trim())
                        cmd.Parameters.AddWithValue("@SerialNo", SerialNo)
                        cmd.Parameters.AddWithValue("@ID", Demo_Customers_Serial_Key_Mst_Cust_ID)
                        cmd.ExecuteNonQuery()
                    End Using
                    Return True
                ElseIf Check_for_Demo_Paid_License = 2 Then
                    Using cmd As New SqlCommand("Update [SerialNoKey_MST_New_Logic] set [Activation_GeneratedBy]='Online',[Activation_Status]=1 where Generated_SerialNo=@SerialNo", crm_con)
                        cmd.Parameters.AddWithValue("@SerialNo", SerialNo)
                        cmd.ExecuteNonQuery()
                    End Using
                    If Not String.IsNullOrEmpty(Reg_EmailID) Then
                        Using cmd As New SqlCommand("Update [SerialNoKey_MST_New_Logic] set [Reg_EmailID]=@Mail,[Reg_Password]=@Pwd where Generated_SerialNo=@SerialNo", crm_con)
                            cmd.Parameters.AddWithValue("@Mail", Reg_EmailID)
                            cmd.Parameters.AddWithValue("@Pwd", If(Reg_Password, String.Empty))
                            cmd.Parameters.AddWithValue("@SerialNo", SerialNo)
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                    Dim bit64 As String = If(Environment.Is64BitOperatingSystem, "64 Bit", "32 Bit")
                    Dim footPrint As String = My.Computer.Info.OSFullName & ":" & bit64
                    Dim plans As String() = New_SerialNo_Enable_Plans_For_Activation.Split(","c)
                    Dim tables As String() = {"SerialNoKey_MST_eCAAT", "SerialNoKey_MST_TCAAT", "SerialNoKey_MST_eCTemplate", "SerialNoKey_MST_eCAAT_BI", "SerialNoKey_MST_eCAAT_TS", "SerialNoKey_MST_TCTemplate"}
                    For i As Integer = 0 To Math.Min(plans.Length, tables.Length) - 1
                        If CBool(plans(i)) Then
                            Using cmd As New SqlCommand("update [" & tables(i) & "] set [Activation_GeneratedDate]=DATEADD(minute,@Minutes,GETDATE()),[No_Of_Days_License]=@Days,[Mother_Board]=@MB,[Processor_Id]=@PID,[MAC_Address]=@MAC,[Volume_Serial]=@VOL,[Activation_Status]=1,[surrender_Status]=0,[Foot_Print]=@FP,[Activation_code]=@Machine where Generated_SerialNo=@SerialNo", crm_con)
                                cmd.Parameters.AddWithValue("@Minutes", Time_2_add_For_server)
                                cmd.Parameters.AddWithValue("@Days", Noofdays)
                                cmd.Parameters.AddWithValue("@MB", MotherBoard.Trim())
                                cmd.Parameters.AddWithValue("@PID", ProcessorID.Trim())
                                cmd.Parameters.AddWithValue("@MAC", MACAddress.Trim())
                                cmd.Parameters.AddWithValue("@VOL", VolumnSerial.Trim())
                                cmd.Parameters.AddWithValue("@FP", footPrint)
                                cmd.Parameters.AddWithValue("@Machine", Environment.MachineName)
                                cmd.Parameters.AddWithValue("@SerialNo", SerialNo)
                                cmd.ExecuteNonQuery()
                            End Using
                        End If
                    Next
                    Return True
                End If
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

End Module
End Namespace
