' Shows a grid of pending downloads and, on request, fetches each listed file from one fixed web
' folder. Setup-patch rows are saved to the folder in Txt_Selectedpath. All other rows are help
' files written as "name@version"; they go to a fixed program-data folder and their version is
' recorded. After each download the code updates the customer's row in a SQL table, then repeats
' the update through Alternate_Server_Connections. Load also reads an encrypted registry value
' split on '~'. The portal button looks up the customer's e-mail and products using the first
' entry of Serial_Key_arraylist, which this form reads but never fills.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports WINCER_Tab.CustomTabControl
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Namespace WinCAAT
Public Class Frm_List_of_Updates
    ''' <summary>
    ''' Set True after any setup-patch download. Updating_of_Latest_Version_Number_In_registry reads
    ''' it to decide whether its update also stamps Downloaded_Date. It is never reset, so help rows
    ''' processed after a patch row in the same run also get the date stamp.
    ''' </summary>
    Public eCAAT_Family_Setup_Available As Boolean = False
    ''' <summary>
    ''' The download loop updates one database row per key in this list. Read_Customer_Emailid uses
    ''' only element 0, so an empty list raises an out-of-range exception there.
    ''' </summary>
    Public Serial_Key_arraylist As New ArrayList
    ''' <summary>
    ''' Set on Load when UPDS cannot be read, either because the key is missing or because the value
    ''' is absent.
    ''' </summary>
    Dim Dont_Have_Updates_reg_Key As Boolean
    ''' <summary>
    ''' First '~'-separated field of the decrypted UPDS value, kept as the raw string.
    ''' </summary>
    Dim next_Notification_date As String = Nothing
    ''' <summary>
    ''' Comma-joined product codes appended by Read_Customer_Emailid. It starts as Nothing, so the
    ''' first append gives a leading comma that is trimmed afterwards: two true columns give ",A,B"
    ''' and then "A,B".
    ''' </summary>
    Dim software_To_Navigate_for_Customer_Portal As String = Nothing


    Private Sub Frm_List_of_Updates_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Default folder for patch downloads; Btn_Browse_Click replaces it.
        Txt_Selectedpath.Text = "C:\ProgramData\PRISAREX\eCAAT"
        ' Help-file existence checks in Downloading_in_background_Logic are built on pfFolderPath,
        ' while the help downloads themselves write to the hard-coded path.
        pfFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

        Me.dgv_Updates_Table.DataSource = temp_Latest_updates_table
        Me.dgv_Updates_Table.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        Try
            ' Column 1 holds the file name that every loop below reads. The Try lets grids with
            ' fewer columns still load, and the selection colours are made equal to the normal
            ' colours so that selection is not shown.
            Me.dgv_Updates_Table.Columns(0).Visible = False
            Me.dgv_Updates_Table.Columns(1).Visible = False
            Me.dgv_Updates_Table.DefaultCellStyle.SelectionBackColor = Me.dgv_Updates_Table.DefaultCellStyle.BackColor
            Me.dgv_Updates_Table.DefaultCellStyle.SelectionForeColor = Me.dgv_Updates_Table.DefaultCellStyle.ForeColor
        Catch ex As Exception

        End Try
        ' Any row whose name contains the setup-patch marker hides the folder picker. Patch
        ' downloads then use the text already in Txt_Selectedpath, which is the default set above
        ' unless Browse was used.
        For i As Integer = 0 To dgv_Updates_Table.Rows.Count - 1
            If dgv_Updates_Table.Rows(i).Cells(1).Value.ToString.Contains("eCAAT_Setup_patch_") Then
                Txt_Selectedpath.Visible = False
                Btn_Browse.Visible = False
                Label1.Visible = False
                List_of_Updates_Status = True
            End If
        Next


        'working on date of next notification
        Try
            Dim currName As String = Nothing
            Dim str_Java As String = "WinCAAT\Java"
            Dim key_Java As Microsoft.Win32.RegistryKey, Name_Java As String = Nothing
            ' With no key, or no UPDS value, currName stays Nothing, and only that case sets
            ' Dont_Have_Updates_reg_Key.
            key_Java = Registry.CurrentUser.OpenSubKey("Software\" & str_Java, True)
            If key_Java IsNot Nothing Then
                currName = CType(key_Java.GetValue("UPDS"), String)
            End If
            If currName Is Nothing Then
                Dont_Have_Updates_reg_Key = True
            Else
                ' The decrypted text is read as "date~days": "D~7" sets next_Notification_date to
                ' "D" and the spinner to 7. If decryption returns Nothing, or the day count is out
                ' of the spinner's range, the exception lands in the Catch and both values stay as
                ' they were.
                currName = DecryprJustMeBoth(gWinPwd, currName)
                Dim MyStringArray() As String = Nothing
                MyStringArray = currName.Split("~")
                next_Notification_date = MyStringArray(0).ToString
                NumUpDwn_Days.Value = MyStringArray(1).ToString
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Needs a network; without one the form closes with no message. The folder check only matters
    ''' for patch rows while the path box is visible, and an empty path stops the click before
    ''' anything is downloaded.
    ''' </summary>
    Private Sub btn_Download_Click(sender As Object, e As EventArgs) Handles btn_Download.Click
        pfFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        Try
            If My.Computer.Network.IsAvailable = True Then
                For i As Integer = 0 To dgv_Updates_Table.Rows.Count - 1
                    If dgv_Updates_Table.Rows(i).Cells(1).Value.ToString.Contains("eCAAT_Setup_patch_") Then
                        If Txt_Selectedpath.Visible = True Then
                            If Txt_Selectedpath.Text = Nothing Then
                                EndProgressBar()
                                MessageBox.Show("Please browse Location to download exe file", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Exit Sub
                            End If
                        End If
                    End If
                Next

                ' Downloading_in_background_Logic is called directly here, so the click blocks
                ' until every row is fetched and the user has answered the install prompt.
                MessageBox.Show("Downloading process will perform in background.Once it's done a message will be displayed.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                WINCER_PF.processThread.Show("Downloading Setup...Please Wait")

                Downloading_in_background_Logic()
                EndProgressBar()
            End If
            ' The form closes after the download finishes and also when no network was found. The
            ' Catch reports a connection problem for any exception raised in the Try.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Please check your internet connection", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>
    ''' Loops over every grid row. Patch rows are saved to Txt_Selectedpath.Text\name and then
    ''' stamped in the database for each serial key. Help rows are split on "@", saved to the
    ''' program-data folder and have their version recorded. path_on_customer_machine keeps the last
    ''' patch path, and arr_Cnt counts help rows that finished without an exception. These two
    ''' values choose the closing message: help-only, or an offer to close every EXCEL process and
    ''' run the last patch silently.
    ''' </summary>
    Private Sub Downloading_in_background_Logic()
        If My.Computer.Network.IsAvailable = True Then
            Dim split_arr_From_updates_Table() As String = Nothing
            Dim arr_Cnt As Integer = 0
            Dim path_on_customer_machine As String = Nothing
            Try
                For i As Integer = 0 To dgv_Updates_Table.Rows.Count - 1


                    If dgv_Updates_Table.Rows(i).Cells(1).Value.ToString.Contains("eCAAT_Setup_patch_") Then
                        Try
                            ' The path is set before the download starts, so a patch row whose
                            ' download fails still leaves a path for the install prompt at the
                            ' end.
                            path_on_customer_machine = Txt_Selectedpath.Text + "\" + dgv_Updates_Table.Rows(i).Cells(1).Value.ToString
                            ' The two branches download identically; the only difference is that
                            ' an existing file is deleted first.
                            If File.Exists(path_on_customer_machine) Then
                                File.Delete(path_on_customer_machine)

                                Dim DownloadFILE As String = "https://demo.products.example/setups/" + dgv_Updates_Table.Rows(i).Cells(1).Value.ToString
                                Using MyWebClient As New System.Net.WebClient()
                                    ' SecurityProtocol is process-wide, so later connections in
                                    ' the whole process are limited to TLS 1.2 as well.
                                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                                    MyWebClient.DownloadFile(DownloadFILE, path_on_customer_machine)
                                End Using

                                eCAAT_Family_Setup_Available = True
                            Else
                                Dim DownloadFILE As String = "https://demo.products.example/setups/" + dgv_Updates_Table.Rows(i).Cells(1).Value.ToString
                                Using MyWebClient As New System.Net.WebClient()
                                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                                    MyWebClient.DownloadFile(DownloadFILE, path_on_customer_machine)
                                End Using

                                eCAAT_Family_Setup_Available = True
                            End If

                            Try
                                ' Runs once per patch row, for every serial key. Database errors
                                ' are swallowed, so a finished download still counts.
                                Using CRM_Connect_obj3 As SqlClient.SqlConnection = New SqlClient.SqlConnection(CRM_Connection_String)

                                    CRM_Connect_obj3.Open()

                                    Dim Home_ActNoLog_MST_sql As String

                                    Home_ActNoLog_MST_sql = Nothing
                                    For Act_cnt As Integer = 0 To Serial_Key_arraylist.Count - 1
                                        ' The server time offset is concatenated into the SQL
                                        ' text, while the serial is passed as a parameter. A
                                        ' Nothing entry becomes an empty string.
                                        Home_ActNoLog_MST_sql = "Update [eCAAT_Family_Versions_Used_Customers] set [Downloaded_Date] = DATEADD(minute," & Time_2_add_For_server & ",GETDATE())" & " where Generated_SerialNo=@serial"
                                        Using Home_ActNoLog_MST_Insert_sqlCommand_obj As New SqlClient.SqlCommand(Home_ActNoLog_MST_sql, CRM_Connect_obj3)
                                            Home_ActNoLog_MST_Insert_sqlCommand_obj.Parameters.AddWithValue("@serial", If(CStr(Serial_Key_arraylist(Act_cnt)), String.Empty))
                                            Home_ActNoLog_MST_Insert_sqlCommand_obj.ExecuteNonQuery()
                                        End Using

                                        Try
                                            ' Second copy of the update, sent through
                                            ' Alternate_Server_Connections with its own offset. It
                                            ' has its own Try, so a failure here does not stop the
                                            ' loop over keys.
                                            Home_ActNoLog_MST_sql = "Update [eCAAT_Family_Versions_Used_Customers] set [Downloaded_Date] = DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE())" & " where Generated_SerialNo='" & Serial_Key_arraylist(Act_cnt) & "'"
                                            Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(Home_ActNoLog_MST_sql, "eCAAT_Family_Versions_Used_Customers", False)
                                        Catch ex As Exception

                                        End Try

                                    Next

                                    CRM_Connect_obj3.Close()
                                End Using
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception
                        End Try
                    Else
                        Try
                            Dim Help_File_Name As String = dgv_Updates_Table.Rows(i).Cells(1).Value.ToString
                            Dim Word_array() As String
                            Word_array = Help_File_Name.Split("@")
                            Try
                                If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\" + Word_array(0).ToString & "") Then
                                    File.Delete(pfFolderPath + "\PRISAREX\eCAAT\" + Word_array(0).ToString & "")
                                    Dim DownloadFILE As String = "https://demo.products.example/setups/" + Word_array(0).ToString
                                    Using MyWebClient As New System.Net.WebClient()
                                        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                                        MyWebClient.DownloadFile(DownloadFILE, "C:\ProgramData\PRISAREX\eCAAT\" + Word_array(0).ToString)
                                    End Using

                                Else
                                    Dim DownloadFILE As String = "https://demo.products.example/setups/" + Word_array(0).ToString
                                    Using MyWebClient As New System.Net.WebClient()
                                        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                                        MyWebClient.DownloadFile(DownloadFILE, "C:\ProgramData\PRISAREX\eCAAT\" + Word_array(0).ToString)
                                    End Using
                                End If

                                ' A case-insensitive name match chooses the registry subkey and
                                ' database column for the version. Files that match none are
                                ' downloaded but not recorded, and are still counted in arr_Cnt.
                                If LCase(Word_array(0)) = LCase("eCAAT.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_e", "eCAAT_Help_version", Word_array(1))
                                ElseIf LCase(Word_array(0)) = LCase("eC-Template.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_CE", "eC_Template_Help_Version", Word_array(1))
                                ElseIf LCase(Word_array(0)) = LCase("sCAAT.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_S", "sCAAT_Help_Version", Word_array(1))
                                ElseIf LCase(Word_array(0)) = LCase("eCAAT_Pro.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_eP", "eCAAT_pro_Help_Version", Word_array(1))
                                ElseIf LCase(Word_array(0)) = LCase("AUTO_eCAATPro.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_CEP", "eCTemp_Pro_Help_Version", Word_array(1))
                                ElseIf LCase(Word_array(0)) = LCase("Auto_SCAAT.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_SCT", "SCTemplate_Help_Version", Word_array(1))
                                End If


                                arr_Cnt = arr_Cnt + 1

                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    End If

                Next
                ' Nothing here means no patch row was seen in this run, so only help files were
                ' fetched.
                If path_on_customer_machine = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("WinCAAT software help files downloaded. To finish installing help updates, please close and re-open Excel.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' arr_Cnt separates mixed patch-and-help runs from patch-only runs; only the
                    ' message differs. On Yes, both close every EXCEL process and start the last
                    ' patch path with /SILENT, so when several patch rows exist only the last one
                    ' is launched.
                    If arr_Cnt > 0 Then
                        EndProgressBar()
                        Dim zOpt As Object

                        zOpt = MessageBox.Show("WinCAAT software & help files downloaded. Please save your work before contining. Clicking YES will close all open Excel instances and begin setup Installation" & vbCrLf &
                                                "Click NO to manually install updates later.", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        If zOpt = DialogResult.Yes Then
                            CloseAllExcel()
                            Dim startInfo As New ProcessStartInfo()
                            startInfo.FileName = path_on_customer_machine
                            startInfo.Arguments = "/SILENT"
                            Process.Start(startInfo)

                        ElseIf zOpt = DialogResult.No Then
                            ' On No the downloaded patch stays in the folder for manual
                            ' installation.
                            EndProgressBar()
                            Exit Sub
                        End If

                    Else
                        EndProgressBar()
                        Dim zOpt As Object

                        zOpt = MessageBox.Show("Downloading Completed." + vbNewLine + "Would you like to install latest patch file " + vbNewLine + " Click ""Yes"" to close excel and install latest version." + vbNewLine +
                                                "Click ""No"" to install later.", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        If zOpt = DialogResult.Yes Then
                            CloseAllExcel()
                            Dim startInfo As New ProcessStartInfo()
                            startInfo.FileName = path_on_customer_machine
                            startInfo.Arguments = "/SILENT"
                            Process.Start(startInfo)

                        ElseIf zOpt = DialogResult.No Then
                            EndProgressBar()
                            Exit Sub
                        End If


                    End If
                End If

            Catch ex As Exception
                ' Any exception outside the per-row Try blocks, such as Process.Start failing,
                ' only ends the progress display and shows no message.
                EndProgressBar()
            End Try
        Else
            ' Also reached when the network drops between the click check and this call.
            EndProgressBar()
            MessageBox.Show("Please check your internet connection", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' The chosen folder is used for patch downloads only; help files always go to the program-data
    ''' folder.
    ''' </summary>
    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click

        Try
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                Txt_Selectedpath.Text = (FolderBrowserDialog1.SelectedPath)

            End If

        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Gets the serial by reading Digit16 under the subkey named by regkey_key_To_update, in HKCU
    ''' or HKLM as UType_USer_Reg says, and decrypting it. It then writes version into Column_Field
    ''' for that serial, first in the main database and then through Alternate_Server_Connections.
    ''' </summary>
    Private Sub Updating_of_Latest_Version_Number_In_registry(regkey_key_To_update As String, Column_Field As String, version As String)
        Dim rk_Local_Machine_SOFTWARE_WinCAT As Microsoft.Win32.RegistryKey
        Dim AutoStart_Executable As String = Nothing
        Try

            AutoStart_Executable = Nothing
            If UType_USer_Reg = 0 Then   '       'Current_User
                ' The first OpenSubKey result is replaced at once by the second.
                rk_Local_Machine_SOFTWARE_WinCAT = Registry.CurrentUser.OpenSubKey("Software", False)
                rk_Local_Machine_SOFTWARE_WinCAT = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\" & regkey_key_To_update, False)
            ElseIf UType_USer_Reg = 1 Then   '       'Local_Machine
                rk_Local_Machine_SOFTWARE_WinCAT = Registry.LocalMachine.OpenSubKey("Software", False)
                rk_Local_Machine_SOFTWARE_WinCAT = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\" & regkey_key_To_update, False)
            End If
            ' If UType_USer_Reg is neither 0 nor 1, or the key is missing, this line throws. The
            ' Catch leaves AutoStart_Executable Nothing, and the update below then runs with an
            ' empty serial.
            AutoStart_Executable = rk_Local_Machine_SOFTWARE_WinCAT.GetValue("Digit16")

            AutoStart_Executable = DecryprJustMeBoth(gWinPwd, AutoStart_Executable)
            rk_Local_Machine_SOFTWARE_WinCAT.Close()

        Catch ex As Exception
        End Try

        Try
            Dim Server_sql As String = Nothing
            Using CRM_Connect_obj3 As SqlClient.SqlConnection = New SqlClient.SqlConnection(CRM_Connection_String)
                CRM_Connect_obj3.Open()
                ' The flag decides whether this help update also stamps Downloaded_Date.
                If eCAAT_Family_Setup_Available = True Then
                    ' Column_Field is concatenated as a column name because SQL parameters cannot
                    ' name columns. The only callers pass fixed names from the help-file match.
                    Server_sql = "Update [eCAAT_Family_Versions_Used_Customers] set " & Column_Field & " = @version,[Downloaded_Date] = DATEADD(minute," & Time_2_add_For_server & ",GETDATE())" & " where Generated_SerialNo=@serial"
                ElseIf eCAAT_Family_Setup_Available = False Then
                    Server_sql = "Update [eCAAT_Family_Versions_Used_Customers] set " & Column_Field & " = @version where Generated_SerialNo=@serial"
                End If

                Using Home_ActNoLog_MST_Insert_sqlCommand_obj As New SqlClient.SqlCommand(Server_sql, CRM_Connect_obj3)
                    Home_ActNoLog_MST_Insert_sqlCommand_obj.Parameters.AddWithValue("@version", If(version, String.Empty))
                    Home_ActNoLog_MST_Insert_sqlCommand_obj.Parameters.AddWithValue("@serial", If(AutoStart_Executable, String.Empty))
                    Home_ActNoLog_MST_Insert_sqlCommand_obj.ExecuteNonQuery()
                End Using


                Try
                    If eCAAT_Family_Setup_Available = True Then
                        Server_sql = "Update [eCAAT_Family_Versions_Used_Customers] set " & Column_Field & " = '" & version & "',[Downloaded_Date] = DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE())" & " where Generated_SerialNo='" & AutoStart_Executable & "'"
                    ElseIf eCAAT_Family_Setup_Available = False Then
                        Server_sql = "Update [eCAAT_Family_Versions_Used_Customers] set " & Column_Field & " = '" & version & "' where Generated_SerialNo='" & AutoStart_Executable & "'"
                    End If

                    ' This Try sits inside the Using, so a failure on the second server still
                    ' closes the main connection.
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(Server_sql, "eCAAT_Family_Versions_Used_Customers", False)
                Catch ex As Exception

                End Try

                CRM_Connect_obj3.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Downloading_in_background_Logic()

    End Sub
    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

        MessageBox.Show("Cancel button used", "", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        Me.Close()

    End Sub
    ''' <summary>
    ''' Kills every process named EXCEL without prompting, so unsaved work in them is lost. An
    ''' exception from one Kill leaves the loop through the Catch, and any later processes keep
    ''' running.
    ''' </summary>
    Public Sub CloseAllExcel()
        Try
            Dim oProcess As Process() = Process.GetProcessesByName("EXCEL")

            If oProcess.Length > 0 Then
                For Each item In oProcess
                    item.Kill()
                Next item
            End If


        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same body as CloseAllExcel.
    ''' </summary>
    Public Sub CloseAllExcel_for_Unsaved()

        Try

            Dim oProcess As Process() = Process.GetProcessesByName("EXCEL")

            If oProcess.Length > 0 Then
                For Each item In oProcess
                    item.Kill()
                Next item
            End If


        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Treats the input as hex and decrypts it with a key built from gwinpwd. Any failure returns
    ''' Nothing, which callers must handle; Load relies on the exception that follows.
    ''' </summary>
    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        'Decrypt encrypted inout using the windows  password of the current user
        Try
            Dim oSy As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim oDat As New Encryption.Data, Dat2 As Encryption.Data
            oDat.Hex = pTextToEncrypt
            Dat2 = oSy.Decrypt(oDat, New Encryption.Data(gwinpwd))
            DecryprJustMeBoth = Dat2.Text
        Catch
            DecryprJustMeBoth = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Truncates gwinpwd to 16 characters, and because it is ByRef the caller's variable is
    ''' shortened too. Blank or whitespace text gives String.Empty; other text comes back as hex,
    ''' the form DecryprJustMeBoth expects.
    ''' </summary>
    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String

        If gwinpwd.Length > 16 Then gwinpwd = gwinpwd.Substring(0, 16)
        If pTextToEncrypt.Trim.Length = 0 Then
            Return String.Empty
        Else
            Dim originalKey As New Encryption.Data(gwinpwd)
            Dim oSy As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim oEncrpt As Encryption.Data = oSy.Encrypt(New Encryption.Data(pTextToEncrypt), originalKey)
            Return oEncrpt.ToHex()
        End If
    End Function

    ''' <summary>
    ''' CInt rounds the spinner value. The form closes only when saving succeeds.
    ''' </summary>
    Private Sub Btn_Save_Notification_Settings_Click(sender As Object, e As EventArgs) Handles Btn_Save_Notification_Settings.Click
        If Save_Notification_settings(CInt(NumUpDwn_Days.Value)) = True Then
            MessageBox.Show("Notification settings updated", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            MessageBox.Show("Notification settings not updated", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Read_Customer_Emailid runs first because it fills software_To_Navigate_for_Customer_Portal,
    ''' and only the first product code is sent. Repeated clicks append to that field again ("A,B"
    ''' becomes "A,B,A,B"), but the first code stays the same.
    ''' </summary>
    Private Sub Btn_open_Customer_Portal_Click(sender As Object, e As EventArgs) Handles Btn_open_Customer_Portal.Click
        Dim Email_id As String = Read_Customer_Emailid()
        Dim software_String As String = Nothing
        Try
            ' When no products were found the field is Nothing, so Contains throws.
            ' software_String then stays Nothing and adds nothing to the address.
            If software_To_Navigate_for_Customer_Portal.Contains(",") Then
                Dim MyStringArray() As String = Nothing
                MyStringArray = software_To_Navigate_for_Customer_Portal.Split(",")
                software_String = MyStringArray(0).ToString()
            Else

                software_String = software_To_Navigate_for_Customer_Portal
            End If
        Catch ex As Exception

        End Try
        ' "Empty" is the marker Read_Customer_Emailid returns when no e-mail was found; the plain
        ' login page opens instead.
        If Email_id = "Empty" Then
            Process.Start("https://products.example/Customer_Portal/Index_Pages/Login.aspx")
            Exit Sub
        Else
            Process.Start("https://products.example/Customer_Portal/Index_Pages/Login.aspx?param1=" + Email_id + "&param2=" + software_String & "")
        End If


    End Sub
#Region "Email_id of the customer to select in the portal"
    ''' <summary>
    ''' Both branches use element 0, so only the first serial key is ever looked up. Each row read
    ''' overwrites email and appends a code for every true flag in columns 1 to 5; columns 6 to 9
    ''' are selected but not read.
    ''' </summary>
    Private Function Read_Customer_Emailid() As String
        Dim email As String = Nothing
        Dim sql_email As String = Nothing
        Dim Cust_serial_no As String = Nothing

        Dim reader_ticket As SqlDataReader
        If Serial_Key_arraylist.Count = 1 Then
            Cust_serial_no = Serial_Key_arraylist(0).ToString
        Else
            Cust_serial_no = Serial_Key_arraylist(0).ToString
        End If
        Using CRM_Connect_obj2 As SqlClient.SqlConnection = New SqlClient.SqlConnection(CRM_Connection_String)

            CRM_Connect_obj2.Open()

            sql_email = "select Reg_EmailID,eCAAT,eCAAT_pro,eC_Template,eCTemp_Pro,sCAAT,SCTemplate,TallyMenu,TCAAT_pro,TC_Template " & _
                    " from SerialNoKey_MST_New_Logic where generated_SerialNo = @serial "

            Using notification_obj As New SqlClient.SqlCommand(sql_email, CRM_Connect_obj2)
                notification_obj.Parameters.AddWithValue("@serial", Cust_serial_no)

                reader_ticket = notification_obj.ExecuteReader()

                While reader_ticket.Read()

                    email = reader_ticket(0).ToString

                    If reader_ticket(1) = True Then
                        software_To_Navigate_for_Customer_Portal = software_To_Navigate_for_Customer_Portal + "," + "eCAATEnt"
                    End If

                    If reader_ticket(2) = True Then
                        software_To_Navigate_for_Customer_Portal = software_To_Navigate_for_Customer_Portal + "," + "eCAATPro"
                    End If
                    If reader_ticket(3) = True Then
                        software_To_Navigate_for_Customer_Portal = software_To_Navigate_for_Customer_Portal + "," + "Auto_eCAATEnt"
                    End If

                    If reader_ticket(4) = True Then
                        software_To_Navigate_for_Customer_Portal = software_To_Navigate_for_Customer_Portal + "," + "Auto_eCAATPro"
                    End If
                    If reader_ticket(5) = True Then
                        software_To_Navigate_for_Customer_Portal = software_To_Navigate_for_Customer_Portal + "," + "SCAAT"
                    End If
                End While
                reader_ticket.Close()
            End Using


            CRM_Connect_obj2.Close()
        End Using

        Try
            ' Stays Nothing when no flag was true, because TrimStart on Nothing throws into the
            ' Catch.
            software_To_Navigate_for_Customer_Portal = software_To_Navigate_for_Customer_Portal.TrimStart(",")
        Catch ex As Exception

        End Try

        ' In VB, a String compared with Nothing is also equal when it is "", so an empty stored
        ' e-mail also returns "Empty".
        If email = Nothing Then
            Return "Empty"
        Else
            Return email
        End If


    End Function

#End Region


End Class
End Namespace
