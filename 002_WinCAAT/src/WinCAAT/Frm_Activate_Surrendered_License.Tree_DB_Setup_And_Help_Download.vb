Imports System.ComponentModel
Imports System.Data.SqlClient

Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form


    Private Sub Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Dim npf_Path = pfFolderPath & "\PRISAREX\eCAAT"
        Dim ConnectionString As String = Nothing
        ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & npf_Path & "\Tree_DB.mdb;" & "Jet OLEDB:Database Password=" & gWinPwd & ";"
        Dim cnn = New OleDb.OleDbConnection(ConnectionString)
        Try
            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb") = True Then

            Else

                Dim cat As ADOX.Catalog
                Try
                    System.IO.Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\License")
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX", "Everyone")
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", "Everyone")
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT\License", "Everyone")
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try

                cat = New ADOX.Catalog()
                cat.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & npf_Path & "\Tree_DB.mdb;" & "Jet OLEDB:Database Password=" & gWinPwd & ";")
                cat = Nothing

                cnn.Open()
                Try

                    '----> Creating Table on Tree DB. If Database does not exist
                    Using com11 As New OleDb.OleDbCommand("create table Java([CompID] Memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[WPPS] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_e ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MainSID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_T ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TMAID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_CE ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[eCTAID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_IB ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TBISID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_ST ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TTSID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_CT ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TCTAID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_S ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[SSID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_eP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MAINSIDPro] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_TP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TMAIDPro] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try

                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_CE ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[eCTPAID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_CTP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TCTPAID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_SCT ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[SCTID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using com11 As New OleDb.OleDbCommand("Create table Java_GSC ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[GSTID] Memo,[LANG] Memo)", cnn)
                        com11.ExecuteNonQuery()
                        com11.Cancel()
                    End Using
                Catch ex As Exception
                End Try
            End If
            cnn.Close()
        Catch ex As Exception
            cnn.Close()
            Console.WriteLine(ex.Message)
        End Try
    End Sub


    Private Sub GiveFUllPermissionsToFolder(CurentPath As String, Optional DomainUser As String = "Everyone")  'This function worked for user who have an known password on this machine. But not for machine lock user
        Dim myFolder As String
        myFolder = CurentPath
        Dim User As String
        User = "Everyone"

        Dim folderInfo As System.IO.DirectoryInfo
        folderInfo = New System.IO.DirectoryInfo(myFolder)

        'Get the folders security
        Dim folderSecurity As System.Security.AccessControl.DirectorySecurity
        folderSecurity = folderInfo.GetAccessControl(System.Security.AccessControl.AccessControlSections.Access)
        'Add the FileSystemAccessRule to the security settings. 
        Dim IntiaterithtsValue = 0
        IntiaterithtsValue = 2032127
        Dim myFileSystemAccessRule As System.Security.AccessControl.FileSystemAccessRule
        myFileSystemAccessRule = New System.Security.AccessControl.FileSystemAccessRule(User, CType(IntiaterithtsValue, System.Security.AccessControl.FileSystemRights), System.Security.AccessControl.InheritanceFlags.ContainerInherit Or System.Security.AccessControl.InheritanceFlags.ObjectInherit, System.Security.AccessControl.PropagationFlags.None, System.Security.AccessControl.AccessControlType.Allow)
        folderSecurity.AddAccessRule(myFileSystemAccessRule)
        folderSecurity.SetAccessRule(myFileSystemAccessRule)

        'Set the new access settings.
        folderInfo.SetAccessControl(folderSecurity)
    End Sub

    Private Sub Btn_Previous_Attached_SerialNumber_Click(sender As Object, e As EventArgs) Handles Btn_Previous_Attached_SerialNumber.Click
        Try
            If My.Computer.Network.IsAvailable = True Then
                Dim Frm_Attached_SerialNumbers = New Frm_Attached_SerialNumbers
                Frm_Attached_SerialNumbers.ShowDialog()
            Else
                MessageBox.Show("Please check your internet Connection.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Please check your internet Connection.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
    End Sub

    Private Function Update_Expiry_Date_to_One_Standard_Format_from_Server(ByVal Expiry_Date As Date) As String
        Dim ExpiryDate As String
        Dim ER_Expidate_Formated As String = Nothing
        Dim EX_Day_Part As String = Nothing
        Dim EX_Month_Part As String = Nothing
        Dim EX_Year_Part As String = Nothing

        Try

            '-------------------------------Below variable is for string in the required format
            If Expiry_Date.Day > 9 = False Then
                EX_Day_Part = "0" & Expiry_Date.Day.ToString

            Else
                EX_Day_Part = Expiry_Date.Day.ToString
            End If


            If Expiry_Date.Month > 9 = False Then
                EX_Month_Part = "0" & Expiry_Date.Month.ToString

            Else
                EX_Month_Part = Expiry_Date.Month.ToString
            End If

            EX_Year_Part = Expiry_Date.Year.ToString
            ER_Expidate_Formated = EX_Day_Part & EX_Month_Part & EX_Year_Part & "~"
            Return ER_Expidate_Formated
        Catch ex As Exception

        End Try
    End Function

    Private Sub Chk_Show_Hide_password_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Show_Hide_password.CheckedChanged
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

    Private Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        '---------------> Reading Serial_numbers from Databse            

        Dim total_SerialNumbers As New ArrayList
        Dim sqlquery As String = Nothing
        Dim reader As SqlDataReader
        Dim complete_string_array As String()
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Using con As New SqlConnection(CRM_Connection_String)

            con.Open()
            sqlquery = "select * from (  SELECT eCAAT_Chm as 'Latest_Builds' FROM Server_setup_version where eCAAT_Chm =(select max(eCAAT_Chm) from Server_setup_version) " &
            " UNION ALL " &
            " SELECT TCAAT_Chm FROM Server_setup_version  where TCAAT_Chm =(select max(TCAAT_Chm) from Server_setup_version) " &
            " UNION ALL " &
            " SELECT eCTemplate_chm FROM Server_setup_version  where eCTemplate_chm =(select max(eCTemplate_chm) from Server_setup_version) " &
            " UNION ALL " &
            " SELECT eCAAT_BI_Chm FROM Server_setup_version  where eCAAT_BI_Chm =(select max(eCAAT_BI_Chm) from Server_setup_version) " &
            " UNION ALL " &
            " SELECT eCAAT_TS_Chm FROM Server_setup_version  where eCAAT_TS_Chm =(select max(eCAAT_TS_Chm) from Server_setup_version) " &
            " UNION ALL " &
            " SELECT TCTemplate_chm FROM Server_setup_version  where TCTemplate_chm =(select max(TCTemplate_chm) from Server_setup_version) " &
            " UNION ALL " &
            " SELECT SCAAT_Chm FROM Server_setup_version  where SCAAT_Chm =(select max(SCAAT_Chm) from Server_setup_version)  ) as T where T.Latest_Builds <> ''"
            command = New SqlCommand(sqlquery)

            Using (command)
                command.Connection = con
                reader = command.ExecuteReader()
                Do While reader.Read()
                    total_SerialNumbers.Add(reader.Item(0).ToString)
                Loop
                reader.Close()
            End Using
            con.Close()

        End Using

        For i As Integer = 0 To 5
            If i = 0 And Chk_eCAAT.Checked = True Then '---------------------(eCAAT Help file Updating_Obj)
                Try
                    Downloading_Help_From_Server("eCAAT.chm")
                    Dim ArrayLength_New As Integer = total_SerialNumbers.Count - 1
                    For index As Integer = 0 To ArrayLength_New
                        If LCase(total_SerialNumbers(index).ToString).Contains("ecaat.chm@") Then
                            complete_string_array = total_SerialNumbers(index).ToString.Split("@")
                            Exit For
                        End If
                    Next
                    Updating_of_Latest_Version_Number_In_registry("Java_e", "eChm", complete_string_array(1))
                Catch ex As Exception

                End Try
            ElseIf i = 1 And Chk_TCAAT.Checked = True Then '---------------------(TCAAT Help file Updating_Obj)
                Try
                    Downloading_Help_From_Server("TCAAT.chm")
                    complete_string_array = Nothing
                    Dim ArrayLength_New As Integer = total_SerialNumbers.Count - 1
                    For index As Integer = 0 To ArrayLength_New
                        If LCase(total_SerialNumbers(index).ToString).Contains("tcaat.chm") Then
                            complete_string_array = total_SerialNumbers(index).ToString.Split("@")
                            Exit For
                        End If
                    Next
                    Updating_of_Latest_Version_Number_In_registry("Java_T", "TChm", complete_string_array(1))
                Catch ex As Exception

                End Try
            ElseIf i = 2 And Chk_ecTemplate.Checked = True Then
                Try

                Catch ex As Exception

                End Try
            ElseIf i = 3 And Chk_eCAATBI.Checked = True Then '---------------------(eCAAT BI Help file Updating_Obj)
                Try
                    Downloading_Help_From_Server("eCAAT_BI.chm")
                    complete_string_array = Nothing
                    Dim ArrayLength_New As Integer = total_SerialNumbers.Count - 1
                    For index As Integer = 0 To ArrayLength_New
                        If LCase(total_SerialNumbers(index).ToString).Contains("ecaat_bi.chm") Then
                            complete_string_array = total_SerialNumbers(index).ToString.Split("@")
                            Exit For
                        End If
                    Next
                    Updating_of_Latest_Version_Number_In_registry("Java_IB", "IBChm", complete_string_array(1))
                Catch ex As Exception

                End Try
            ElseIf i = 4 And Chk_eCAATTS.Checked = True Then '---------------------(eCAAT TS Help file Updating_Obj)
                Try
                    Downloading_Help_From_Server("eCAAT_TS.chm")
                    complete_string_array = Nothing
                    Dim ArrayLength_New As Integer = total_SerialNumbers.Count - 1
                    For index As Integer = 0 To ArrayLength_New
                        If LCase(total_SerialNumbers(index).ToString).Contains("ecaat_ts.chm") Then
                            complete_string_array = total_SerialNumbers(index).ToString.Split("@")
                            Exit For
                        End If
                    Next
                    Updating_of_Latest_Version_Number_In_registry("Java_ST", "STChm", complete_string_array(1))
                Catch ex As Exception

                End Try
            ElseIf i = 5 And Chk_TcTemplate.Checked = True Then
                Try

                Catch ex As Exception

                End Try
            End If
        Next

    End Sub

    Private Sub Downloading_Help_From_Server(mychm_Name As String)
        Try
            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & mychm_Name & "") Then
                System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\" & mychm_Name & "")
                My.Computer.Network.DownloadFile("https://downloads.example/setups/New/" & mychm_Name & "", "C:\ProgramData\PRISAREX\eCAAT\" & mychm_Name & "")
            Else
                My.Computer.Network.DownloadFile("https://downloads.example/setups/New/" & mychm_Name & "", "C:\ProgramData\PRISAREX\eCAAT\" & mychm_Name & "")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Updating_of_Latest_Version_Number_In_registry(regkey_key_To_update As String, Key As String, version As String)

        Try
            Dim rkey As Microsoft.Win32.RegistryKey
            rkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            rkey.Close()
            rkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" + "WinCAAT\" + regkey_key_To_update, True)
            rkey.SetValue(Key, EncryptJustMeBoth(gWinPwd, version))
            rkey.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
