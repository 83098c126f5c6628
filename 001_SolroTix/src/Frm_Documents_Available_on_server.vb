' Checks a SQL server for newer setup and help-file releases, adds one row per newer item to the
' shared temp_Latest_updates_table, and offers to open Frm_List_of_Updates when any row exists. A
' caller sets Navigating_from_Ribbon_Menu_Updates_Btn and then calls
' Check_for_Latest_Updates_Available_on_server. BackgroundWorker1 then runs, in order, the server
' query that fills Latest_Docs, the setup check, the per-module help checks, and a pass that
' writes this machine's hardware, footprint and version details against each serial read from the
' registry. The completion handler runs on the UI thread and reads the table and Digit16_ArrayList
' that the worker left behind. Under Option Compare Text, string = and < comparisons here ignore
' case and order text character by character.
Option Compare Text

Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.ComponentModel

Public Class Frm_Documents_Available_on_server

    ''' <summary>
    ''' Holds one text value per row of the server query, in query order. The setup and help lookups
    ''' each scan it and stop at their first matching entry.
    ''' </summary>
    Dim Latest_Docs As New ArrayList
    ''' <summary>
    ''' Pairs with the _on_Server fields below.
    ''' Read_version_Number_from_Registry_for_Individual_Modules fills the help-file entries. The
    ''' matching Read_version_Number_from_Server_for_ method then compares each one and rewrites it
    ''' into its display form.
    ''' </summary>
    Dim Using_version_of_wincAAT_on_Local_system As String = Nothing
    Dim eCAAT_Chm_Version_on_Local_system As String = Nothing
    Dim TCAAT_Chm_Version_on_Local_system As String = Nothing
    Dim eCTemplate_Chm_Version_on_Local_system As String = Nothing
    Dim eCAAT_BI_Chm_Version_on_Local_system As String = Nothing
    Dim eCAAT_TS_Chm_Version_on_Local_system As String = Nothing
    Dim TCTemplate_Chm_Version_on_Local_system As String = Nothing
    Dim SCAAT_Chm_Version_on_Local_system As String = Nothing

    ''' <summary>
    ''' The caller sets this before the check starts. When True, the completion handler also reports
    ''' the no-update and failure outcomes; otherwise only an available update produces a message.
    ''' </summary>
    Public Navigating_from_Ribbon_Menu_Updates_Btn As Boolean = False

    ''' <summary>
    ''' Filled from Latest_Docs with the dots removed. Being fields, they keep the previous call's
    ''' value when a later search finds no matching entry.
    ''' </summary>
    Dim Using_version_of_wincAAT_on_Server As String = Nothing
    Dim eCAAT_Chm_Version_on_Server As String = Nothing
    Dim TCAAT_Chm_Version_on_Server As String = Nothing
    Dim eCTemplate_Chm_Version_on_Server As String = Nothing
    Dim eCAAT_BI_Chm_Version_on_Server As String = Nothing
    Dim eCAAT_TS_Chm_Version_on_Server As String = Nothing
    Dim TCTemplate_Chm_Version_on_Server As String = Nothing
    Dim SCAAT_Chm_Version_on_Server As String = Nothing


    ''' <summary>
    ''' Holds every distinct serial read by Step_1_Fetch_Digit16_From_Registry, and the completion
    ''' handler copies it into Frm_List_of_Updates. The two lists below split the same serials by
    ''' their decrypted DPID value.
    ''' </summary>
    Dim Digit16_ArrayList As New ArrayList
    Dim Digit16_Demo_Arraylist As New ArrayList
    Dim Digit16_PAID_Arraylist As New ArrayList

    ''' <summary>
    ''' These are Shared, so every instance sees the last values written by Get_System_requirements.
    ''' A failed hardware read stores a single space.
    ''' </summary>
    Private Shared _System_Mother_Board As String = Nothing
    Private Shared _System_Processor_ID As String = Nothing
    Private Shared _System_VolumeSerial As String = Nothing
    Private Shared _System_MAC_Address As String = Nothing

    ''' <summary>
    ''' Load does nothing; all work starts from Check_for_Latest_Updates_Available_on_server.
    ''' </summary>
    Private Sub Frm_Documents_Available_on_server_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Starts the check on BackgroundWorker1 so the database and registry work stays off the UI
    ''' thread. A second call while a run is active shows a warning and starts nothing.
    ''' </summary>
    Public Sub Check_for_Latest_Updates_Available_on_server()
        Try

            If Not BackgroundWorker1.IsBusy Then
                BackgroundWorker1.RunWorkerAsync()
            Else
                MessageBox.Show("The background process is already running.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' Only a failure to start the worker lands here; errors inside the run arrive through
            ' e.Error in RunWorkerCompleted.
            MessageBox.Show("An error occurred while starting the process: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on a worker thread. Any exception escaping Check_Updates_Available_In_server reaches
    ''' RunWorkerCompleted as e.Error, and the function's return value is not passed on.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Call Check_Updates_Available_In_server()
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        Try
            ' Runs on the UI thread after DoWork. If DoWork threw, e.Error holds the exception and
            ' the table holds only rows added before the throw. A failed check reports the error
            ' when asked from the ribbon and never claims the latest version.
            If e.Error IsNot Nothing Then
                If Navigating_from_Ribbon_Menu_Updates_Btn Then MessageBox.Show("Unable to check for updates." & Environment.NewLine & e.Error.Message, "WinCAAT Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf temp_Latest_updates_table.Rows.Count > 0 Then

                Dim result As DialogResult = MessageBox.Show("Lastest updates available. Would you like to download now?", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                ' Only on Yes are the serials copied into the list form. It is shown modally, so
                ' this form closes only after the user leaves the list.
                If result = DialogResult.Yes Then
                    Dim frm_List_Updates As New Frm_List_of_Updates
                    For i As Integer = 0 To Digit16_ArrayList.Count - 1
                        frm_List_Updates.Serial_Key_arraylist.Add(Digit16_ArrayList.Item(i))
                    Next
                    frm_List_Updates.ShowDialog()
                    Me.Close()
                Else
                    Me.Close()
                End If
            Else
                If Navigating_from_Ribbon_Menu_Updates_Btn Then MessageBox.Show("You are using Latest version." & Environment.NewLine & "Current Application version:" & myVersion, "WinCAAT Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Reached after every branch, so the form closes whatever the outcome; the Catch also
            ' closes it if a message or the list form throws.
            Me.Close()
        Catch ex As Exception
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Resets the update table, loads Latest_Docs from one query, then runs the setup and help
    ''' checks. That order is required because both checks only scan Latest_Docs and add rows to the
    ''' fresh table. A failure choosing the connection string or writing system details is
    ''' swallowed. A failure opening the connection or running the query escapes to DoWork and is
    ''' reported through e.Error.
    ''' </summary>
    Private Function Check_Updates_Available_In_server()
        Try
            Call Check_for_Which_CRM_Connection_String_to_Use()
        Catch ex As Exception

        End Try
        Call Empty_Updates_table_for_Latest_Updates()
        Dim query As String = Nothing
        Using sqlconnection As New SqlConnection(CRM_Connection_String)
            sqlconnection.Open()
            ' Each UNION ALL branch returns the rows whose column equals that column's maximum, so
            ' the single Latest_Builds column carries entries whose build equals the highest eCAAT
            ' Server_Build_Number, plus the highest entry of each guide and help column. Rows
            ' sharing a maximum appear more than once, and the outer filter drops empty values.
            query = "select * from ( SELECT Server_Build_Number  as 'Latest_Builds' FROM Server_setup_version where Server_Build_Number =(select max(Server_Build_Number) from Server_setup_version where Product_Name = 'eCAAT')  UNION ALL SELECT T_CAAT_Troubleshooting_Guide_pdf  FROM Server_setup_version where T_CAAT_Troubleshooting_Guide_pdf =(select max(T_CAAT_Troubleshooting_Guide_pdf) from Server_setup_version) UNION ALL SELECT eCAAT_Chm FROM Server_setup_version where eCAAT_Chm =(select max(eCAAT_Chm) from Server_setup_version) UNION ALL SELECT TCAAT_Chm FROM Server_setup_version  where TCAAT_Chm =(select max(TCAAT_Chm) from Server_setup_version)  UNION ALL SELECT eCTemplate_chm FROM Server_setup_version  where eCTemplate_chm =(select max(eCTemplate_chm) from Server_setup_version) UNION ALL SELECT eCAAT_BI_Chm FROM Server_setup_version  where eCAAT_BI_Chm =(select max(eCAAT_BI_Chm) from Server_setup_version) UNION ALL SELECT eCAAT_TS_Chm FROM Server_setup_version  where eCAAT_TS_Chm =(select max(eCAAT_TS_Chm) from Server_setup_version) UNION ALL SELECT TCTemplate_chm FROM Server_setup_version  where TCTemplate_chm =(select max(TCTemplate_chm) from Server_setup_version) UNION ALL SELECT SCAAT_Chm FROM Server_setup_version  where SCAAT_Chm =(select max(SCAAT_Chm) from Server_setup_version) ) as T where T.Latest_Builds <> ''"
            Using cmd As New SqlClient.SqlCommand(query, sqlconnection)

                Dim I_R As SqlDataReader = cmd.ExecuteReader
                Do While I_R.Read
                    Latest_Docs.Add(I_R.Item(0).ToString)
                Loop
                I_R.Close()
            End Using
            sqlconnection.Close()
        End Using
        ' Both checks only add rows. The help checks run per module listed in
        ' modules_available_for_making_active_Tabs, so a module missing from that list gets no
        ' help row even if the server has a newer file.
        Call Check_for_Latest_Version_of_setup()
        Call Check_for_Latest_Help_files_Available()

        ' Runs after the update rows are built, so a failure here cannot remove them. It also
        ' fills Digit16_ArrayList, which the completion handler hands to the list form, so if it
        ' throws early that list may be short or empty.
        Try
            Call Update_Basic_system_Details_in_server()
        Catch ex As Exception

        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Finds the first Latest_Docs entry containing eCAAT_Setup_patch_ and adds a setup row when
    ''' myVersion is older than the version in that file name. Any exception ends the method without
    ''' a setup row.
    ''' </summary>
    Private Sub Check_for_Latest_Version_of_setup()
        Try
            Dim setup_file_name As String = Nothing
            ' Runs before myVersion is read below, so the comparison uses whatever value myVersion
            ' holds after this call.
            Call frmactivation.Set_My_Version()
            Dim Build_version_Feteched_from_file_from_server As String = Nothing
            Dim Server_Version_Dotted As String = Nothing
            Using_version_of_wincAAT_on_Local_system = myVersion.Replace(".", "")
            For i As Integer = 0 To Latest_Docs.Count - 1
                If LCase(Latest_Docs.Item(i).contains("eCAAT_Setup_patch_")) Then
                    setup_file_name = Latest_Docs.Item(i).ToString
                    ' Drops the first 18 characters, the length of the eCAAT_Setup_patch_ marker,
                    ' which assumes the entry starts with that marker. For
                    ' eCAAT_Setup_patch_2.5.10.exe this gives 2.5.10.exe, then 2510exe once the
                    ' dots are removed, and cutting the last three characters leaves 2510.
                    Build_version_Feteched_from_file_from_server = Latest_Docs(i).remove(0, 18)
                    Build_version_Feteched_from_file_from_server = Build_version_Feteched_from_file_from_server.Replace(".", "")
                    Using_version_of_wincAAT_on_Server = Build_version_Feteched_from_file_from_server.Substring(0, Build_version_Feteched_from_file_from_server.Length - 3)
                    ' For the same entry, GetFileNameWithoutExtension of 2.5.10.exe gives 2.5.10,
                    ' the dotted form that Is_Version_Older parses.
                    Server_Version_Dotted = IO.Path.GetFileNameWithoutExtension(Latest_Docs(i).ToString.Remove(0, 18))
                    Exit For
                End If

            Next
            ' Both sides are dotted versions compared part by part numerically: local "2.5.10"
            ' against server "2.5.9" does not offer the setup. A server version still Nothing
            ' never offers it.
            If Is_Version_Older(myVersion, Server_Version_Dotted) Then
                ' Fills the six table columns in order. Nothing lets Sl_No take its auto-increment
                ' number, the server file name goes into both Versions and Update Version, and the
                ' size is a fixed label rather than a measured value.
                temp_Latest_updates_table.Rows.Add(Nothing, setup_file_name, "eCAAT Setup file (.exe)", myVersion, setup_file_name, "17 MB")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when Local_Version is lower. Both strings are parsed as System.Version, which
    ''' needs two to four numeric parts. If either parse fails, the dots are stripped and the two
    ''' strings are compared as text, with Nothing treated as empty. In that text comparison, 259
    ''' against 2510 is not older, because 9 sorts after 1 at the third character.
    ''' </summary>
    Private Function Is_Version_Older(ByVal Local_Version As String, ByVal Server_Version As String) As Boolean
        Dim local_v As Version = Nothing
        Dim server_v As Version = Nothing
        If Version.TryParse(If(Local_Version, ""), local_v) AndAlso Version.TryParse(If(Server_Version, ""), server_v) Then
            Return local_v.CompareTo(server_v) < 0
        End If
        Return If(Local_Version, "").Replace(".", "") < If(Server_Version, "").Replace(".", "")
    End Function

    ''' <summary>
    ''' For each name in modules_available_for_making_active_Tabs, reads the local help version
    ''' first and then runs the matching server comparison, which depends on the field just set.
    ''' Names other than the six handled ones are skipped. Only the two setup version fields are
    ''' reset per pass, so a failed registry read leaves a help version from an earlier call in
    ''' place.
    ''' </summary>
    Private Sub Check_for_Latest_Help_files_Available()

        For i As Integer = 0 To modules_available_for_making_active_Tabs.Count - 1
            Using_version_of_wincAAT_on_Local_system = Nothing
            Using_version_of_wincAAT_on_Server = Nothing
            If LCase(modules_available_for_making_active_Tabs.Item(i).ToString) = LCase("eCAAT") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_e", "Digit16")
                Call Read_version_Number_from_Server_for_eCAAT()
            ElseIf LCase(modules_available_for_making_active_Tabs.Item(i).ToString) = LCase("TCAAT") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_T", "Digit16")
                Call Read_version_Number_from_Server_for_TCAAT()
            ElseIf LCase(modules_available_for_making_active_Tabs.Item(i).ToString) = LCase("eC Template") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_CE", "Digit16")
                Call Read_version_Number_from_Server_for_eCTemplate()
            ElseIf LCase(modules_available_for_making_active_Tabs.Item(i).ToString) = LCase("eCAAT BI") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_IB", "Digit16")
                Call Read_version_Number_from_Server_for_eCAAT_BI()
            ElseIf LCase(modules_available_for_making_active_Tabs.Item(i).ToString) = LCase("eCAAT TS") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_ST", "Digit16")
                Call Read_version_Number_from_Server_for_eCAAT_TS()
            ElseIf LCase(modules_available_for_making_active_Tabs.Item(i).ToString) = LCase("TC Template") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_CT", "Digit16")
                Call Read_version_Number_from_Server_for_TCTemplate()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the WinCAAT subkey named by KeytoOpen, in HKCU when UType_USer is 0 and in HKLM when
    ''' it is 1. It reads the value named by Chm, decrypts it with gWinPwd, and uses the result as
    ''' the serial for a server lookup of that module's help version column. Any other UType_USer
    ''' leaves the key Nothing, so GetValue throws. That exception, like a missing key, is
    ''' swallowed, and the module's local field keeps its previous value.
    ''' </summary>
    Private Sub Read_version_Number_from_Registry_for_Individual_Modules(ByVal KeytoOpen As String, ByVal Chm As String)
        Try
            Dim encrypt_chm As String = Nothing
            Dim myregistry_key As Microsoft.Win32.RegistryKey = Nothing
            If UType_USer = 0 Then
                myregistry_key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\" & KeytoOpen & "", False)
            ElseIf UType_USer = 1 Then
                myregistry_key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\" & KeytoOpen & "", False)
            End If
            encrypt_chm = myregistry_key.GetValue(Chm)
            encrypt_chm = DecryprJustMeBoth(gWinPwd, encrypt_chm)
            myregistry_key.Close()
            If KeytoOpen = "Java_e" Then
                eCAAT_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(encrypt_chm, "eCAAT_Help_Version")
                eCAAT_Chm_Version_on_Local_system = eCAAT_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_T" Then
                TCAAT_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(encrypt_chm, "TCAAT_Help_Version")
                TCAAT_Chm_Version_on_Local_system = TCAAT_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_CE" Then
                eCTemplate_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(encrypt_chm, "eC_Template_Help_Version")
                eCTemplate_Chm_Version_on_Local_system = eCTemplate_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_IB" Then
                eCAAT_BI_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(encrypt_chm, "eCAAT_BI_Help_Version")
                eCAAT_BI_Chm_Version_on_Local_system = eCAAT_BI_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_ST" Then
                eCAAT_TS_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(encrypt_chm, "eCAAT_TS_Help_Version")
                eCAAT_TS_Chm_Version_on_Local_system = eCAAT_TS_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_CT" Then
                TCTemplate_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(encrypt_chm, "TC_Template_Help_Version")
                TCTemplate_Chm_Version_on_Local_system = TCTemplate_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_S" Then
                SCAAT_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(encrypt_chm, "sCAAT_Help_Version")
                SCAAT_Chm_Version_on_Local_system = SCAAT_Chm_Version_on_Local_system.Replace(".", "")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Function Read_Chm_version_from_server_for_Local_User(ByVal Digit16 As String, Column_Field As String) As String
        Dim ecaat_eval As String = Nothing
        Dim strSQL As String = Nothing
        Dim dr As SqlClient.SqlDataReader
        Using sqlConnection As New SqlConnection(CRM_Connection_String)
            sqlConnection.Open()
            strSQL = "Select " & Column_Field & " from eCAAT_Family_Versions_Used_Customers where Generated_SerialNo = @SerialNo "

            Using cmd1 As New SqlClient.SqlCommand(strSQL, sqlConnection)
                cmd1.Parameters.AddWithValue("@SerialNo", If(Digit16, String.Empty))

                dr = cmd1.ExecuteReader
                While dr.Read
                    ' Assigning a DBNull item to this String throws, and the exception reaches the
                    ' caller's Catch.
                    ecaat_eval = dr.Item(0)
                End While
                dr.Close()
            End Using

            sqlConnection.Close()
        End Using
        Return ecaat_eval
    End Function

    ''' <summary>
    ''' Takes the first Latest_Docs entry containing eCAAT.chm@ and uses the text after the @, with
    ''' dots removed, as the server version. A row is added when the local version sorts lower as
    ''' text or is the literal NA. Because the comparison is textual, parts must keep the same width
    ''' for numeric order to hold: 0109 sorts below 0110, but 19 sorts above 110.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_eCAAT()
        Try
            Dim Build_name_Feteched_from_file_from_server As String = Nothing
            For i As Integer = 0 To Latest_Docs.Count - 1
                If LCase(Latest_Docs.Item(i).contains("eCAAT.chm@")) Then
                    Build_name_Feteched_from_file_from_server = Latest_Docs(i).ToString
                    ' Contains guarantees an @ is present. An entry with several @ signs uses only
                    ' the text between the first and the second.
                    Dim Split_values() As String = Build_name_Feteched_from_file_from_server.Split("@")
                    eCAAT_Chm_Version_on_Server = (Split_values(1)).Replace(".", "")
                    Exit For
                End If
            Next
            ' If no entry matched, the server field holds its previous value or Nothing. A Nothing
            ' on either side compares as an empty string, so a Nothing local version counts as
            ' older than any non-empty server version.
            If eCAAT_Chm_Version_on_Local_system < eCAAT_Chm_Version_on_Server Or eCAAT_Chm_Version_on_Local_system = "NA" Then
                Try
                    eCAAT_Chm_Version_on_Local_system = eCAAT_Chm_Version_on_Local_system.Insert(2, ".")
                    eCAAT_Chm_Version_on_Local_system = eCAAT_Chm_Version_on_Local_system.Insert(5, ".")
                    eCAAT_Chm_Version_on_Local_system = eCAAT_Chm_Version_on_Local_system.Insert(8, ".")
                    eCAAT_Chm_Version_on_Local_system = "eCAAT.chm_" & eCAAT_Chm_Version_on_Local_system
                Catch ex As Exception

                End Try
                ' Row layout matches the setup row: the server entry fills Versions and Update
                ' Version, the display form fills User Version, and the size is a fixed label.
                temp_Latest_updates_table.Rows.Add(Nothing, Build_name_Feteched_from_file_from_server, "eCAAT Help File", eCAAT_Chm_Version_on_Local_system, Build_name_Feteched_from_file_from_server, "58 MB")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the eCAAT check, keyed on TCAAT.chm@, with the TCAAT.chm_ prefix and a T-CAAT
    ''' Help File row.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_TCAAT()
        Try
            Dim Build_name_Feteched_from_file_from_server As String = Nothing
            For i As Integer = 0 To Latest_Docs.Count - 1
                If LCase(Latest_Docs.Item(i).contains("TCAAT.chm@")) Then
                    Build_name_Feteched_from_file_from_server = Latest_Docs(i).ToString
                    Dim Split_values() As String = Build_name_Feteched_from_file_from_server.Split("@")
                    TCAAT_Chm_Version_on_Server = (Split_values(1)).Replace(".", "")
                    Exit For
                End If
            Next
            If TCAAT_Chm_Version_on_Local_system < TCAAT_Chm_Version_on_Server Or TCAAT_Chm_Version_on_Local_system = "NA" Then
                Try
                    TCAAT_Chm_Version_on_Local_system = TCAAT_Chm_Version_on_Local_system.Insert(2, ".")
                    TCAAT_Chm_Version_on_Local_system = TCAAT_Chm_Version_on_Local_system.Insert(5, ".")
                    TCAAT_Chm_Version_on_Local_system = TCAAT_Chm_Version_on_Local_system.Insert(8, ".")
                    TCAAT_Chm_Version_on_Local_system = "TCAAT.chm_" & TCAAT_Chm_Version_on_Local_system
                Catch ex As Exception

                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, Build_name_Feteched_from_file_from_server, "T-CAAT Help File", TCAAT_Chm_Version_on_Local_system, Build_name_Feteched_from_file_from_server, "18 MB")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the eCAAT check, keyed on eC-Template.chm@. The display prefix is
    ''' eCTemplate.chm_, without the hyphen the marker has.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_eCTemplate()
        Try
            Dim Build_name_Feteched_from_file_from_server As String = Nothing
            For i As Integer = 0 To Latest_Docs.Count - 1
                If LCase(Latest_Docs.Item(i).contains("eC-Template.chm@")) Then
                    Build_name_Feteched_from_file_from_server = Latest_Docs(i).ToString
                    Dim Split_values() As String = Build_name_Feteched_from_file_from_server.Split("@")
                    eCTemplate_Chm_Version_on_Server = (Split_values(1)).Replace(".", "")
                    Exit For
                End If
            Next
            If eCTemplate_Chm_Version_on_Local_system < eCTemplate_Chm_Version_on_Server Or eCTemplate_Chm_Version_on_Local_system = "NA" Then
                Try
                    eCTemplate_Chm_Version_on_Local_system = eCTemplate_Chm_Version_on_Local_system.Insert(2, ".")
                    eCTemplate_Chm_Version_on_Local_system = eCTemplate_Chm_Version_on_Local_system.Insert(5, ".")
                    eCTemplate_Chm_Version_on_Local_system = eCTemplate_Chm_Version_on_Local_system.Insert(8, ".")
                    eCTemplate_Chm_Version_on_Local_system = "eCTemplate.chm_" & eCTemplate_Chm_Version_on_Local_system
                Catch ex As Exception

                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, Build_name_Feteched_from_file_from_server, "eC-Template Help File", eCTemplate_Chm_Version_on_Local_system, Build_name_Feteched_from_file_from_server, "10 MB")

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same steps as the eCAAT check, keyed on eCAAT_BI.chm@, with the eCAAT_BI.chm_ prefix.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_eCAAT_BI()
        Try
            Dim Build_name_Feteched_from_file_from_server As String = Nothing
            For i As Integer = 0 To Latest_Docs.Count - 1
                If LCase(Latest_Docs.Item(i).contains("eCAAT_BI.chm@")) Then
                    Build_name_Feteched_from_file_from_server = Latest_Docs(i).ToString
                    Dim Split_values() As String = Build_name_Feteched_from_file_from_server.Split("@")
                    eCAAT_BI_Chm_Version_on_Server = (Split_values(1)).Replace(".", "")
                    Exit For
                End If
            Next
            If eCAAT_BI_Chm_Version_on_Local_system < eCAAT_BI_Chm_Version_on_Server Or eCAAT_BI_Chm_Version_on_Local_system = "NA" Then
                Try
                    eCAAT_BI_Chm_Version_on_Local_system = eCAAT_BI_Chm_Version_on_Local_system.Insert(2, ".")
                    eCAAT_BI_Chm_Version_on_Local_system = eCAAT_BI_Chm_Version_on_Local_system.Insert(5, ".")
                    eCAAT_BI_Chm_Version_on_Local_system = eCAAT_BI_Chm_Version_on_Local_system.Insert(8, ".")
                    eCAAT_BI_Chm_Version_on_Local_system = "eCAAT_BI.chm_" & eCAAT_BI_Chm_Version_on_Local_system
                Catch ex As Exception

                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, Build_name_Feteched_from_file_from_server, "eCAAT BI Help File", eCAAT_BI_Chm_Version_on_Local_system, Build_name_Feteched_from_file_from_server, "28 MB")

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the eCAAT check, keyed on eCAAT_TS.chm@, with the eCAAT_TS.chm_ prefix.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_eCAAT_TS()
        Try
            Dim Build_name_Feteched_from_file_from_server As String = Nothing
            For i As Integer = 0 To Latest_Docs.Count - 1
                If LCase(Latest_Docs.Item(i).contains("eCAAT_TS.chm@")) Then
                    Build_name_Feteched_from_file_from_server = Latest_Docs(i).ToString
                    Dim Split_values() As String = Build_name_Feteched_from_file_from_server.Split("@")
                    eCAAT_TS_Chm_Version_on_Server = Split_values(1).Replace(".", "")
                    Exit For
                End If
            Next
            If eCAAT_TS_Chm_Version_on_Local_system < eCAAT_TS_Chm_Version_on_Server Or eCAAT_TS_Chm_Version_on_Local_system = "NA" Then
                Try
                    eCAAT_TS_Chm_Version_on_Local_system = eCAAT_TS_Chm_Version_on_Local_system.Insert(2, ".")
                    eCAAT_TS_Chm_Version_on_Local_system = eCAAT_TS_Chm_Version_on_Local_system.Insert(5, ".")
                    eCAAT_TS_Chm_Version_on_Local_system = eCAAT_TS_Chm_Version_on_Local_system.Insert(8, ".")
                    eCAAT_TS_Chm_Version_on_Local_system = "eCAAT_TS.chm_" & eCAAT_TS_Chm_Version_on_Local_system
                Catch ex As Exception

                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, Build_name_Feteched_from_file_from_server, "eCAAT TS Help File", eCAAT_TS_Chm_Version_on_Local_system, Build_name_Feteched_from_file_from_server, "13 MB")

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the eCAAT check, keyed on TC-Template.chm@, with the TC-Template.chm_ prefix.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_TCTemplate()
        Try
            Dim Build_name_Feteched_from_file_from_server As String = Nothing
            For i As Integer = 0 To Latest_Docs.Count - 1
                If LCase(Latest_Docs.Item(i).contains("TC-Template.chm@")) Then
                    Build_name_Feteched_from_file_from_server = Latest_Docs(i).ToString
                    Dim Split_values() As String = Build_name_Feteched_from_file_from_server.Split("@")
                    TCTemplate_Chm_Version_on_Server = (Split_values(1)).Replace(".", "")
                    Exit For
                End If
            Next
            If TCTemplate_Chm_Version_on_Local_system < TCTemplate_Chm_Version_on_Server Or TCTemplate_Chm_Version_on_Local_system = "NA" Then
                Try
                    TCTemplate_Chm_Version_on_Local_system = TCTemplate_Chm_Version_on_Local_system.Insert(2, ".")
                    TCTemplate_Chm_Version_on_Local_system = TCTemplate_Chm_Version_on_Local_system.Insert(5, ".")
                    TCTemplate_Chm_Version_on_Local_system = TCTemplate_Chm_Version_on_Local_system.Insert(8, ".")
                    TCTemplate_Chm_Version_on_Local_system = "TC-Template.chm_" & TCTemplate_Chm_Version_on_Local_system
                Catch ex As Exception

                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, Build_name_Feteched_from_file_from_server, "TC-Template Help File", TCTemplate_Chm_Version_on_Local_system, Build_name_Feteched_from_file_from_server, "10")

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Collects serials from the registry, then for each one checks which modules are active on the
    ''' server and refreshes this machine's details in those module tables. Serials are handled one
    ''' after another on the worker thread, and each database call opens its own connection.
    ''' </summary>
    Private Sub Update_Basic_system_Details_in_server()

        Call Step_1_Fetch_Digit16_From_Registry()

        For i As Integer = 0 To Digit16_ArrayList.Count - 1

            Call Check_for_Modules_Activated_for_Specified_Serial_Number(Digit16_ArrayList.Item(i))


        Next


    End Sub

    ''' <summary>
    ''' Fills the four shared hardware fields through cHardware, each read in its own Try so one
    ''' failure does not stop the others. A failure stores a single space, which does not equal a
    ''' stored empty value. The MAC and motherboard values are trimmed; the processor and volume
    ''' values are not. The volume serial is read for drive C.
    ''' </summary>
    Private Shared Sub Get_System_requirements()
        Try
            _System_MAC_Address = cHardware.GetMACAddress().Trim().ToString()
        Catch ex As Exception
            _System_MAC_Address = " "
        End Try


        Try
            _System_Mother_Board = cHardware.GetMotherBoardID().Trim().ToString()
        Catch ex As Exception
            _System_Mother_Board = " "
        End Try

        Try
            _System_Processor_ID = cHardware.GetProcessorId().ToString()
        Catch ex As Exception
            _System_Processor_ID = " "
        End Try

        Try
            _System_VolumeSerial = cHardware.GetVolumeSerial("C").ToString()
        Catch ex As Exception
            _System_VolumeSerial = " "
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the three serial lists from six HKLM subkeys, using LocalMachine whatever
    ''' UType_USer holds. Each subkey has its own Try, so a missing key (OpenSubKey returns Nothing
    ''' and GetValue then throws) skips only that module. A serial found under several keys is
    ''' stored once. A serial whose DPID is neither PAID nor DEMO still goes into Digit16_ArrayList,
    ''' and under Option Compare Text, paid and demo match regardless of case.
    ''' </summary>
    Private Sub Step_1_Fetch_Digit16_From_Registry()
        Digit16_ArrayList.Clear()
        Digit16_Demo_Arraylist.Clear()
        Digit16_PAID_Arraylist.Clear()
        Dim Main_Registry_Key As String = "WinCAAT\\Java"
        Dim myregistry_key As Microsoft.Win32.RegistryKey
        Dim Digit16_Value As String = Nothing
        Dim DPID_value As String = Nothing
        Try
            Digit16_Value = Nothing
            DPID_value = Nothing
            myregistry_key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_e", False)
            Digit16_Value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("Digit16"))
            DPID_value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("DPID"))
            myregistry_key.Close()

            If DPID_value = "PAID" Then
                If Not Digit16_PAID_Arraylist.Contains(Digit16_Value) Then Digit16_PAID_Arraylist.Add(Digit16_Value)
            ElseIf DPID_value = "DEMO" Then
                If Not Digit16_Demo_Arraylist.Contains(Digit16_Value) Then Digit16_Demo_Arraylist.Add(Digit16_Value)
            End If
            If Not Digit16_ArrayList.Contains(Digit16_Value) Then Digit16_ArrayList.Add(Digit16_Value)
        Catch ex As Exception
        End Try

        Try
            Digit16_Value = Nothing
            DPID_value = Nothing
            myregistry_key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_T", False)
            Digit16_Value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("Digit16"))
            DPID_value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("DPID"))
            myregistry_key.Close()

            If DPID_value = "PAID" Then
                If Not Digit16_PAID_Arraylist.Contains(Digit16_Value) Then Digit16_PAID_Arraylist.Add(Digit16_Value)
            ElseIf DPID_value = "DEMO" Then
                If Not Digit16_Demo_Arraylist.Contains(Digit16_Value) Then Digit16_Demo_Arraylist.Add(Digit16_Value)
            End If
            If Not Digit16_ArrayList.Contains(Digit16_Value) Then Digit16_ArrayList.Add(Digit16_Value)
        Catch ex As Exception
        End Try

        Try
            Digit16_Value = Nothing
            DPID_value = Nothing
            ' Registry key names are not case-sensitive, so Java_ce opens the same key that
            ' Java_CE names elsewhere.
            myregistry_key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_ce", False)
            Digit16_Value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("Digit16"))
            DPID_value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("DPID"))
            myregistry_key.Close()

            If DPID_value = "PAID" Then
                If Not Digit16_PAID_Arraylist.Contains(Digit16_Value) Then Digit16_PAID_Arraylist.Add(Digit16_Value)
            ElseIf DPID_value = "DEMO" Then
                If Not Digit16_Demo_Arraylist.Contains(Digit16_Value) Then Digit16_Demo_Arraylist.Add(Digit16_Value)
            End If
            If Not Digit16_ArrayList.Contains(Digit16_Value) Then Digit16_ArrayList.Add(Digit16_Value)
        Catch ex As Exception
        End Try

        Try
            Digit16_Value = Nothing
            DPID_value = Nothing
            myregistry_key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_IB", False)
            Digit16_Value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("Digit16"))
            DPID_value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("DPID"))
            myregistry_key.Close()

            If DPID_value = "PAID" Then
                If Not Digit16_PAID_Arraylist.Contains(Digit16_Value) Then Digit16_PAID_Arraylist.Add(Digit16_Value)
            ElseIf DPID_value = "DEMO" Then
                If Not Digit16_Demo_Arraylist.Contains(Digit16_Value) Then Digit16_Demo_Arraylist.Add(Digit16_Value)
            End If
            If Not Digit16_ArrayList.Contains(Digit16_Value) Then Digit16_ArrayList.Add(Digit16_Value)
        Catch ex As Exception
        End Try
        Try
            Digit16_Value = Nothing
            DPID_value = Nothing
            myregistry_key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_ST", False)
            Digit16_Value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("Digit16"))
            DPID_value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("DPID"))
            myregistry_key.Close()

            If DPID_value = "PAID" Then
                If Not Digit16_PAID_Arraylist.Contains(Digit16_Value) Then Digit16_PAID_Arraylist.Add(Digit16_Value)
            ElseIf DPID_value = "DEMO" Then
                If Not Digit16_Demo_Arraylist.Contains(Digit16_Value) Then Digit16_Demo_Arraylist.Add(Digit16_Value)
            End If
            If Not Digit16_ArrayList.Contains(Digit16_Value) Then Digit16_ArrayList.Add(Digit16_Value)
        Catch ex As Exception
        End Try
        Try
            Digit16_Value = Nothing
            DPID_value = Nothing
            myregistry_key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_CT", False)
            Digit16_Value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("Digit16"))
            DPID_value = DecryprJustMeBoth_Global(gWinPwd, myregistry_key.GetValue("DPID"))
            myregistry_key.Close()

            If DPID_value = "PAID" Then
                If Not Digit16_PAID_Arraylist.Contains(Digit16_Value) Then Digit16_PAID_Arraylist.Add(Digit16_Value)
            ElseIf DPID_value = "DEMO" Then
                If Not Digit16_Demo_Arraylist.Contains(Digit16_Value) Then Digit16_Demo_Arraylist.Add(Digit16_Value)
            End If
            If Not Digit16_ArrayList.Contains(Digit16_Value) Then Digit16_ArrayList.Add(Digit16_Value)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the six module flags of the serial's activated row. For each flag that is True, it
    ''' runs the hardware and version refresh against that module's table. Get_System_requirements
    ''' runs first because the refresh compares against the shared hardware fields. Any exception
    ''' while reading the flags lands in the Catch and skips every module for this serial.
    ''' </summary>
    Private Sub Check_for_Modules_Activated_for_Specified_Serial_Number(ByVal _16_Digit_Key As String)

        Dim Activated_Module_Keys As New ArrayList
        Get_System_requirements()
        Try
            Dim strSQL As String = Nothing
            Dim dr As SqlClient.SqlDataReader

            strSQL = "Select [eCAAT],[TallyMenu],[eC_Template],[eCAAT_BI],[eCAAT_TS],[TC_Template] from " & "SerialNoKey_MST_New_Logic" & " " & "where" & " Generated_SerialNo = @SerialNo and [Activation_Status] = 1"

            Using sqlConnection As New SqlConnection(CRM_Connection_String)
                sqlConnection.Open()
                Using cmd1 As New SqlClient.SqlCommand(strSQL, sqlConnection)
                    cmd1.Parameters.AddWithValue("@SerialNo", If(_16_Digit_Key, String.Empty))
                    dr = cmd1.ExecuteReader
                    While dr.Read
                        ' Each added name is later passed as the TableName that the refresh
                        ' concatenates into its SQL. If several rows match, the names are added
                        ' again and those tables are refreshed once per entry.
                        If dr.Item(0) = True Then Activated_Module_Keys.Add("SerialNoKey_MST_eCAAT")
                        If dr.Item(1) = True Then Activated_Module_Keys.Add("SerialNoKey_MST_TCAAT")
                        If dr.Item(2) = True Then Activated_Module_Keys.Add("SerialNoKey_MST_eCTemplate")
                        If dr.Item(3) = True Then Activated_Module_Keys.Add("SerialNoKey_MST_eCAAT_BI")
                        If dr.Item(4) = True Then Activated_Module_Keys.Add("SerialNoKey_MST_eCAAT_TS")
                        If dr.Item(5) = True Then Activated_Module_Keys.Add("SerialNoKey_MST_TCTemplate")
                    End While
                    dr.Close()
                End Using
                sqlConnection.Close()
            End Using

            If Activated_Module_Keys.Count > 0 Then
                For j As Integer = 0 To Activated_Module_Keys.Count - 1
                    If Activated_Module_Keys.Item(j) = "SerialNoKey_MST_eCAAT" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT", _16_Digit_Key)
                    ElseIf Activated_Module_Keys.Item(j) = "SerialNoKey_MST_TCAAT" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_TCAAT", _16_Digit_Key)
                    ElseIf Activated_Module_Keys.Item(j) = "SerialNoKey_MST_eCTemplate" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCTemplate", _16_Digit_Key)
                    ElseIf Activated_Module_Keys.Item(j) = "SerialNoKey_MST_eCAAT_BI" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT_BI", _16_Digit_Key)
                    ElseIf Activated_Module_Keys.Item(j) = "SerialNoKey_MST_eCAAT_TS" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT_TS", _16_Digit_Key)
                    ElseIf Activated_Module_Keys.Item(j) = "SerialNoKey_MST_TCTemplate" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_TCTemplate", _16_Digit_Key)
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the stored hardware, footprint and machine-name values of an active, unsurrendered
    ''' serial in TableName. It then updates, on one open connection, the hardware columns, the
    ''' footprint and machine name, Version_Number, and the customer version row. TableName is
    ''' concatenated into the SQL, so it must be a table name; the callers pass only fixed literals.
    ''' The footprint stage and the version stage each have their own Try, but a failure in the read
    ''' or in the hardware update ends the method.
    ''' </summary>
    Private Shared Sub Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial(ByVal TableName As String, ByVal _16_Digit_Key As String)
        Dim Motherboard_DateBase_val As String = Nothing
        Dim ProcessorID_DateBase_val As String = Nothing
        Dim MAC_Address_DateBase_val As String = Nothing
        Dim Volume_Serial_DateBase_val As String = Nothing
        Dim _system_param_Match_count As Integer = 0
        Dim _Sys_Name_And_OsBit_Count As Integer = 0
        Dim Foot_print_DateBase_val As String = Nothing
        Dim Activation_code_DateBase_val As String = Nothing
        Dim OS_Bit As String = Nothing
        Try
            If Environment.Is64BitOperatingSystem = True Then
                OS_Bit = "64 Bit"
            Else
                OS_Bit = "32 Bit"
            End If

        Catch ex As Exception

        End Try

        Try
            Dim strSQL As String = Nothing
            Dim dr As SqlClient.SqlDataReader

            strSQL = "Select [Mother_Board],[Processor_ID],[MAC_Address],[Volume_Serial],[Foot_print],[Activation_Code] from " & TableName & " " & "where" & " Generated_SerialNo = @SerialNo and [Activation_Status] = 1 and Surrender_Status = 0 "

            Using sqlConnection As New SqlConnection(CRM_Connection_String)
                sqlConnection.Open()
                Using cmd1 As New SqlClient.SqlCommand(strSQL, sqlConnection)
                    cmd1.Parameters.AddWithValue("@SerialNo", If(_16_Digit_Key, String.Empty))
                    dr = cmd1.ExecuteReader
                    ' When several rows match, the last row's values remain. When none match, all
                    ' six stay Nothing, which compare as empty strings below.
                    While dr.Read
                        Motherboard_DateBase_val = dr.Item(0).ToString
                        ProcessorID_DateBase_val = dr.Item(1).ToString
                        MAC_Address_DateBase_val = dr.Item(2).ToString
                        Volume_Serial_DateBase_val = dr.Item(3).ToString
                        Foot_print_DateBase_val = dr.Item(4).ToString
                        Activation_code_DateBase_val = dr.Item(5).ToString
                    End While
                    dr.Close()
                End Using
                ' Counts how many of the four stored hardware values equal this machine's; these
                ' string comparisons ignore case under Option Compare Text.
                If Motherboard_DateBase_val = _System_Mother_Board Then _system_param_Match_count += 1
                If ProcessorID_DateBase_val = _System_Processor_ID Then _system_param_Match_count += 1
                If MAC_Address_DateBase_val = _System_MAC_Address Then _system_param_Match_count += 1
                If Volume_Serial_DateBase_val = _System_VolumeSerial Then _system_param_Match_count += 1
                ' Only exactly three matches rewrite the stored hardware. With motherboard,
                ' processor and MAC equal but a new volume serial, the count is 3, and all four
                ' columns take the current values. Four matches need no change, and two or fewer
                ' leave the row as it is.
                If _system_param_Match_count > 2 And _system_param_Match_count < 4 Then
                    strSQL = Nothing
                    ' The update filters on the serial alone, so it applies to every row of that
                    ' serial in the table, not only the active, unsurrendered row read above.
                    strSQL = "Update " & TableName & " set [Mother_Board] =  @MotherBoard,[Processor_ID] = @ProcessorID,[MAC_Address] = @MACAddress,[Volume_Serial] = @VolumeSerial  where  [Generated_SerialNo] = @SerialNo"
                    Using cmd1 As New SqlClient.SqlCommand(strSQL, sqlConnection)
                        cmd1.Parameters.AddWithValue("@MotherBoard", If(_System_Mother_Board, String.Empty))
                        cmd1.Parameters.AddWithValue("@ProcessorID", If(_System_Processor_ID, String.Empty))
                        cmd1.Parameters.AddWithValue("@MACAddress", If(_System_MAC_Address, String.Empty))
                        cmd1.Parameters.AddWithValue("@VolumeSerial", If(_System_VolumeSerial, String.Empty))
                        cmd1.Parameters.AddWithValue("@SerialNo", If(_16_Digit_Key, String.Empty))
                        cmd1.ExecuteNonQuery()
                    End Using
                End If

                Try

                    ' Scores a point when the stored Activation_Code equals the machine name and
                    ' another when the stored footprint holds either bit label; the label is not
                    ' compared with this machine's OS_Bit. A Nothing footprint makes Contains
                    ' throw, which skips this stage.
                    If Activation_code_DateBase_val = Environment.MachineName Then _Sys_Name_And_OsBit_Count += 1
                    If Foot_print_DateBase_val.Contains("64 Bit") Then
                        _Sys_Name_And_OsBit_Count += 1
                    ElseIf Foot_print_DateBase_val.Contains("32 Bit") Then
                        _Sys_Name_And_OsBit_Count += 1
                    End If
                    ' The new footprint is the OS full name, a colon and the bit label worked out
                    ' at the top.
                    Foot_print_DateBase_val = My.Computer.Info.OSFullName & ":" & OS_Bit

                    ' The update runs unless both points were scored. A renamed machine with a
                    ' labelled footprint scores 1 and is rewritten; a matching name with a
                    ' labelled footprint scores 2 and is left alone. The >= 0 test always holds
                    ' because the count starts at zero.
                    If _Sys_Name_And_OsBit_Count >= 0 And _Sys_Name_And_OsBit_Count < 2 Then
                        strSQL = Nothing
                        strSQL = "Update " & TableName & " set [Foot_Print] =  @FootPrint,[Activation_code] = @MachineName  where  [Generated_SerialNo] = @SerialNo"
                        Using cmd1 As New SqlClient.SqlCommand(strSQL, sqlConnection)
                            cmd1.Parameters.AddWithValue("@FootPrint", Foot_print_DateBase_val)
                            cmd1.Parameters.AddWithValue("@MachineName", Environment.MachineName)
                            cmd1.Parameters.AddWithValue("@SerialNo", If(_16_Digit_Key, String.Empty))
                            cmd1.ExecuteNonQuery()
                        End Using
                    End If
                Catch ex As Exception
                End Try

                Try
                    strSQL = Nothing
                    ' Runs on every call and records myVersion for all rows of this serial in the
                    ' module table.
                    strSQL = "Update " & TableName & " set  [Version_Number] = @Version  where  [Generated_SerialNo] = @SerialNo"
                    Using cmd1 As New SqlClient.SqlCommand(strSQL, sqlConnection)
                        cmd1.Parameters.AddWithValue("@Version", If(myVersion, String.Empty))
                        cmd1.Parameters.AddWithValue("@SerialNo", If(_16_Digit_Key, String.Empty))
                        cmd1.ExecuteNonQuery()
                    End Using

                    strSQL = Nothing
                    ' Changes the customer row only when the stored Setup_Version_Used differs: it
                    ' then sets Installed_date to the server's GETDATE plus @Minutes and stores
                    ' the new version. Because this runs once per active module, the second and
                    ' later calls find the version already equal and change nothing. A NULL
                    ' Setup_Version_Used makes <> unknown, so that row keeps its values.
                    strSQL = "update eCAAT_Family_Versions_Used_Customers set  Installed_date = case when Setup_Version_Used <>  @Version then DATEADD(minute,@Minutes,GETDATE())  else Installed_date end , Setup_Version_Used = case when Setup_Version_Used <> @Version then  @Version else Setup_Version_Used end  where generated_serialNo = @SerialNo"
                    Using cmd1 As New SqlClient.SqlCommand(strSQL, sqlConnection)
                        cmd1.Parameters.AddWithValue("@Version", If(myVersion, String.Empty))
                        cmd1.Parameters.AddWithValue("@Minutes", Time_2_add_For_server)
                        cmd1.Parameters.AddWithValue("@SerialNo", If(_16_Digit_Key, String.Empty))
                        cmd1.ExecuteNonQuery()
                    End Using
                Catch ex As Exception

                End Try

                sqlConnection.Close()
            End Using

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the shared table's six columns before each check. Recreating Sl_No is what restarts
    ''' numbering at 1, since clearing rows does not reset an auto-increment counter. Each Rows.Add
    ''' with Nothing for Sl_No then takes the next number, so the first update row gets 1 and the
    ''' second gets 2.
    ''' </summary>
    Private Sub Empty_Updates_table_for_Latest_Updates()
        Try
            temp_Latest_updates_table.Rows.Clear()
            temp_Latest_updates_table.Columns.Clear()
            temp_Latest_updates_table.Columns.AddRange(New DataColumn() {New DataColumn("Sl_No"), New DataColumn("Versions"), New DataColumn("File Type"), New DataColumn("User Version"), New DataColumn("Update Version"), New DataColumn("File Size")})
            temp_Latest_updates_table.Columns("Sl_No").AutoIncrement = True
            temp_Latest_updates_table.Columns("Sl_No").AutoIncrementSeed = 1
            temp_Latest_updates_table.Columns("Sl_No").AutoIncrementStep = 1
        Catch ex As Exception

        End Try
    End Sub

    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim encryptedData As New Encryption.Data
            encryptedData.Hex = pTextToEncrypt
            Dim decryptedData As Encryption.Data = sym.Decrypt(encryptedData, New Encryption.Data(gwinpwd))
            DecryprJustMeBoth = decryptedData.Text
        Catch ex As Exception
            DecryprJustMeBoth = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Encrypts with the same provider and returns the result as hex. Because gwinpwd is ByRef,
    ''' cutting it to its first 16 characters also shortens the caller's variable. Text that is
    ''' empty or all spaces returns an empty string instead of ciphertext, and Nothing text makes
    ''' Trim throw.
    ''' </summary>
    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        If gwinpwd.Length > 16 Then gwinpwd = gwinpwd.Substring(0, 16)
        If pTextToEncrypt.Trim.Length = 0 Then
            Return String.Empty
        Else
            Dim key As New Encryption.Data(gwinpwd)
            Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim encryptedData As Encryption.Data = sym.Encrypt(New Encryption.Data(pTextToEncrypt), key)
            Return encryptedData.ToHex
        End If
    End Function

End Class
