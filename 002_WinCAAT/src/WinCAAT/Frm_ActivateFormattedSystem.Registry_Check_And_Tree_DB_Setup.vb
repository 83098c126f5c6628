' Sets up this activation form's local state. It checks the registry for fourteen subkeys under
' Software\WinCAAT and records each result in a Boolean field of the form. It rebuilds an empty,
' password-protected Access database under the common application data folder, with one table per
' subkey name, and opens up permissions on the folders that hold it. It also formats expiry dates
' into a fixed string and handles the forgot-password link. The registry check and the database
' rebuild use the same fourteen names, from Java through Java_GSC, so a new name has to be added
' in both. Both methods depend on form state set outside this file: UserType, gWinPwd, Reg_EmailID
' and Master_SerialNumber.
Imports Microsoft.VisualBasic.Devices
Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports Microsoft.Win32
Imports System.Security.Cryptography

Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets one flag per subkey to whether that subkey can be opened. The flags are fields of this
    ''' form, and the order of the probes does not matter. Each key is opened with writable True, so
    ''' a key the process may read but not write raises an exception instead of returning a key.
    ''' </summary>
    Private Sub Check_Microsoft_Wave_3xl_SubKey_available()
        Dim Reg_Key As RegistryKey
        If UserType = "0" Then
            Reg_Key = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            Reg_Key = Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        Dim szRegValue As String = Nothing

        ' Each probe has its own Try with an empty Catch. A failure such as a security exception
        ' leaves that flag at whatever value it had before, and the next subkey is still checked.
        Try
            ' UserType "0" selects HKEY_CURRENT_USER and "1" selects HKEY_LOCAL_MACHINE. The same
            ' choice is repeated for each of the first seven subkeys.
            If UserType = "0" Then
                Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", True)
            ElseIf UserType = "1" Then
                Reg_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", True)
            End If
            ' A missing subkey makes OpenSubKey return Nothing rather than throw, so absence sets
            ' the flag False. A key that is found is closed at once, because only its existence is
            ' recorded.
            If (Reg_Key Is Nothing) Then
                Java_Registry_Available = False
            Else
                Java_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            If UserType = "0" Then
                Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_e", True)
            ElseIf UserType = "1" Then
                Reg_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_e", True)
            End If
            If (Reg_Key Is Nothing) Then
                Java_e_Registry_Available = False
            Else
                Java_e_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            If UserType = "0" Then
                Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_T", True)
            ElseIf UserType = "1" Then
                Reg_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_T", True)
            End If
            If (Reg_Key Is Nothing) Then
                Java_T_Registry_Available = False
            Else
                Java_T_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            If UserType = "0" Then
                Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CE", True)
            ElseIf UserType = "1" Then
                Reg_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CE", True)
            End If
            If (Reg_Key Is Nothing) Then
                Java_CE_Registry_Available = False
            Else
                Java_CE_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            If UserType = "0" Then
                Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_IB", True)
            ElseIf UserType = "1" Then
                Reg_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_IB", True)
            End If
            If (Reg_Key Is Nothing) Then
                Java_IB_Registry_Available = False
            Else
                Java_IB_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            If UserType = "0" Then
                Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_ST", True)
            ElseIf UserType = "1" Then
                Reg_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_ST", True)
            End If
            If (Reg_Key Is Nothing) Then
                Java_ST_Registry_Available = False
            Else
                Java_ST_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            If UserType = "0" Then
                Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CT", True)
            ElseIf UserType = "1" Then
                Reg_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CT", True)
            End If
            If (Reg_Key Is Nothing) Then
                Java_CT_Registry_Available = False
            Else
                Java_CT_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        ' From this probe to the end of the method, the lookup always uses HKEY_CURRENT_USER,
        ' whatever UserType holds.
        Try
            Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_S", True)
            If (Reg_Key Is Nothing) Then
                Java_S_Registry_Available = False
            Else
                Java_S_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_eP", True)
            If (Reg_Key Is Nothing) Then
                Java_eP_Registry_Available = False
            Else
                Java_eP_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_TP", True)
            If (Reg_Key Is Nothing) Then
                Java_TP_Registry_Available = False
            Else
                Java_TP_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CEP", True)
            If (Reg_Key Is Nothing) Then
                Java_CEP_Registry_Available = False
            Else
                Java_CEP_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CTP", True)
            If (Reg_Key Is Nothing) Then
                Java_CTP_Registry_Available = False
            Else
                Java_CTP_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_SCT", True)
            If (Reg_Key Is Nothing) Then
                Java_SCT_Registry_Available = False
            Else
                Java_SCT_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            Reg_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_GSC", True)
            If (Reg_Key Is Nothing) Then
                Java_GSC_Registry_Available = False
            Else
                Java_GSC_Registry_Available = True
                Reg_Key.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the tree database from scratch on every call. It deletes any existing file, makes
    ''' sure the folder chain exists with permissions granted, creates an empty database, and then
    ''' creates fourteen tables in it.
    ''' </summary>
    Private Sub Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        ' pfFolderPath is a form field assigned here. It is the root for every path built below.
        pfFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        Dim zTargetPath As String = pfFolderPath + "\PRISAREX\eCAAT"

        'for tree db
        Dim connString As String = Nothing
        ' Uses the ACE OLE DB 12.0 provider with gWinPwd as the database password. The string
        ' passed to ADOX below is built the same way, so the new file carries the password this
        ' connection expects.
        connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & zTargetPath & "\Tree_DB.mdb;Jet OLEDB:Database Password=" & gWinPwd & ";"

        Dim Connection As OleDbConnection = New OleDbConnection(connString)

        Try
            ' If the delete throws, for example because the file is open elsewhere, control jumps
            ' to the outer Catch. That Catch logs the message, and no folder, file or table is
            ' created.
            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb") Then
                System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb")
            End If
            Try
                ' CreateDirectory also creates any missing parent folders, so this single call
                ' builds all three levels. It does nothing when they already exist.
                Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\License")

                ' The three grants run from the outermost folder inward. An exception in any grant
                ' skips the grants after it, but it is only written to the console, and database
                ' creation still goes ahead.
                GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX", "Everyone")
                GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", "Everyone")
                GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT\License", "Everyone")
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try

            ' ADOX Catalog.Create writes a new, empty database file and needs the target to be
            ' absent, which the delete above ensures. It must run before Connection.Open, because
            ' the OLE DB connection can only open an existing file.
            Dim cat = New ADOX.Catalog()
            cat.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & zTargetPath & "\Tree_DB.mdb" & ";Jet OLEDB:Database Password=" & gWinPwd & ";")
            cat = Nothing

            ' The connection stays open for all the CREATE TABLE statements and is closed on both
            ' the success path and the failure path.
            Connection.Open()

            ' Each CREATE TABLE is wrapped in its own Try that ignores errors, so one failing
            ' statement does not stop the tables after it. The table names match the registry
            ' subkeys probed above.
            Try
                ' This table has only five Memo columns, unlike the other thirteen.
                Using command As OleDbCommand = New OleDbCommand("create table Java([CompID] Memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[WPPS] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                ' This table and the twelve after it share twelve Memo columns in the same order,
                ' then one column whose name differs per table, then LANG.
                Using command As OleDbCommand = New OleDbCommand("Create table Java_e ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MainSID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_T ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TMAID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_CE ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[eCTAID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_IB ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TBISID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_ST ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TTSID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_CT ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TCTAID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_S ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[SSID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_eP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MAINSIDPro] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_TP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TMAIDPro] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_CEP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[eCTPAID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_CTP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TCTPAID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_SCT ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[SCTID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Try
                Using command As OleDbCommand = New OleDbCommand("Create table Java_GSC ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[GSTID] Memo,[LANG] Memo)", Connection)
                    command.ExecuteNonQuery()
                    command.Cancel()
                End Using
            Catch ex As Exception
            End Try

            Connection.Close()
        Catch ex As Exception
            Connection.Close()
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds an Allow rule for the Everyone account to one folder and writes it back to disk.
    ''' Exceptions are not caught here, so they reach the caller's Try.
    ''' </summary>
    Private Sub GiveFUllPermissionsToFolder(ByVal CurentPath As String, Optional ByVal DomainUser As String = "Everyone")
        Dim Path As String = CurentPath
        Dim UserAccount As String = "Everyone"

        Dim directoryInfo As New DirectoryInfo(Path)

        ' Only the access section is read, since that is the only part changed and written back.
        Dim directorySecurity As DirectorySecurity = directoryInfo.GetAccessControl(AccessControlSections.Access)

        Dim intValue As Integer = 0

        intValue = &H1F01FF

        ' ContainerInherit combined with ObjectInherit, with PropagationFlags.None, applies the
        ' rule to the folder itself, its subfolders and its files.
        Dim FsaRule As FileSystemAccessRule = New FileSystemAccessRule(UserAccount, intValue, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow)

        directorySecurity.AddAccessRule(FsaRule)
        ' SetAccessRule removes the account's existing Allow rules and keeps only this one. As a
        ' result, Everyone ends with exactly this rule, whatever it had before.
        directorySecurity.SetAccessRule(FsaRule)
        ' Nothing changes on disk until this call. It throws if the process is not allowed to
        ' change the folder's permissions.
        directoryInfo.SetAccessControl(directorySecurity)
    End Sub

    ''' <summary>
    ''' Turns a date into day, month and year digits followed by "~". For example, day 5 and month
    ''' 12 give the prefix "0512", followed by the year digits and the "~".
    ''' </summary>
    Private Function Update_Expiry_Date_to_One_Standard_Format_from_Server(Expiry_Date As Date) As String
        Dim Expiry_Date_Str As String = Nothing
        Dim Day_Str As String = Nothing
        Dim Month_Str As String = Nothing
        Dim Year_Str As String = Nothing
        Try
            ' Day and month values below 10 get a leading zero, so each is always two characters.
            ' The year is used as is, without padding.
            If Expiry_Date.Day > 9 Then
                Day_Str = Expiry_Date.Day
            Else
                Day_Str = "0" & Expiry_Date.Day
            End If
            If Expiry_Date.Month > 9 Then
                Month_Str = Expiry_Date.Month
            Else
                Month_Str = "0" & Expiry_Date.Month
            End If
            Year_Str = Expiry_Date.Year
            ' String concatenation here, not addition. The separator "~" is only added at the end.
            Expiry_Date_Str = Day_Str + Month_Str + Year_Str + "~"
            ' This is the only place the return value is assigned. If any earlier line threw, the
            ' function returns Nothing.
            Update_Expiry_Date_to_One_Standard_Format_from_Server = Expiry_Date_Str
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Checks the typed email in order: it must not be empty, it must have a valid format, and it
    ''' must match the registered address. Only then, if a network is present, does it mail a reset
    ''' link and record the request.
    ''' </summary>
    Private Sub Btn_Forgot_Password_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Btn_Forgot_Password.LinkClicked
        ' In Visual Basic an empty string compares equal to vbNullString, so an empty text box
        ' stops here.
        If LCase(Txt_EmailID.Text) = vbNullString Then
            MessageBox.Show("Please enter email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Validate_EmailID_Format(LCase(Txt_EmailID.Text)) = False Then
            MessageBox.Show("Please enter Valid email id format", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Both sides are lowercased, so the match ignores case. Reg_EmailID is a field of this
        ' form.
        If LCase(Reg_EmailID) <> LCase(Txt_EmailID.Text) Then
            MessageBox.Show("Please enter registered email id", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' IsAvailable only reports whether any network connection is present. It does not show
        ' that the mail service can be reached.
        If My.Computer.Network.IsAvailable = True Then
            PRISAREX_PF.processThread.Show("Sending Password reset link to registered email id")

            Try
                Dim PresentDate As MyPresentdate
                PresentDate.Day = Now.Day
                PresentDate.Month = Now.Month
                PresentDate.Year = Now.Year
                Dim Present_Date_Str As String = Nothing
                ' The date is built in month/day/year order from the current local date.
                Present_Date_Str = PresentDate.Month + "/" + PresentDate.Day + "/" + PresentDate.Year

                ' The date string is encrypted with gWinPwd here, and the result is encrypted
                ' again when it is appended to the token below.
                Present_Date_Str = EncryptJustMeBoth(gWinPwd, Present_Date_Str)

                ' The token holds three fields separated by "~": the serial number, the lowercased
                ' email, and the doubly encrypted date.
                Dim Forgot_Password_URL_ As String = Master_SerialNumber & "~" & LCase(Txt_EmailID.Text)
                Forgot_Password_URL_ = Forgot_Password_URL_ & "~" & EncryptJustMeBoth(gWinPwd, Present_Date_Str)

                Dim Forgot_Password_URL As String = "https://reset.example/Index_Pages/forgot_Password_Validation.aspx?Reset="

                ' The token is appended directly after the Reset= query parameter of the reset
                ' page address.
                Forgot_Password_URL = Forgot_Password_URL + Forgot_Password_URL_

                ' On success, the password status is recorded before the progress display ends.
                ' This is the only branch that closes the form.
                If Mail_Sending_for_Forgot_Password(Txt_EmailID.Text, Forgot_Password_URL, Master_SerialNumber) = True Then

                    Update_Password_Status_In_SerialKeyMaster_Table(Txt_EmailID.Text, Master_SerialNumber)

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
                ' Any exception here only ends the progress display. No message is shown and the
                ' form stays open.
                EndProgressBar()
            End Try
        Else
            MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub

End Class
End Namespace
