' Shows the pending updates from a shared table and downloads them in the background: patch setup
' files go to a user-chosen folder, and help files go to a fixed data folder. After each download
' it records the event against customer serial numbers in the primary SQL database and again
' through the alternate server helper. Once everything is done, it offers to run the patch after
' closing the host spreadsheet application. The patch branch sets eCAAT_Family_Setup_Available,
' which decides whether later help-file updates also stamp Downloaded_Date, so the effect depends
' on grid row order. With Option Compare Text, = and LCase comparisons on strings ignore case, but
' String.Contains stays case-sensitive.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Public Class Frm_List_of_Updates
#Region "Declaration for variable"
    ''' <summary>
    ''' Becomes True once a patch row is processed. Updating_of_Latest_Version_Number_In_registry
    ''' reads it to add Downloaded_Date to its update, so it only affects help rows that come after
    ''' a patch row.
    ''' </summary>
    Public eCAAT_Family_Setup_Available As Boolean = False
    ''' <summary>
    ''' Serial numbers whose Downloaded_Date is stamped after a patch download. This class only
    ''' reads the list. If it is empty, no rows are updated.
    ''' </summary>
    Public Serial_Key_arraylist As New ArrayList
#End Region

#Region "Form_Load"
    ''' <summary>
    ''' Column 1 of each row holds the file name. Help files carry a version after an "@", and patch
    ''' files contain "eCAAT_Setup_patch_".
    ''' </summary>
    Private Sub Frm_List_of_Updates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgv_Updates_Table.DataSource = Migration_From_eCAAT_to_eCAAT_Family.temp_Latest_updates_table
        dgv_Updates_Table.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        Try
            ' The first two columns are hidden. Any error here, such as a table with fewer
            ' columns, is swallowed so the form still opens.
            dgv_Updates_Table.Columns(0).Visible = False
            dgv_Updates_Table.Columns(1).Visible = False

            ' Setting the selection colours equal to the normal colours makes a selected row look
            ' the same as an unselected one.
            dgv_Updates_Table.DefaultCellStyle.SelectionBackColor = dgv_Updates_Table.DefaultCellStyle.BackColor
            dgv_Updates_Table.DefaultCellStyle.SelectionForeColor = dgv_Updates_Table.DefaultCellStyle.ForeColor
        Catch ex As Exception
        End Try

        ' The folder picker controls appear only if at least one row is a patch file. Their
        ' visibility later decides whether a folder must be chosen before downloading.
        For i = 0 To dgv_Updates_Table.Rows.Count - 1
            If dgv_Updates_Table.Rows(i).Cells(1).Value.ToString().Contains("eCAAT_Setup_patch_") Then
                Txt_Selectedpath.Visible = True
                Btn_Browse.Visible = True
                Label1.Visible = True
            End If
        Next
        ' Any failure while choosing the connection string is ignored, so the form still loads.
        Try
            Check_for_Which_CRM_Connection_String_to_Use()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Cancel_Button_Click"
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
#End Region

#Region "Download_Click"
    ''' <summary>
    ''' Checks the folder choice, then hands the work to BackgroundWorker1 and closes the form. When
    ''' no network is available, the form closes without a message.
    ''' </summary>
    Private Sub btn_Download_Click(sender As Object, e As EventArgs) Handles btn_Download.Click
        Try
            If My.Computer.Network.IsAvailable Then

                For i = 0 To dgv_Updates_Table.Rows.Count - 1
                    If dgv_Updates_Table.Rows(i).Cells(1).Value.ToString().Contains("eCAAT_Setup_patch_") Then
                        ' Comparing a string to Nothing with = in VB also matches the empty
                        ' string, so a blank text box fails this check. EndProgressBar is called
                        ' before the form returns for the user to browse.
                        If Txt_Selectedpath.Visible = True And Txt_Selectedpath.Text = Nothing Then
                            EndProgressBar()
                            MessageBox.Show("Please browse Location to download exe file", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                Next

                MessageBox.Show("Downloading process will perform in background.Once it's done a message will be displayed.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                BackgroundWorker1.RunWorkerAsync()
            End If
            ' Reached both after starting the worker and when the network is unavailable. It is
            ' skipped only when the folder check exits early.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Please check your internet connection", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region

#Region "Background process for downloading"
    ''' <summary>
    ''' Runs on the worker thread, started from the DoWork handler. It walks every grid row,
    ''' downloads each file, updates the databases, and then picks an install prompt based on what
    ''' was downloaded.
    ''' </summary>
    Private Sub Downloading_in_background_Logic()
        If My.Computer.Network.IsAvailable Then
            Dim version As String = Nothing
            Dim listvariable() As String
            ' Counts help rows that finished downloading and mapping. This picks which completion
            ' message is shown.
            Dim flag_for_downloading_File As Integer = 0
            ' Stays Nothing unless a patch row was reached. After the loop, it decides whether any
            ' install prompt appears at all.
            Dim filepath_for_patch As String = Nothing
            Try
                For i = 0 To dgv_Updates_Table.Rows.Count - 1
                    If dgv_Updates_Table.Rows(i).Cells(1).Value.ToString().Contains("eCAAT_Setup_patch_") Then
                        Try
                            ' The path is assigned before the download starts, so a failed
                            ' download still leaves it set and the install prompts still follow.
                            filepath_for_patch = Txt_Selectedpath.Text + "\" + dgv_Updates_Table.Rows(i).Cells(1).Value.ToString()
                            ' Any existing file is removed first because this DownloadFile
                            ' overload does not overwrite an existing file.
                            If File.Exists(filepath_for_patch) Then
                                File.Delete(filepath_for_patch)
                                My.Computer.Network.DownloadFile("https://selvetec.com/setups/New/" + dgv_Updates_Table.Rows(i).Cells(1).Value.ToString() & "", filepath_for_patch)
                                eCAAT_Family_Setup_Available = True
                            Else
                                My.Computer.Network.DownloadFile("https://selvetec.com/setups/New/" + dgv_Updates_Table.Rows(i).Cells(1).Value.ToString() & "", filepath_for_patch)
                                eCAAT_Family_Setup_Available = True
                            End If
                            Try
                                ' A primary database failure ends the serial loop silently. Errors
                                ' from the alternate server are caught one serial at a time, so
                                ' the next serial is still tried.
                                Using con As New SqlConnection(CRM_Connection_String)
                                    con.Open()
                                    Dim Strcmd As String = Nothing

                                    For data As Integer = 0 To Serial_Key_arraylist.Count - 1
                                        ' The stamp is server time plus Time_2_add_For_server
                                        ' minutes. For example, a value of 30 stores GETDATE()
                                        ' plus 30 minutes.
                                        Strcmd = "Update [eCAAT_Family_Versions_Used_Customers] set [Downloaded_Date] = DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) where Generated_SerialNo=@Generated_SerialNo"
                                        Using command As New SqlCommand(Strcmd, con)
                                            command.Parameters.AddWithValue("@Generated_SerialNo", CStr(Serial_Key_arraylist(data) & ""))
                                            command.ExecuteNonQuery()
                                        End Using
                                        Try
                                            ' The alternate call takes a finished SQL string, so
                                            ' the serial is embedded with single quotes doubled.
                                            ' For example, O'1 becomes 'O''1'.
                                            Strcmd = "Update [eCAAT_Family_Versions_Used_Customers] set [Downloaded_Date] = DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()) where Generated_SerialNo='" & Replace(CStr(Serial_Key_arraylist(data) & ""), "'", "''") & "'"
                                            Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(Strcmd, "eCAAT_Family_Versions_Used_Customers", False)
                                        Catch ex As Exception

                                        End Try

                                    Next
                                    con.Close()
                                End Using
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    Else
                        Try
                            version = dgv_Updates_Table.Rows(i).Cells(1).Value.ToString()
                            listvariable = version.Split(CChar("@"))
                            Try
                                ' The download always goes to the fixed ProgramData folder under
                                ' the bare file name.
                                If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\" + listvariable(0) & "") Then
                                    File.Delete(pfFolderPath + "\PRISAREX\eCAAT\" + listvariable(0) & "")
                                    My.Computer.Network.DownloadFile("https://selvetec.com/setups/New/" + listvariable(0) & "", "C:\ProgramData\PRISAREX\eCAAT\" + listvariable(0) & "")
                                Else
                                    My.Computer.Network.DownloadFile("https://selvetec.com/setups/New/" + listvariable(0) & "", "C:\ProgramData\PRISAREX\eCAAT\" + listvariable(0) & "")
                                End If
                                ' Maps each known help file name, matched case-insensitively, to a
                                ' registry subkey and a database column. Other names are
                                ' downloaded without any version update. If a known name has no
                                ' "@", indexing element 1 throws, the catch swallows it, and the
                                ' row is not counted.
                                If LCase(listvariable(0)) = LCase("eCAAT.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_e", "eCAAT_Help_version", listvariable(1))
                                ElseIf LCase(listvariable(0)) = LCase("TCAAT.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_T", "TCAAT_Help_Version", listvariable(1))
                                ElseIf LCase(listvariable(0)) = LCase("eC-Template.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_CE", "eC_Template_Help_Version", listvariable(1))
                                ElseIf LCase(listvariable(0)) = LCase("eCAAT_BI.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_IB", "eCAAT_BI_Help_version", listvariable(1))
                                ElseIf LCase(listvariable(0)) = LCase("eCAAT_TS.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_ST", "eCAAT_TS_Help_version", listvariable(1))
                                ElseIf LCase(listvariable(0)) = LCase("TC-Template.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_CT", "TC_Template_Help_Version", listvariable(1))
                                ElseIf LCase(listvariable(0)) = LCase("sCAAT.chm") Then
                                    Updating_of_Latest_Version_Number_In_registry("Java_S", "sCAAT_Help_Version", listvariable(1))
                                End If
                                ' Counted only when the download and the version update both
                                ' finish without an exception.
                                flag_for_downloading_File += 1
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try

                    End If

                Next
                ' Nothing means no patch row was processed, so only the help-file completion
                ' message is shown.
                If filepath_for_patch = Nothing Then
                    MessageBox.Show("Downloading Completed.Help file updated", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    If flag_for_downloading_File > 0 Then
                        ' Shown when both a patch and at least one help file were handled.
                        ' Confirming runs the patch and then closes the workbooks with saving.
                        Dim reply = MessageBox.Show("Downloading Completed.Help file updated " & vbCrLf & "Would you like to install latest patch file " & vbCrLf & " Click ""Yes"" to Run exe file." & vbCrLf & "Click ""No"" to install later.", "SelveTec", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        If reply = DialogResult.Yes Then
                            Dim replyexel = MessageBox.Show("Opened excel files will be closed to install latest patch.Would you like to proceed further", "SelveTec", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                            If replyexel = DialogResult.Yes Then
                                Dim startInfo As New ProcessStartInfo
                                ' The installer is launched before the workbooks are closed and
                                ' the spreadsheet processes are killed.
                                startInfo.FileName = filepath_for_patch
                                Diagnostics.Process.Start(startInfo)
                                CloseAllExcel()
                            Else

                            End If
                        ElseIf reply = DialogResult.No Then
                        End If
                    Else
                        ' Patch-only case. Declining the save-and-close step offers a second path
                        ' that closes workbooks without saving.
                        Dim reply = MessageBox.Show("Downloading Completed." & vbCrLf & "Would you like to install latest patch file " & vbCrLf & " Click ""Yes"" to Run exe file." & vbCrLf & "Click ""No"" to install later.", "SelveTec", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        If reply = DialogResult.Yes Then
                            Dim replyexel = MessageBox.Show("Opened excel files has to be closed to install latest patch.Would you like to Save and Close", "SelveTec", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                            If replyexel = DialogResult.Yes Then
                                Dim startInfo As New ProcessStartInfo
                                startInfo.FileName = filepath_for_patch
                                Diagnostics.Process.Start(startInfo)
                                CloseAllExcel()
                            Else
                                ' Only a Yes here discards unsaved work, through
                                ' CloseAllExcel_for_Unsaved. A No leaves installation for later.
                                Dim replyexplicit = MessageBox.Show("Are you sure you want to close excel without saving & proceed for installation process" & vbCrLf & " Click ""Yes"" to Run exe file." & vbCrLf & "Click ""No"" to install later.", "SelveTec", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                                If replyexplicit = DialogResult.Yes Then
                                    Dim startInfo As New ProcessStartInfo
                                    startInfo.FileName = filepath_for_patch
                                    Diagnostics.Process.Start(startInfo)
                                    CloseAllExcel_for_Unsaved()
                                Else

                                End If
                            End If
                        ElseIf reply = DialogResult.No Then
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Else
            MessageBox.Show("Please check your internet connection", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region

#Region "Browse button click"
    ''' <summary>
    ''' The chosen folder becomes the target for patch downloads. Cancelling the dialog keeps the
    ''' previous text.
    ''' </summary>
    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click
        Try
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt_Selectedpath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "For updating UserRegistration value changes"
    ''' <summary>
    ''' Finds this installation's serial number from the registry, then writes the help-file version
    ''' into Column_Field for that serial in both databases. Column_Field is placed into the SQL
    ''' text, so it must be a column name, like the fixed names the caller passes.
    ''' </summary>
    Private Sub Updating_of_Latest_Version_Number_In_registry(ByVal regkey_key_To_update As String, ByVal Column_Field As String, ByVal version As String)
        Dim Sericalnumber As String = Nothing
        Try
            Sericalnumber = Nothing
            Dim oreadkey As Microsoft.Win32.RegistryKey = Nothing
            ' A UType_USer of 0 reads from the current user hive and 1 from the local machine
            ' hive. Any other value leaves oreadkey as Nothing, the GetValue call throws, the
            ' catch swallows it, and Sericalnumber stays Nothing.
            If UType_USer = 0 Then
                oreadkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", False)
                oreadkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\SelveTec\\" & regkey_key_To_update, False)
            ElseIf UType_USer = 1 Then
                oreadkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", False)
                oreadkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\SelveTec\\" & regkey_key_To_update, False)
            End If
            ' The stored value is hex ciphertext, decrypted with gWinPwd. DecryprJustMeBoth
            ' returns Nothing on failure.
            Sericalnumber = CType(oreadkey.GetValue("Digit16"), String)
            Sericalnumber = DecryprJustMeBoth(gWinPwd, Sericalnumber)
            oreadkey.Close()
        Catch ex As Exception

        End Try
        Try
            Dim Strcmd As String = Nothing
            Using con As New SqlConnection(CRM_Connection_String)
                con.Open()
                ' When a patch has already been downloaded in this run, the same update also
                ' stamps Downloaded_Date.
                If eCAAT_Family_Setup_Available = True Then
                    Strcmd = "Update [eCAAT_Family_Versions_Used_Customers] set " & Column_Field & " = @version,[Downloaded_Date] = DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) where Generated_SerialNo=@Generated_SerialNo"
                ElseIf eCAAT_Family_Setup_Available = False Then
                    Strcmd = "Update [eCAAT_Family_Versions_Used_Customers] set " & Column_Field & " = @version where Generated_SerialNo=@Generated_SerialNo"
                End If

                Using command As New SqlCommand(Strcmd, con)
                    ' If() turns a Nothing version or serial into an empty string, so the
                    ' parameters always have a value.
                    command.Parameters.AddWithValue("@version", If(version, ""))
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Sericalnumber, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    If eCAAT_Family_Setup_Available = True Then
                        ' Repeats the same update for the alternate server as a literal string
                        ' with quotes doubled, using the alternate minute offset. Its failures are
                        ' ignored.
                        Strcmd = "Update [eCAAT_Family_Versions_Used_Customers] set " & Column_Field & " = '" & Replace(version, "'", "''") & "',[Downloaded_Date] = DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()) where Generated_SerialNo='" & Replace(Sericalnumber, "'", "''") & "'"
                    ElseIf eCAAT_Family_Setup_Available = False Then
                        Strcmd = "Update [eCAAT_Family_Versions_Used_Customers] set " & Column_Field & " = '" & Replace(version, "'", "''") & "' where Generated_SerialNo='" & Replace(Sericalnumber, "'", "''") & "'"
                    End If

                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(Strcmd, "eCAAT_Family_Versions_Used_Customers", False)
                Catch ex As Exception

                End Try
                con.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Background_process_downloading"
    ''' <summary>
    ''' Running here puts all of Downloading_in_background_Logic, including its message boxes, on
    ''' the worker thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Downloading_in_background_Logic()
    End Sub
#End Region

#Region "wHILE_RUNWORKER_COOMPLETED"
    ''' <summary>
    ''' Runs only when ReportProgress is raised.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

        MessageBox.Show("Cancel button used", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

    End Sub
    ''' <summary>
    ''' Saves and closes every workbook, then quits the host application and kills every process
    ''' named EXCEL, including instances this add-in did not open.
    ''' </summary>
    Sub CloseAllExcel()
        Try
            ' Names are copied first so that closing workbooks does not change the collection
            ' while it is being enumerated.
            Dim arraylist1 As New ArrayList
            For Each xlWkb In Globals.ThisAddIn.Application.Workbooks
                arraylist1.Add(xlWkb.name)
            Next
            For xcv = 0 To arraylist1.Count - 1
                ' A name containing "Book", such as an unsaved "Book1", makes the whole
                ' application quit at that point instead of being saved. Any remaining workbooks
                ' are then handled by the catch and the process kill.
                If arraylist1(xcv).Contains("Book") Then
                    Globals.ThisAddIn.Application.Quit()
                Else
                    Globals.ThisAddIn.Application.Workbooks(arraylist1(xcv)).Save()
                    Globals.ThisAddIn.Application.Workbooks(arraylist1(xcv)).Close()
                End If
            Next
            ' The process kill below runs even if quitting or saving threw.
            Globals.ThisAddIn.Application.Quit()
        Catch ex As Exception

        End Try
        Try
            Dim SaveCurrentExcel As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("EXCEL")

            If SaveCurrentExcel.Length > 0 Then
                For Each excel1 As Process In SaveCurrentExcel
                    excel1.Kill()
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as CloseAllExcel, except that every workbook is closed without saving.
    ''' </summary>
    Sub CloseAllExcel_for_Unsaved()
        Try
            Dim arraylist1 As New ArrayList
            For Each xlWkb In Globals.ThisAddIn.Application.Workbooks
                arraylist1.Add(xlWkb.name)
            Next
            For xcv = 0 To arraylist1.Count - 1
                If arraylist1(xcv).Contains("Book") Then
                    ' With alerts turned off, Close does not prompt, so unsaved changes are
                    ' discarded. Both branches behave the same way.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Workbooks(arraylist1(xcv)).Close()
                Else
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Workbooks(arraylist1(xcv)).Close()
                End If
            Next
            Globals.ThisAddIn.Application.Quit()
        Catch ex As Exception

        End Try
        Try
            Dim SaveCurrentExcel As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("EXCEL")

            If SaveCurrentExcel.Length > 0 Then
                For Each excel1 As Process In SaveCurrentExcel
                    excel1.Kill()
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Treats pTextToEncrypt as hex ciphertext and decrypts it with a Rijndael key built from
    ''' gwinpwd.
    ''' </summary>
    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim oSymmetric As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim oData As New Encryption.Data
            oData.Hex = pTextToEncrypt
            Dim ueCAATcrypt_pwd As Encryption.Data = oSymmetric.Decrypt(oData, New Encryption.Data(gwinpwd))
            Return ueCAATcrypt_pwd.Text
        Catch ex As Exception
            ' Any failure, including a Nothing input, gives Nothing instead of an exception.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Produces hex ciphertext that DecryprJustMeBoth can read. Empty or whitespace-only text
    ''' returns an empty string without encrypting.
    ''' </summary>
    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        ' The key text is cut to 16 characters. Because gwinpwd is ByRef, this also shortens the
        ' caller's variable.
        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If
        If pTextToEncrypt.Trim().Length = 0 Then
            Return String.Empty
        End If
        Dim oKey As Encryption.Data
        oKey = New Encryption.Data(gwinpwd)
        Dim oSymmetric As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim oEncrypted As Encryption.Data = oSymmetric.Encrypt(New Encryption.Data(pTextToEncrypt), oKey)
        Return oEncrypted.ToHex()
    End Function

End Class
