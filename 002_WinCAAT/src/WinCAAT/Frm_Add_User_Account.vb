' Lets a user on this machine register an account against a serial number, and request a password
' reset link for that account. Validation_for_Valid_EmailID_Password checks the form fields, then
' looks up the serial number in the CRM database among licences activated for this machine name,
' and stores the registered email, password, customer ID and Sc_No in the form's Reg_ fields.
' Btn_Add_Users_Click runs that validation first, then uses those fields to insert the
' registration row into the CRM database and into a second database. It then copies licence
' registry values from the machine hive to the current user and may launch a resource batch file.
' The forgot-password link depends on the same Reg_EmailID, so it can only proceed after a lookup
' on this form has found a row.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports WINCER_PF

Namespace WinCAAT
Public Class Frm_Add_User_Account
    ''' <summary>
    ''' Holds today's day, month and year as strings, used only to build the date text that goes
    ''' into the password reset value.
    ''' </summary>
    Private Structure MyPresentdate
        Public Day As String
        Public Month As String
        Public Year As String
    End Structure
    ''' <summary>
    ''' These four fields are filled by the lookup in Validation_for_Valid_EmailID_Password and read
    ''' later by the insert in Btn_Add_Users_Click and by the forgot-password handler, so they carry
    ''' state between clicks on the same form instance.
    ''' </summary>
    Dim Reg_EmailID As String = Nothing
    Dim Reg_Password As String = Nothing
    Dim Reg_CustID As String = Nothing
    Dim Reg_SkeyID As Integer = 0
    Private Sub Frm_Add_User_Account_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' KeyPress fires before the typed character is added, so inserting a dash at lengths 4, 9 and
    ''' 14 places it just ahead of the next character, for example "ABCD" becomes "ABCD-" and the
    ''' typed "E" follows, giving 16 characters in four groups and 19 in all.
    ''' </summary>
    Private Sub Txt_16DigitSerialNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress
        ' Backspace returns early so deleting back past a group does not put the dash straight
        ' back.
        If e.KeyChar = Convert.ToChar(Keys.Back) Then
            Return
        End If
        If (Len(Txt_16DigitSerialNumber.Text)) = 4 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(4, "-")
            ' Setting Text moves the caret to the start, so it is put back at the end before the
            ' character is inserted.
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf (Len(Txt_16DigitSerialNumber.Text)) = 9 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(9, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf (Len(Txt_16DigitSerialNumber.Text)) = 14 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(14, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        End If
    End Sub
    Private Sub Txt_EmailID_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_EmailID.KeyDown
        ' SuppressKeyPress stops the space from reaching the text box at all, so spaces cannot be
        ' typed into the email.
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' Validation may have started the progress bar before failing, so it is ended on that path as
    ''' well.
    ''' </summary>
    Private Sub Btn_Add_Users_Click(sender As Object, e As EventArgs) Handles Btn_Add_Users.Click
        If Not Validation_for_Valid_EmailID_Password() Then
            EndProgressBar()
            Exit Sub
        End If
        STartProgressBar()
        Dim Strsql As String = Nothing
        Using CRM_New_Connection As New SqlConnection(CRM_Connection_String)
            CRM_New_Connection.Open()
            Strsql = Nothing

            ' The activation date is the database server's own GETDATE() shifted by
            ' Time_2_add_For_server minutes, so the client clock plays no part.
            Strsql = "Insert into [Registered_eCAATFamily_Users] ([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) values  (@CustID,@SkeyID,@SerialNo,@UserName,@EmailID,@SysName,DATEADD(minute," & Time_2_add_For_server & ",GETDATE()))"

            Using CRM_New_Command As New SqlCommand(Strsql)
                CRM_New_Command.Connection = CRM_New_Connection
                ' If() turns a Nothing customer ID or email into an empty string so AddWithValue
                ' gets a value rather than a null reference.
                CRM_New_Command.Parameters.AddWithValue("@CustID", If(Reg_CustID, ""))
                CRM_New_Command.Parameters.AddWithValue("@SkeyID", CStr(Reg_SkeyID))
                CRM_New_Command.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                CRM_New_Command.Parameters.AddWithValue("@UserName", Txt_UserName.Text)
                CRM_New_Command.Parameters.AddWithValue("@EmailID", If(LCase(Reg_EmailID), ""))
                CRM_New_Command.Parameters.AddWithValue("@SysName", Environment.UserName)
                CRM_New_Command.ExecuteNonQuery()
            End Using
            'Azure insert code
            Try
                Strsql = "Insert into [Registered_eCAATFamily_Users] ([Cust_ID],[Skey_ID],[Generated_serialNo],[Reg_user_Name],[Reg_EmailID],[Reg_Sys_Name],[Reg_Activated_Date]) values  ('" & Replace(Reg_CustID, "'", "''") & "','" &
                            (Reg_SkeyID) & "','" & Replace(Txt_16DigitSerialNumber.Text, "'", "''") & "','" & Replace(Txt_UserName.Text, "'", "''") & "','" & Replace(LCase(Reg_EmailID), "'", "''") &
                          "','" & Replace(Environment.UserName, "'", "''") & "',DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()))"
                ' The CRM insert above sits outside any Try, so an exception there leaves this
                ' handler without the registry copy or the success message.
                Insert_Update_Delete_Query_for_Azure_Database(Strsql, "Registered_eCAATFamily_Users", False)
            Catch ex As Exception
            End Try
            CRM_New_Connection.Close()
        End Using

        Try
            CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
            Try
                ' CloseMainWindow only sends a close request to each process named EXCEL, so a
                ' process can stay open; any error in listing or closing is ignored.
                Dim processesSelvetec1 As Process() = Process.GetProcessesByName("EXCEL")
                If processesSelvetec1.Length > 0 Then
                    For Each proc In processesSelvetec1
                        proc.CloseMainWindow()
                    Next
                End If
            Catch ex As Exception
            End Try
            EndPrb()
            MessageBox.Show("User Account Added successfully!", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' When the test data workbook already exists the batch file is run with "-a",
            ' otherwise with no argument; the batch file is rewritten from resources on both paths
            ' before it runs.
            If Chk_Open_Excel.Checked = True Then
                Try
                    If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Test_Data1.xlsx") Then
                        SavefromResources_BatFile((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\SelveTec.bat"), My.Resources.SelveTec)
                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\SelveTec.bat", "-a")
                    Else
                        SavefromResources_BatFile((pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\SelveTec.bat"), My.Resources.SelveTec)
                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\SelveTec.bat", "")
                    End If
                Catch ex As Exception
                End Try
            End If
            EndProgressBar()
            ' The form closes only on the success path; if any step in this Try throws, the
            ' progress bar is ended and the form stays open.
            Me.Close()
        Catch ex As Exception
            EndProgressBar()
        End Try

    End Sub
    Private Function Validate_EmailID_Format(EmailID As String) As Boolean
        Dim regEmailIDExpression As String = Nothing
        regEmailIDExpression = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim myMatch As Match = Regex.Match(EmailID, regEmailIDExpression)

        If myMatch.Success Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Field checks run in a fixed order and stop at the first empty or badly formed value; only
    ''' after all of them pass is the database queried.
    ''' </summary>
    Private Function Validation_for_Valid_EmailID_Password() As Boolean
        ErrorProvider1.Clear()
        ' In Visual Basic a string compared with Nothing is compared with the empty string, so
        ' this catches an empty email box.
        If LCase(Txt_EmailID.Text) = Nothing Then
            MessageBox.Show("Please enter email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Validate_EmailID_Format(LCase(Txt_EmailID.Text)) = False Then
            MessageBox.Show("Please enter Valid email id format", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If Txt_Password.Text = Nothing Then
            MessageBox.Show("Please enter Password", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Txt_16DigitSerialNumber.Text = Nothing Then
            MessageBox.Show("Please enter Serial Number ", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Txt_UserName.Text = Nothing Then
            MessageBox.Show("Please enter User Name.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Dim Prods_List As New ArrayList()
        Dim ConnectionString As String = CRM_Connection_String
        Dim StrQuery As String = Nothing

        STartProgressBar()
        'validate login and see if serial no exists to grant activation

        Using New_Connection As New SqlConnection(ConnectionString)
            New_Connection.Open()
            ' A row is returned only when the serial number matches and at least one product table
            ' row for the same Cust_ID and Sc_No is activated for this machine name and is neither
            ' surrendered nor archived; every join is an inner join, so each product table must
            ' have a matching row.
            StrQuery = "select SerialNoKey_MST_New_Logic.Reg_EmailID,SerialNoKey_MST_New_Logic.Reg_Password,SerialNoKey_MST_New_Logic.Cust_ID,SerialNoKey_MST_New_Logic.Sc_No, 
SerialNoKey_MST_eCAAT.eCAAT,SerialNoKey_MST_TCAAT.TCAAT,SerialNoKey_MST_eCTemplate.eC_Template,SerialNoKey_MST_TCTemplate.TC_Template,
SerialNoKey_MST_eCAAT_BI.eCAAT_BI,SerialNoKey_MST_eCAAT_TS.eCAAT_TS,SerialNoKey_MST_sCAAT.sCAAT,SerialNoKey_MST_eCAAT_pro.eCAAT_Pro,SerialNoKey_MST_TCAAT_pro.TCAAT_Pro,
SerialNoKey_MST_eCTemplate_pro.eC_Template_Pro,SerialNoKey_MST_TCTemplate_pro.TC_Template_Pro,SerialNoKey_MST_SCTemplate.SCTemplate,SerialNoKey_MST_GMS.GMS 
 from SerialNoKey_MST_New_Logic 
join SerialNoKey_MST_eCAAT on SerialNoKey_MST_eCAAT.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCAAT.Sc_No 
join SerialNoKey_MST_TCAAT on SerialNoKey_MST_TCAAT.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_TCAAT.Sc_No 
join SerialNoKey_MST_eCTemplate on SerialNoKey_MST_eCTemplate.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCTemplate.Sc_No 
join SerialNoKey_MST_TCTemplate on SerialNoKey_MST_TCTemplate.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_TCTemplate.Sc_No 
join SerialNoKey_MST_eCAAT_BI on SerialNoKey_MST_eCAAT_BI.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCAAT_BI.Sc_No 
join SerialNoKey_MST_eCAAT_TS on SerialNoKey_MST_eCAAT_TS.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCAAT_TS.Sc_No 
Join SerialNoKey_MST_sCAAT on SerialNoKey_MST_sCAAT.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_sCAAT.Sc_No
join SerialNoKey_MST_eCAAT_pro on SerialNoKey_MST_eCAAT_pro.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCAAT_pro.Sc_No 
join SerialNoKey_MST_TCAAT_pro on SerialNoKey_MST_TCAAT_pro.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_TCAAT_pro.Sc_No 
join SerialNoKey_MST_eCTemplate_pro on SerialNoKey_MST_eCTemplate_pro.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCTemplate_pro.Sc_No 
join SerialNoKey_MST_TCTemplate_pro on SerialNoKey_MST_TCTemplate_pro.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_TCTemplate_pro.Sc_No 
join SerialNoKey_MST_SCTemplate on SerialNoKey_MST_SCTemplate.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_SCTemplate.Sc_No 
join SerialNoKey_MST_GMS on SerialNoKey_MST_GMS.Cust_ID = SerialNoKey_MST_New_Logic.Cust_ID and
SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_GMS.Sc_No 

 where  (SerialNoKey_MST_eCAAT.Activation_Code = @MachineName and 
 SerialNoKey_MST_eCAAT.Surrender_Status = 0 and SerialNoKey_MST_eCAAT.Archive_Status = 0 or 
 SerialNoKey_MST_TCAAT.Activation_Code = @MachineName and 
 SerialNoKey_MST_TCAAT.Surrender_Status = 0 and SerialNoKey_MST_TCAAT.Archive_Status = 0  or 
SerialNoKey_MST_eCTemplate.Activation_Code = @MachineName and 
SerialNoKey_MST_eCTemplate.Surrender_Status = 0 and SerialNoKey_MST_eCTemplate.Archive_Status = 0  or 
SerialNoKey_MST_TCTemplate.Activation_Code = @MachineName and 
 SerialNoKey_MST_TCTemplate.Surrender_Status = 0 and SerialNoKey_MST_TCTemplate.Archive_Status = 0  or 
SerialNoKey_MST_eCAAT_BI.Activation_Code = @MachineName  and 
SerialNoKey_MST_eCAAT_BI.Surrender_Status = 0 and SerialNoKey_MST_eCAAT_BI.Archive_Status = 0 or 
SerialNoKey_MST_eCAAT_TS.Activation_Code = @MachineName  and 
SerialNoKey_MST_eCAAT_TS.Surrender_Status = 0 and SerialNoKey_MST_eCAAT_TS.Archive_Status = 0  or 
SerialNoKey_MST_sCAAT.Activation_Code = @MachineName  and 
SerialNoKey_MST_sCAAT.Surrender_Status = 0 and SerialNoKey_MST_sCAAT.Archive_Status = 0 or 
SerialNoKey_MST_eCAAT_pro.Activation_Code = @MachineName  and 
SerialNoKey_MST_eCAAT_pro.Surrender_Status = 0 and SerialNoKey_MST_eCAAT_pro.Archive_Status = 0 or 
SerialNoKey_MST_TCAAT_pro.Activation_Code = @MachineName  and 
SerialNoKey_MST_TCAAT_pro.Surrender_Status = 0 and SerialNoKey_MST_TCAAT_pro.Archive_Status = 0 or 
SerialNoKey_MST_eCTemplate_pro.Activation_Code = @MachineName  and 
SerialNoKey_MST_eCTemplate_pro.Surrender_Status = 0 and SerialNoKey_MST_eCTemplate_pro.Archive_Status = 0 or 
SerialNoKey_MST_TCTemplate_pro.Activation_Code = @MachineName  and 
SerialNoKey_MST_TCTemplate_pro.Surrender_Status = 0 and SerialNoKey_MST_TCTemplate_pro.Archive_Status = 0 or 
SerialNoKey_MST_SCTemplate.Activation_Code = @MachineName  and 
SerialNoKey_MST_SCTemplate.Surrender_Status = 0 and SerialNoKey_MST_SCTemplate.Archive_Status = 0 or 
SerialNoKey_MST_GMS.Activation_Code = @MachineName  and 
SerialNoKey_MST_GMS.Surrender_Status = 0 and SerialNoKey_MST_GMS.Archive_Status = 0) 
 and SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo  "
            Using CRM_New_Command As New SqlCommand(StrQuery, New_Connection)
                CRM_New_Command.Parameters.AddWithValue("@MachineName", Environment.MachineName)
                CRM_New_Command.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                Dim reader As SqlDataReader = CRM_New_Command.ExecuteReader()
                ' If several rows match, each pass overwrites the fields, so the last row read
                ' wins.
                Do While (reader.Read())
                    If Not reader.IsDBNull(0) Then
                        Reg_EmailID = reader(0).ToString
                    End If
                    If Not reader.IsDBNull(1) Then
                        Reg_Password = reader(1).ToString
                    End If
                    ' Cust_ID is taken without a null check, so a database null becomes an empty
                    ' string, and Sc_No is parsed into an integer with CInt.
                    Reg_CustID = reader(2).ToString
                    Reg_SkeyID = CInt(reader(3).ToString)
                Loop
                reader.Close()
            End Using
        End Using
        EndProgressBar()
        ' This treats the lookup as empty when all four fields are empty; Reg_SkeyID compared with
        ' Nothing is compared with 0.
        If Reg_EmailID = Nothing And Reg_Password = Nothing And Reg_CustID = Nothing And Reg_SkeyID = Nothing Then
            EndProgressBar()
            MessageBox.Show("Could not validate inputs with registered details.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        ' The email comparison ignores case, but the password comparison below is exact and
        ' case-sensitive.
        If LCase(Reg_EmailID) <> LCase(Txt_EmailID.Text) Then
            EndProgressBar()
            MessageBox.Show("Please enter Registered Email ID.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Reg_Password <> Txt_Password.Text Then
            EndProgressBar()
            MessageBox.Show("Please enter Valid Password.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Reads five values from the machine-wide Software subkey and writes them under the same path
    ''' in the current user hive, which CreateSubKey opens or creates.
    ''' </summary>
    Private Sub CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
        Dim SelvetecsubKey As String = "WinCAAT\Java"
        Try
            Dim sKeyName As String = "WinCAAT\Java"
            Dim key As RegistryKey
            Dim Gstr_usersettings As String = Nothing
            Dim Gstr_operatingsystemSettings As String = Nothing
            Dim Gstr_GUID As String = Nothing
            Dim Gstr_Passwordstatus As String = Nothing
            Dim Gstr_passwordtype As String = Nothing
            'Reading value from local machine
            key = Registry.LocalMachine.OpenSubKey("Software\" & sKeyName, False)
            Gstr_usersettings = key.GetValue("UserSettings")
            Gstr_operatingsystemSettings = key.GetValue("operatingsystem")
            Gstr_GUID = key.GetValue("GUID")
            Gstr_Passwordstatus = key.GetValue("WPPS")
            Gstr_passwordtype = key.GetValue("UType")
            key.Close()
            'end of reading
            'Update value to the current user
            Dim Selveteckey As RegistryKey
            Selveteckey = Registry.CurrentUser.CreateSubKey("Software\" & SelvetecsubKey)
            ' UserSettings is written as an empty string, not the value read from the machine
            ' hive.
            Selveteckey.SetValue("UserSettings", "")
            Selveteckey.SetValue("operatingsystem", Gstr_operatingsystemSettings)
            Selveteckey.SetValue("GUID", Gstr_GUID)
            Selveteckey.SetValue("WPPS", Gstr_Passwordstatus)
            Selveteckey.SetValue("UType", Gstr_passwordtype)
            Selveteckey.Close()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Chk_Show_Hide_password_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Show_Hide_password.CheckedChanged
        ' UseSystemPasswordChar takes precedence over PasswordChar when true, so both are changed
        ' together to reveal or mask the text.
        If Chk_Show_Hide_password.CheckState = CheckState.Checked Then

            Txt_Password.PasswordChar = ""
            Txt_Password.UseSystemPasswordChar = False
            Chk_Show_Hide_password.Text = "Hide Password"
        Else
            Txt_Password.PasswordChar = "*"
            Txt_Password.UseSystemPasswordChar = True
            Chk_Show_Hide_password.Text = "Show Password"
        End If

    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The typed email is checked against Reg_EmailID, which stays empty until a lookup on this
    ''' form has found a row, so a reset cannot be requested before the add button has been tried.
    ''' </summary>
    Private Sub Btn_Forgot_Password_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Btn_Forgot_Password.LinkClicked
        If LCase(Txt_EmailID.Text) = Nothing Then
            MessageBox.Show("Please enter email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Validate_EmailID_Format(LCase(Txt_EmailID.Text)) = False Then
            MessageBox.Show("Please enter Valid email id format", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If LCase(Reg_EmailID) <> LCase(Txt_EmailID.Text) Then
            MessageBox.Show("Please enter registered email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Only reports whether a network interface is up, not whether the server can be reached.
        If My.Computer.Network.IsAvailable Then
            processThread.Show("Sending Password reset link to registered email id")
            Try
                Dim Present_Date As New MyPresentdate
                Present_Date.Day = Now.Day
                Present_Date.Month = Now.Month
                Present_Date.Year = Now.Year
                Dim StrSystime_combine As String = Nothing
                ' Month, day and year are joined with slashes in that order, and single-digit
                ' month and day are not zero-padded.
                StrSystime_combine = Present_Date.Month & "/" & Present_Date.Day & "/" & Present_Date.Year
                Dim Encrpt_CurDT As String = Nothing
                Encrpt_CurDT = EncryptJustMeBoth_Global(gWinPwd, StrSystime_combine)
                Dim Generated_Serial_Number As String = Txt_16DigitSerialNumber.Text
                'reset password url from web site
                Dim passwordlink As String = Generated_Serial_Number & "~" & LCase(Txt_EmailID.Text)
                ' The reset value is serial number, lowercase email and date joined by tildes; the
                ' date is encrypted once and that result is encrypted again with the same key.
                passwordlink = passwordlink & "~" & EncryptJustMeBoth_Global(gWinPwd, Encrpt_CurDT)
                Dim LstrUrl As String = "https://portal.example/Index_Pages/forgot_Password_Validation.aspx?Reset="
                LstrUrl = LstrUrl + passwordlink

                If Mail_Sending_for_Forgot_Password(Txt_EmailID.Text, LstrUrl, Txt_16DigitSerialNumber.Text) = True Then
                    ' The password status is updated only after the mail call reports success, and
                    ' the form closes only on that path.
                    Update_Password_Status_In_SerialKeyMaster_Table(Txt_EmailID.Text, Txt_16DigitSerialNumber.Text)
                    EndProgressBar()
                    MessageBox.Show("Password reset link sent to your registered email address. In case you have not received the link, please check your Spam folder.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                Else
                    EndProgressBar()
                    MessageBox.Show("Password reset link not sent.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception

                EndProgressBar()
                Exit Sub
            End Try
        Else
            MessageBox.Show("Please check your internet Connection.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub
End Class
End Namespace
