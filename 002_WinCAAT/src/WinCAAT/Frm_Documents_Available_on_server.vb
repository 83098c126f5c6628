' Checks a SQL Server database for newer setup builds and help files and fills the shared
' temp_Latest_updates_table, which Frm_List_of_Updates then shows. Each public entry point first
' builds the shared module list from an encrypted registry value, then calls
' Check_Updates_Available_In_server. That method resets the table, loads the newest server entries
' into Latest_Docs, and adds one row for every item whose local version is older. It also writes
' this machine's hardware identifiers, OS footprint and running version back to the server records
' of every serial number found in the registry. The module list must be built before the help-file
' pass, because that pass loops over it.
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Win32
Imports System.Reflection
Imports WinCAAT.Encryption
Imports System.ComponentModel
Imports System.Management

Namespace WinCAAT
Public Class Frm_Documents_Available_on_server
    ''' <summary>
    ''' Holds the raw strings returned by the latest-versions query, such as a setup file name or a
    ''' "name@version" help entry. Check_Updates_Available_In_server appends to it, and every scan
    ''' below takes the first entry that matches its search text.
    ''' </summary>
    Dim Latest_Docs As New ArrayList
    ''' <summary>
    ''' The setup version with its dots removed, filled by Check_for_Latest_Version_of_setup. The
    ''' help-file loop resets it to Nothing on each pass.
    ''' </summary>
    Dim Using_version_of_wincAAT_on_Local_system As String = Nothing
    ''' <summary>
    ''' The *_on_Local_system fields hold help-file versions read from the server record for this
    ''' machine's serial, with dots stripped. The matching Read_version_Number_from_Server_for_*
    ''' method compares the field and then reformats it in place for display.
    ''' </summary>
    Dim eCAAT_Chm_Version_on_Local_system As String = Nothing
    Dim TCAAT_Chm_Version_on_Local_system As String = Nothing
    Dim eCTemplate_Chm_Version_on_Local_system As String = Nothing
    Dim eCAAT_BI_Chm_Version_on_Local_system As String = Nothing
    Dim eCAAT_TS_Chm_Version_on_Local_system As String = Nothing
    Dim TCTemplate_Chm_Version_on_Local_system As String = Nothing
    Dim SCAAT_Chm_Version_on_Local_system As String = Nothing
    Dim eCAATPro_Chm_Version_on_Local_system As String = Nothing
    Dim TCAATPro_Chm_Version_on_Local_system As String = Nothing
    Dim AutoeCAATPro_Chm_Version_on_Local_system As String = Nothing
    Dim AutoTCAATPro_Chm_Version_on_Local_system As String = Nothing
    Dim AutoSCAAT_Chm_Version_on_Local_system As String = Nothing
    Dim GSTCAAT_Chm_Version_on_Local_system As String = Nothing
    ''' <summary>
    ''' Set by the caller before a check starts. When True, help files are compared as well as the
    ''' setup build, and a message is shown when nothing is newer. When False, only the setup build
    ''' is checked and the no-update case stays silent.
    ''' </summary>
    Public Navigating_from_Ribbon_Menu_Updates_Btn As Boolean = False
    ''' <summary>
    ''' The *_on_Server fields hold the version part after "@" of the matching Latest_Docs entry,
    ''' with dots removed, so they compare against the local fields as plain digit strings.
    ''' </summary>
    Dim Using_version_of_wincAAT_on_Server As String = Nothing
    Dim eCAAT_Chm_Version_on_Server As String = Nothing
    Dim TCAAT_Chm_Version_on_Server As String = Nothing
    Dim eCTemplate_Chm_Version_on_Server As String = Nothing
    Dim eCAAT_BI_Chm_Version_on_Server As String = Nothing
    Dim eCAAT_TS_Chm_Version_on_Server As String = Nothing
    Dim TCTemplate_Chm_Version_on_Server As String = Nothing
    Dim SCAAT_Chm_Version_on_Server As String = Nothing
    Dim eCAATPro_Chm_Version_on_Server As String = Nothing
    Dim TCAATPro_Chm_Version_on_Server As String = Nothing
    Dim AutoeCAATPro_Chm_Version_on_Server As String = Nothing
    Dim AutoTCAATPro_Chm_Version_on_Server As String = Nothing
    Dim AutoSCAAT_Chm_Version_on_Server As String = Nothing
    Dim GSTCAAT_Chm_Version_on_Server As String = Nothing
    ''' <summary>
    ''' Serial values read from the module registry keys, kept without duplicates. Digit16_ArrayList
    ''' holds every one of them, and the other two lists split them by the decrypted DPID value
    ''' "PAID" or "DEMO". The full list is passed to the updates form and drives the server record
    ''' updates.
    ''' </summary>
    Dim Digit16_ArrayList As New ArrayList
    Dim Digit16_Demo_Arraylist As New ArrayList
    Dim Digit16_PAID_Arraylist As New ArrayList

    ''' <summary>
    ''' These fields are shared, so they keep their values across instances of the form.
    ''' Get_System_requirements refreshes them before each serial is checked, and the shared
    ''' hardware-matching method compares against them.
    ''' </summary>
    Private Shared _System_Mother_Board As String = Nothing
    Private Shared _System_Processor_ID As String = Nothing
    Private Shared _System_VolumeSerial As String = Nothing
    Private Shared _System_MAC_Address As String = Nothing
    Private Sub Frm_Documents_Available_on_server_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Interactive entry point. It builds the module list, runs the full server check, and then
    ''' either opens the list of updates or, when started from the ribbon, reports that nothing is
    ''' newer. A call from anywhere else that finds no updates shows nothing. The function sets no
    ''' return value.
    ''' </summary>
    Public Function Check_for_Latest_Updates_Available_on_server()
        Modules_Available_using_wpps()
        ' This call sits outside the Try, so a failure to reach the database is raised to whoever
        ' called this method instead of closing the form.
        Call Check_Updates_Available_In_server()
        Try
            If temp_Latest_updates_table.Rows.Count > 0 Then
                Dim frm_List_of_Updates As New Frm_List_of_Updates
                For i As Integer = 0 To Digit16_ArrayList.Count - 1 Step 1
                    frm_List_of_Updates.Serial_Key_arraylist.Add(Digit16_ArrayList(i))
                Next
                ' Each serial value is copied to the updates form before it opens. After the first
                ' modal showing closes, this form is hidden, and the same updates form instance is
                ' shown a second time only if the global List_of_Updates_Status is True at that
                ' point.
                Call frm_List_of_Updates.ShowDialog()
                Me.Hide()
                If List_of_Updates_Status = True Then
                    Call frm_List_of_Updates.ShowDialog()
                End If

            Else
                If Navigating_from_Ribbon_Menu_Updates_Btn = True Then
                    ' Choosing Yes opens an updates form with its download button disabled, so the
                    ' user can reach the reminder settings even though there is nothing to
                    ' download. Choosing No closes this form.
                    If MessageBox.Show("You are using the latest version of WinCAAT software." & Environment.NewLine & "Current version: " + myVersion + Environment.NewLine + Environment.NewLine + "Click YES to change update reminder settings or NO to close this message box.", "WinCAAT Update", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        Dim fr As New Frm_List_of_Updates
                        fr.btn_Download.Enabled = False
                        Call fr.ShowDialog()
                    Else
                        Close()
                    End If
                End If
            End If

        Catch ex As Exception
            Me.Close()
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds the shared modules_available_for_making_active_Tabs list from the registry value
    ''' WPPS. The value is decrypted, the text after the first "@" is split on commas, and each
    ''' position holding "True" adds one module label. Positions 0 and 2 are always read, and
    ''' positions 6, 7, 9 and 11 are read only when the list has more than five items.
    ''' </summary>
    Private Sub Modules_Available_using_wpps()
        Try
            Dim wpps As String = Nothing
            Dim regKey_read_for_wpps As RegistryKey = Nothing
            regKey_read_for_wpps = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\" & "Java", True)
            Try
                ' If the value is absent, GetValue returns the default 0, which becomes "0". A
                ' missing key makes GetValue throw, and the inner catch also supplies "0".
                wpps = CStr(regKey_read_for_wpps.GetValue("WPPS", 0))
            Catch
                wpps = "0"
            End Try
            ' When the key itself is missing, this Close call fails on Nothing and the outer catch
            ' leaves the module list as it was before the call, without clearing it.
            Call regKey_read_for_wpps.Close()


            wpps = DecryprJustMeBoth_Global(gWinPwd, wpps)
            ' Example: a decrypted value "x@True,False,True" gives the flags "True,False,True".
            ' That adds the labels for positions 0 and 2, and the guard below skips the rest. With
            ' no "@" present, index 1 throws before the list is cleared.
            Dim wpps_array() = wpps.Split("@")
            wpps = wpps_array(1).ToString
            Dim _module_array() As String = wpps.Split(",")
            ' The list is cleared only after decryption and splitting succeed. From here on, a
            ' missing position throws partway through and leaves just the labels added so far.
            Call modules_available_for_making_active_Tabs.Clear()
            If _module_array(0) = "True" Then
                Call modules_available_for_making_active_Tabs.Add("eCAAT Ent")
            End If
            'eCTemplate Module.........
            If _module_array(2) = "True" Then
                Call modules_available_for_making_active_Tabs.Add("Auto eCAAT Ent")
            End If
            Try
                ' A list of six to eleven items passes this guard but fails at the first missing
                ' index. The inner catch keeps the labels already added and does not stop the
                ' outer method.
                If _module_array.Length > 5 Then
                    'S-CAAT Module.........
                    If _module_array(6) = "True" Then
                        Call modules_available_for_making_active_Tabs.Add("S-CAAT")
                    End If
                    'eCAAT PRO Module.........
                    If _module_array(7) = "True" Then
                        Call modules_available_for_making_active_Tabs.Add("eCAAT Pro")
                    End If
                    'eCTemplate Pro Module.........
                    If _module_array(9) = "True" Then
                        Call modules_available_for_making_active_Tabs.Add("Auto eCAAT Pro")
                    End If
                    'SCTemplate Module..........
                    If _module_array(11) = "True" Then
                        Call modules_available_for_making_active_Tabs.Add("Auto S-CAAT")
                    End If
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Performs the whole check in a fixed order: reset the table, read the user type, fetch the
    ''' newest server entries, compare the setup build, compare help files when started from the
    ''' ribbon, and finally update this machine's server records. It has no UI calls, which lets it
    ''' run on the background worker.
    ''' </summary>
    Private Function Check_Updates_Available_In_server()
        ' The table must be rebuilt first so rows from an earlier check do not mix with this one
        ' and numbering restarts at 1.
        Call Empty_Updates_table_for_Latest_Updates()
        Try
            Dim Product As String = "WinCAAT\" & "Java"
            Dim regKey_read_for_Uype As RegistryKey = Nothing
            regKey_read_for_Uype = Registry.CurrentUser.OpenSubKey("Software\" & Product, True)

            ' UType_USer_Reg selects the registry hive for the per-module keys used later: 0 means
            ' the current user and 1 means the local machine. If this read fails, the variable
            ' keeps whatever value it already had.
            UType_USer_Reg = CStr(regKey_read_for_Uype.GetValue("UType"))
            UType_USer_Reg = DecryprJustMeBoth_Global(gWinPwd, UType_USer_Reg)

        Catch ex As Exception
        End Try
        Dim fetchQuery As String = Nothing

        ' Connection or query errors here are not caught inside this method. In the background
        ' worker they surface as e.Error, and the interactive entry points let them reach their
        ' caller.
        Using connS As New SqlConnection(CRM_Connection_String) 'Open SQL Connection to get latest builds and help file versions.
            connS.Open()
            ' Each UNION branch returns the rows holding the maximum value of one column. The
            ' build branch is limited to Product_Name 'eCAAT', while the help-file branches take
            ' the maximum across the whole table. If several rows share a maximum, each of them is
            ' returned. Empty strings are filtered out by the outer query.
            fetchQuery = "Select * from ( SELECT Server_Build_Number  as 'Latest_Builds' FROM Server_setup_version where Server_Build_Number =(select max(Server_Build_Number) from Server_setup_version where Product_Name = 'eCAAT') " & _
                " UNION ALL SELECT eCAAT_Chm FROM Server_setup_version where eCAAT_Chm =(select max(eCAAT_Chm) from Server_setup_version)" & _
            " UNION ALL SELECT eCTemplate_chm FROM Server_setup_version  where eCTemplate_chm =(select max(eCTemplate_chm) from Server_setup_version)" & _
             " UNION ALL SELECT SCAAT_Chm FROM Server_setup_version  where SCAAT_Chm =(select max(SCAAT_Chm) from Server_setup_version)" & _
             " UNION ALL SELECT eCAATPro_Chm FROM Server_setup_version  where eCAATPro_Chm =(select max(eCAATPro_Chm) from Server_setup_version)" & _
             " UNION ALL SELECT AutoeCAATPro_Chm FROM Server_setup_version  where AutoeCAATPro_Chm =(select max(AutoeCAATPro_Chm) from Server_setup_version)" & _
             " UNION ALL SELECT AutoSCAAT_Chm FROM Server_setup_version  where AutoSCAAT_Chm =(select max(AutoSCAAT_Chm) from Server_setup_version)" & _
             " ) as T where T.Latest_Builds <> ''"
            Using cmdS As New SqlCommand(fetchQuery, connS) ' SQL COMMAND for above Query.
                Dim drS As SqlDataReader = cmdS.ExecuteReader()
                While drS.Read()

                    ' Only the first column is read, and it is stored as text. The setup and help
                    ' scans that follow search these strings by substring.
                    Latest_Docs.Add(drS(0).ToString)

                End While
                drS.Close()
            End Using ' End of Using cmdS As SqlCommand ...........................................
            connS.Close()
        End Using 'End of Using connS....................................

        ' Both branches run the setup comparison, so the flag only decides whether the help-file
        ' comparison runs as well.
        If Navigating_from_Ribbon_Menu_Updates_Btn = False Then ' If un-check Navifating from Ribbon menu updates btn
            Call Check_for_Latest_Version_of_setup()
        ElseIf Navigating_from_Ribbon_Menu_Updates_Btn = True Then '  If Checked  Navifating from Ribbon menu updates btn
            Call Check_for_Latest_Version_of_setup()
            Call Check_for_Latest_Help_files_Available()
        End If
        ' The record update runs after the comparisons and inside its own Try, so a failure there
        ' leaves the rows already added to the updates table in place.
        Try
            Call Update_Basic_system_Details_in_server()
        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Finds the first Latest_Docs entry containing the setup file prefix, strips that prefix, and
    ''' compares the rest with the running version as a System.Version. A newer server build adds
    ''' exactly one row.
    ''' </summary>
    Private Sub Check_for_Latest_Version_of_setup()

        Try

            Dim _Version_to_compare_with As String = Nothing
            ' Called before myVersion is read, so that both the stripped copy below and the
            ' Version comparison use its current value.
            Call frmactivation.Set_My_Version()

            Dim temp_Latest_Docs As String = Nothing
            Using_version_of_wincAAT_on_Local_system = myVersion.Replace(".", "")
            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                ' Contains runs first and LCase only wraps its True or False result, which late
                ' binding turns back into a Boolean, so the match is case-sensitive.
                If LCase(Latest_Docs(i).contains("eCAAT_Setup_patch_")) Then
                    _Version_to_compare_with = Latest_Docs(i).ToString
                    ' The prefix is 18 characters long. For "eCAAT_Setup_patch_2.1.3.4.exe",
                    ' removing it gives "2.1.3.4.exe". With dots removed that becomes "2134exe",
                    ' and dropping the last three characters leaves "2134".
                    temp_Latest_Docs = Latest_Docs(i).remove(0, 18)
                    temp_Latest_Docs = temp_Latest_Docs.Replace(".", "")
                    Using_version_of_wincAAT_on_Server = temp_Latest_Docs.Substring(0, temp_Latest_Docs.Length - 3)
                    Exit For
                End If
            Next

            ' Both sides are compared as versions, component by component. If no setup row was
            ' found, the server text is Nothing, the comparison throws into the catch, and no row
            ' is added. "27 MB" is a fixed label and is not measured.
            If New Version(myVersion) < New Version(Path.GetFileNameWithoutExtension(_Version_to_compare_with.Remove(0, 18))) Then
                ' Passing Nothing for Sl_No lets the auto-increment column assign the next number.
                ' The full server file name fills both the Versions and Latest Version columns.
                temp_Latest_updates_table.Rows.Add(Nothing, _Version_to_compare_with, "eCAAT Setup file (.exe)", myVersion, _Version_to_compare_with, "27 MB")
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' For each module label in the shared list, reads the help version recorded for that module's
    ''' serial, then compares it with the newest server help entry. Each label maps to one registry
    ''' subkey and one scan method, and labels with no branch here are ignored.
    ''' </summary>
    Private Sub Check_for_Latest_Help_files_Available()
        For i As Integer = 0 To modules_available_for_making_active_Tabs.Count - 1 Step 1
            ' The setup fields are cleared on every pass. The help methods called below do not
            ' read them.
            Using_version_of_wincAAT_on_Local_system = Nothing
            Using_version_of_wincAAT_on_Server = Nothing
            If LCase(modules_available_for_making_active_Tabs(i).ToString) = LCase("eCAAT Ent") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_e", "Digit16")
                Call Read_version_Number_from_Server_for_eCAAT()
            ElseIf LCase(modules_available_for_making_active_Tabs(i).ToString) = LCase("Auto eCAAT Ent") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_CE", "Digit16")
                Call Read_version_Number_from_Server_for_eCTemplate()
            ElseIf LCase(modules_available_for_making_active_Tabs(i).ToString) = LCase("S-CAAT") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_s", "Digit16")
                Call Read_version_Number_from_Server_for_sCAAT()
            ElseIf LCase(modules_available_for_making_active_Tabs(i).ToString) = LCase("eCAAT Pro") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_eP", "Digit16")
                Call Read_version_Number_from_Server_for_eCAATPro()
            ElseIf LCase(modules_available_for_making_active_Tabs(i).ToString) = LCase("Auto eCAAT Pro") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_CEP", "Digit16")
                Call Read_version_Number_from_Server_for_eCTemplatePro()
            ElseIf LCase(modules_available_for_making_active_Tabs(i).ToString) = LCase("Auto S-CAAT") Then
                Call Read_version_Number_from_Registry_for_Individual_Modules("Java_SCT", "Digit16")
                Call Read_version_Number_from_Server_for_SCTemplate()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Opens the module's subkey read-only in the hive chosen by UType_USer_Reg and decrypts the
    ''' value named by Chm as a serial. It then asks the server for this module's help-version
    ''' column for that serial and stores the result, with dots removed, in the matching local
    ''' field.
    ''' </summary>
    Private Sub Read_version_Number_from_Registry_for_Individual_Modules(ByVal KeytoOpen As String, ByVal Chm As String)
        Try
            Dim Digit16 As String = Nothing
            Dim regKey_read_for_eCAAT As RegistryKey
            ' A UType_USer_Reg that is neither 0 nor 1 opens no key, so GetValue throws and the
            ' local field keeps its earlier value.
            If UType_USer_Reg = 0.0R Then
                regKey_read_for_eCAAT = Registry.CurrentUser.OpenSubKey("Software\" & "WinCAAT\" & KeytoOpen & "", False)
            ElseIf UType_USer_Reg = 1.0R Then
                regKey_read_for_eCAAT = Registry.LocalMachine.OpenSubKey("Software\" + "WinCAAT\" & KeytoOpen & "", False)
            End If
            Digit16 = CStr(regKey_read_for_eCAAT.GetValue(Chm))
            ' This uses the form's own decrypt, which returns Nothing on any failure. A Nothing
            ' serial is then sent to the server as an empty string.
            Digit16 = DecryprJustMeBoth(gWinPwd, Digit16)
            regKey_read_for_eCAAT.Close()
            If KeytoOpen = "Java_e" Then
                ' If the server has no row for the serial, the lookup returns Nothing and Replace
                ' throws, so the field is left unchanged. A field still holding Nothing compares
                ' as an empty string later and sorts before any non-empty server version.
                eCAAT_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(Digit16, "eCAAT_Help_Version")
                eCAAT_Chm_Version_on_Local_system = eCAAT_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_CE" Then
                eCTemplate_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(Digit16, "eC_Template_Help_Version")
                eCTemplate_Chm_Version_on_Local_system = eCTemplate_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_s" Then
                SCAAT_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(Digit16, "sCAAT_Help_Version")
                SCAAT_Chm_Version_on_Local_system = SCAAT_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_eP" Then
                eCAATPro_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(Digit16, "eCAAT_pro_Help_Version")
                eCAATPro_Chm_Version_on_Local_system = eCAATPro_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_CEP" Then
                AutoeCAATPro_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(Digit16, "eCTemp_Pro_Help_Version")
                AutoeCAATPro_Chm_Version_on_Local_system = AutoeCAATPro_Chm_Version_on_Local_system.Replace(".", "")
            ElseIf KeytoOpen = "Java_SCT" Then
                AutoSCAAT_Chm_Version_on_Local_system = Read_Chm_version_from_server_for_Local_User(Digit16, "SCTemplate_Help_Version")
                AutoSCAAT_Chm_Version_on_Local_system = AutoSCAAT_Chm_Version_on_Local_system.Replace(".", "")
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Returns the value of Column_Field from the last row matching the serial, or Nothing when no
    ''' row matches. Errors are not caught here, so they end the caller's Try block. A DBNull value
    ''' makes CStr throw.
    ''' </summary>
    Private Function Read_Chm_version_from_server_for_Local_User(ByVal Digit16 As String, ByVal Column_Field As String) As String
        Dim _return_value As String = Nothing
        Dim fetchQuery As String = Nothing
        Using conS As New SqlConnection(CRM_Connection_String) 'Open SQL Connection to read the help file version used for the serial number.
            conS.Open()
            ' The column name is joined into the SQL text and cannot be a parameter. In this
            ' class, callers pass only fixed column names, while the serial goes in as a
            ' parameter.
            fetchQuery = "Select " + Column_Field + " from eCAAT_Family_Versions_Used_Customers where Generated_SerialNo = @Generated_SerialNo "
            Using cmdS As New SqlCommand(fetchQuery, conS) ' SQL COMMAND for above Query.
                cmdS.Parameters.AddWithValue("@Generated_SerialNo", If(Digit16, String.Empty))
                Dim drS As SqlDataReader = cmdS.ExecuteReader()
                While drS.Read()
                    _return_value = CStr(drS(0))
                End While
                drS.Close()
            End Using ' End of Using cmdS As SqlCommand ...........................................

            conS.Close()
        End Using 'End of Using conS....................................

        Return _return_value
    End Function
    ''' <summary>
    ''' Compares the local main help version with the first Latest_Docs entry containing
    ''' "eCAAT.chm@". It adds a table row when the local value is older or is "NA". The displayed
    ''' local version gets dots re-inserted and a file-name prefix.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_eCAAT()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                ' The search is case-sensitive for the same reason as in the setup scan, so
                ' "Auto_eCAATEnt.chm@" does not match this text.
                If LCase(Latest_Docs(i).contains("eCAAT.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    eCAAT_Chm_Version_on_Server = array_validity(1).Replace(".", "")
                    Exit For
                End If
            Next
            ' Strings are compared here, not numbers, so "01020304" < "01020305" is True. Only
            ' digit strings of equal length order the same way as their numbers; for example,
            ' "999" sorts after "1000".
            If eCAAT_Chm_Version_on_Local_system < eCAAT_Chm_Version_on_Server Or eCAAT_Chm_Version_on_Local_system = "NA" Then
                Try
                    eCAAT_Chm_Version_on_Local_system = eCAAT_Chm_Version_on_Local_system.Insert(2, ".")
                    eCAAT_Chm_Version_on_Local_system = eCAAT_Chm_Version_on_Local_system.Insert(5, ".")
                    eCAAT_Chm_Version_on_Local_system = eCAAT_Chm_Version_on_Local_system.Insert(8, ".")
                    eCAAT_Chm_Version_on_Local_system = "eCAAT.chm_" & eCAAT_Chm_Version_on_Local_system
                Catch ex As Exception
                End Try
                ' The row is added even when formatting failed. Its size column is a fixed label
                ' and is not measured.
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "eCAATEnt Help File", eCAAT_Chm_Version_on_Local_system, temp, "83 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the main help check, searching for "TCAAT.chm@" with its own local and
    ''' server fields and a fixed size label. Because the search is case-sensitive, it does not
    ''' match entries that contain "TCAATPro" or "TCAAT_Pro".
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_TCAAT()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("TCAAT.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    TCAAT_Chm_Version_on_Server = array_validity(1).Replace(".", "")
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

                temp_Latest_updates_table.Rows.Add(Nothing, temp, "T-CAAT Help File", TCAAT_Chm_Version_on_Local_system, temp, "18 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "Auto_eCAATEnt.chm@". The local value comes from the
    ''' "Java_CE" registry subkey through the eC_Template_Help_Version column.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_eCTemplate()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("Auto_eCAATEnt.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    eCTemplate_Chm_Version_on_Server = array_validity(1).Replace(".", "")
                    Exit For
                End If
            Next
            ' When both the local and server fields are still Nothing, they compare as equal empty
            ' strings. The comparison is then False and no row is added unless the local value is
            ' "NA".
            If eCTemplate_Chm_Version_on_Local_system < eCTemplate_Chm_Version_on_Server Or eCTemplate_Chm_Version_on_Local_system = "NA" Then

                Try

                    eCTemplate_Chm_Version_on_Local_system = eCTemplate_Chm_Version_on_Local_system.Insert(2, ".")
                    eCTemplate_Chm_Version_on_Local_system = eCTemplate_Chm_Version_on_Local_system.Insert(5, ".")
                    eCTemplate_Chm_Version_on_Local_system = eCTemplate_Chm_Version_on_Local_system.Insert(8, ".")
                    eCTemplate_Chm_Version_on_Local_system = "Auto_eCAATEnt.chm_" & eCTemplate_Chm_Version_on_Local_system
                Catch ex As Exception
                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "AUTO eCAAT Ent Help File", eCTemplate_Chm_Version_on_Local_system, temp, "13 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "eCAAT_BI.chm@", using the eCAAT_BI fields. The
    ''' help-file loop in this class calls no method that fills these fields.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_eCAAT_BI()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("eCAAT_BI.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    eCAAT_BI_Chm_Version_on_Server = array_validity(1).Replace(".", "")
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
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "eCAAT-BI Help File", eCAAT_BI_Chm_Version_on_Local_system, temp, "31 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "eCAAT_TS.chm@", using the eCAAT_TS fields and an 11
    ''' MB label.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_eCAAT_TS()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("eCAAT_TS.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    eCAAT_TS_Chm_Version_on_Server = array_validity(1).Replace(".", "")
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
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "eCAAT-TS Help File", eCAAT_TS_Chm_Version_on_Local_system, temp, "11 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "Auto_TCAAT.chm@". The prefix added to the formatted
    ''' local version is that same name with "_" in place of "@".
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_TCTemplate()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("Auto_TCAAT.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    TCTemplate_Chm_Version_on_Server = array_validity(1).Replace(".", "")
                    Exit For
                End If
            Next
            If TCTemplate_Chm_Version_on_Local_system < TCTemplate_Chm_Version_on_Server Or TCTemplate_Chm_Version_on_Local_system = "NA" Then

                Try
                    TCTemplate_Chm_Version_on_Local_system = TCTemplate_Chm_Version_on_Local_system.Insert(2, ".")
                    TCTemplate_Chm_Version_on_Local_system = TCTemplate_Chm_Version_on_Local_system.Insert(5, ".")
                    TCTemplate_Chm_Version_on_Local_system = TCTemplate_Chm_Version_on_Local_system.Insert(8, ".")
                    TCTemplate_Chm_Version_on_Local_system = "Auto_TCAAT.chm_" & TCTemplate_Chm_Version_on_Local_system
                Catch ex As Exception
                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "AUTO T-CAAT Help File", TCTemplate_Chm_Version_on_Local_system, temp, "10 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "sCAAT.chm@". The local value comes from the "Java_s"
    ''' subkey. Because the match is case-sensitive, "Auto_SCAAT.chm@" is not found by this search.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_sCAAT()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("sCAAT.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    SCAAT_Chm_Version_on_Server = array_validity(1).Replace(".", "")
                    Exit For
                End If
            Next
            If SCAAT_Chm_Version_on_Local_system < SCAAT_Chm_Version_on_Server Or SCAAT_Chm_Version_on_Local_system = "NA" Then

                Try
                    SCAAT_Chm_Version_on_Local_system = SCAAT_Chm_Version_on_Local_system.Insert(2, ".")
                    SCAAT_Chm_Version_on_Local_system = SCAAT_Chm_Version_on_Local_system.Insert(5, ".")
                    SCAAT_Chm_Version_on_Local_system = SCAAT_Chm_Version_on_Local_system.Insert(8, ".")
                    SCAAT_Chm_Version_on_Local_system = "sCAAT.chm_" & SCAAT_Chm_Version_on_Local_system
                Catch ex As Exception
                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "sCAAT Help File", SCAAT_Chm_Version_on_Local_system, temp, "45 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "eCAAT_Pro.chm@". The local value is read through the
    ''' eCAAT_pro_Help_Version column for the "Java_eP" serial.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_eCAATPro()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("eCAAT_Pro.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    eCAATPro_Chm_Version_on_Server = array_validity(1).Replace(".", "")
                    Exit For
                End If
            Next
            If eCAATPro_Chm_Version_on_Local_system < eCAATPro_Chm_Version_on_Server Or eCAATPro_Chm_Version_on_Local_system = "NA" Then

                Try

                    eCAATPro_Chm_Version_on_Local_system = eCAATPro_Chm_Version_on_Local_system.Insert(2, ".")
                    eCAATPro_Chm_Version_on_Local_system = eCAATPro_Chm_Version_on_Local_system.Insert(5, ".")
                    eCAATPro_Chm_Version_on_Local_system = eCAATPro_Chm_Version_on_Local_system.Insert(8, ".")
                    eCAATPro_Chm_Version_on_Local_system = "eCAAT_Pro.chm_" & eCAATPro_Chm_Version_on_Local_system
                Catch ex As Exception
                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "eCAAT Pro Help File", eCAATPro_Chm_Version_on_Local_system, temp, "20 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "TCAAT_Pro.chm@". The display prefix added to the
    ''' local version is "TCAATPro.chm_", without the underscore used in the search text.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_TCAATPro()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("TCAAT_Pro.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    TCAATPro_Chm_Version_on_Server = array_validity(1).Replace(".", "")
                    Exit For
                End If
            Next
            If TCAATPro_Chm_Version_on_Local_system < TCAATPro_Chm_Version_on_Server Or TCAATPro_Chm_Version_on_Local_system = "NA" Then

                Try
                    TCAATPro_Chm_Version_on_Local_system = TCAATPro_Chm_Version_on_Local_system.Insert(2, ".")
                    TCAATPro_Chm_Version_on_Local_system = TCAATPro_Chm_Version_on_Local_system.Insert(5, ".")
                    TCAATPro_Chm_Version_on_Local_system = TCAATPro_Chm_Version_on_Local_system.Insert(8, ".")
                    TCAATPro_Chm_Version_on_Local_system = "TCAATPro.chm_" & TCAATPro_Chm_Version_on_Local_system
                Catch ex As Exception
                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "T-CAAT Pro Help File", TCAATPro_Chm_Version_on_Local_system, temp, "11 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "AUTO_eCAATPro.chm@". The local value comes from the
    ''' "Java_CEP" subkey through the eCTemp_Pro_Help_Version column.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_eCTemplatePro()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("AUTO_eCAATPro.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    AutoeCAATPro_Chm_Version_on_Server = array_validity(1).Replace(".", "")
                    Exit For
                End If
            Next
            If AutoeCAATPro_Chm_Version_on_Local_system < AutoeCAATPro_Chm_Version_on_Server Or AutoeCAATPro_Chm_Version_on_Local_system = "NA" Then

                Try

                    AutoeCAATPro_Chm_Version_on_Local_system = AutoeCAATPro_Chm_Version_on_Local_system.Insert(2, ".")
                    AutoeCAATPro_Chm_Version_on_Local_system = AutoeCAATPro_Chm_Version_on_Local_system.Insert(5, ".")
                    AutoeCAATPro_Chm_Version_on_Local_system = AutoeCAATPro_Chm_Version_on_Local_system.Insert(8, ".")
                    AutoeCAATPro_Chm_Version_on_Local_system = "AUTO_eCAATPro.chm_" & AutoeCAATPro_Chm_Version_on_Local_system
                Catch ex As Exception
                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "AUTO eCAATPro Help File", AutoeCAATPro_Chm_Version_on_Local_system, temp, "8 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "AUTO_TCAATPro.chm@". The display prefix added to the
    ''' local version is "AutoTCAATPro.chm_".
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_TCTemplatePro()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("AUTO_TCAATPro.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    AutoTCAATPro_Chm_Version_on_Server = array_validity(1).Replace(".", "")
                    Exit For
                End If
            Next
            If AutoTCAATPro_Chm_Version_on_Local_system < AutoTCAATPro_Chm_Version_on_Server Or AutoTCAATPro_Chm_Version_on_Local_system = "NA" Then

                Try
                    AutoTCAATPro_Chm_Version_on_Local_system = AutoTCAATPro_Chm_Version_on_Local_system.Insert(2, ".")
                    AutoTCAATPro_Chm_Version_on_Local_system = AutoTCAATPro_Chm_Version_on_Local_system.Insert(5, ".")
                    AutoTCAATPro_Chm_Version_on_Local_system = AutoTCAATPro_Chm_Version_on_Local_system.Insert(8, ".")
                    AutoTCAATPro_Chm_Version_on_Local_system = "AutoTCAATPro.chm_" & AutoTCAATPro_Chm_Version_on_Local_system
                Catch ex As Exception
                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "AUTO TCAATPro Help File", AutoTCAATPro_Chm_Version_on_Local_system, temp, "8 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "Auto_SCAAT.chm@". The local value comes from the
    ''' "Java_SCT" subkey through the SCTemplate_Help_Version column.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_SCTemplate()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("Auto_SCAAT.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    AutoSCAAT_Chm_Version_on_Server = array_validity(1).Replace(".", "")
                    Exit For
                End If
            Next
            If AutoSCAAT_Chm_Version_on_Local_system < AutoSCAAT_Chm_Version_on_Server Or AutoSCAAT_Chm_Version_on_Local_system = "NA" Then

                Try

                    AutoSCAAT_Chm_Version_on_Local_system = AutoSCAAT_Chm_Version_on_Local_system.Insert(2, ".")
                    AutoSCAAT_Chm_Version_on_Local_system = AutoSCAAT_Chm_Version_on_Local_system.Insert(5, ".")
                    AutoSCAAT_Chm_Version_on_Local_system = AutoSCAAT_Chm_Version_on_Local_system.Insert(8, ".")
                    AutoSCAAT_Chm_Version_on_Local_system = "Auto_SCAAT.chm_" & AutoSCAAT_Chm_Version_on_Local_system
                Catch ex As Exception
                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "Auto SCAAT Help File", AutoSCAAT_Chm_Version_on_Local_system, temp, "12 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same comparison for entries containing "GSTCAAT.chm@", using the GSTCAAT fields and an 11 MB
    ''' label.
    ''' </summary>
    Private Sub Read_version_Number_from_Server_for_GSTCAAT()
        Try
            Dim temp As String = Nothing

            For i As Integer = 0 To Latest_Docs.Count - 1 Step 1
                If LCase(Latest_Docs(i).contains("GSTCAAT.chm@")) Then
                    temp = Latest_Docs(i).ToString
                    Dim array_validity As String() = temp.Split("@")
                    GSTCAAT_Chm_Version_on_Server = array_validity(1).Replace(".", "")
                    Exit For
                End If
            Next
            If GSTCAAT_Chm_Version_on_Local_system < GSTCAAT_Chm_Version_on_Server Or GSTCAAT_Chm_Version_on_Local_system = "NA" Then

                Try

                    GSTCAAT_Chm_Version_on_Local_system = GSTCAAT_Chm_Version_on_Local_system.Insert(2, ".")
                    GSTCAAT_Chm_Version_on_Local_system = GSTCAAT_Chm_Version_on_Local_system.Insert(5, ".")
                    GSTCAAT_Chm_Version_on_Local_system = GSTCAAT_Chm_Version_on_Local_system.Insert(8, ".")
                    GSTCAAT_Chm_Version_on_Local_system = "GSTCAAT.chm_" & GSTCAAT_Chm_Version_on_Local_system
                Catch ex As Exception
                End Try
                temp_Latest_updates_table.Rows.Add(Nothing, temp, "GST-CAAT Help File", GSTCAAT_Chm_Version_on_Local_system, temp, "11 MB")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the server check on the worker thread without first rebuilding the module list, so the
    ''' help-file pass uses whatever list is already in the shared variable. Any exception is passed
    ''' to RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Call Check_Updates_Available_In_server()
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the worker finishes and decides what to show: a warning on
    ''' error, a download prompt when rows exist, or a status message. Messages for the error and
    ''' no-update cases appear only when started from the ribbon.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            ' An error here means the database query failed inside the worker. Rows already in the
            ' table are not offered in that case.
            If e.Error IsNot Nothing Then
                If Navigating_from_Ribbon_Menu_Updates_Btn = True Then
                    MessageBox.Show("Unable to check for updates. Please check the connection and try again.", "WinCAAT Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            ElseIf temp_Latest_updates_table.Rows.Count > 0 Then

                If MessageBox.Show("Lastest updates available. Would you like to download now?", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                    Dim frm_List_of_Updates As New Frm_List_of_Updates
                    For i As Integer = 0 To Digit16_ArrayList.Count - 1 Step 1
                        frm_List_of_Updates.Serial_Key_arraylist.Add(Digit16_ArrayList(i))
                    Next
                    Call frm_List_of_Updates.ShowDialog()
                    ' After the updates form closes, this form is closed on every branch,
                    ' including the catch. The Close after the If block covers the error and
                    ' no-update paths.
                    Call Close()
                Else
                    Call Close()
                End If

            Else
                If Navigating_from_Ribbon_Menu_Updates_Btn = True Then
                    MessageBox.Show("You are using Latest version." & Environment.NewLine & "Current Application version:" + myVersion, "WinCAAT Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            Call Close()
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Collects every serial found in the module registry keys, then updates the server records of
    ''' each module activated for that serial. Each serial is handled by its own call.
    ''' </summary>
    Private Sub Update_Basic_system_Details_in_server()
        Call Step_1_Fetch_Digit16_From_Registry()

        For i As Integer = 0 To Digit16_ArrayList.Count - 1 Step 1
            Call Check_for_Modules_Activated_for_Specified_Serial_Number(Digit16_ArrayList(i))
        Next
    End Sub
    ''' <summary>
    ''' Fills the four shared hardware fields through cHardware. Each read is guarded on its own, so
    ''' one failure stores a single space for that value and does not stop the others.
    ''' </summary>
    Private Shared Sub Get_System_requirements()
        Try
            _System_MAC_Address = cHardware.GetMACAddress().Trim().ToString
        Catch ex As Exception
            ' A single space is unlikely to equal a stored identifier, so a failed read counts as
            ' a mismatch in the hardware comparison.
            _System_MAC_Address = " "
        End Try
        Try
            _System_Mother_Board = cHardware.GetMotherBoardID().Trim().ToString
        Catch ex As Exception
            _System_Mother_Board = " "
        End Try
        Try
            _System_Processor_ID = cHardware.GetProcessorId().ToString
        Catch ex As Exception
            _System_Processor_ID = " "
        End Try
        Try
            ' The volume serial is read for drive "C" only.
            _System_VolumeSerial = cHardware.GetVolumeSerial("C").ToString
        Catch ex As Exception
            _System_VolumeSerial = " "
        End Try
    End Sub
    ''' <summary>
    ''' Clears the three serial lists, then reads Digit16 and DPID from six module subkeys in the
    ''' hive chosen by UType_USer_Reg. Each subkey sits in its own Try, so a missing key skips only
    ''' that module.
    ''' </summary>
    Private Sub Step_1_Fetch_Digit16_From_Registry()
        Digit16_ArrayList.Clear()
        Digit16_Demo_Arraylist.Clear()
        Digit16_PAID_Arraylist.Clear()
        Dim Product As String = "WinCAAT\" & "Java"
        Dim regKey_read_for_Uype As RegistryKey = Nothing
        Dim Digit16 As String = Nothing
        Dim DPID As String = Nothing

        Try
            Digit16 = Nothing
            DPID = Nothing
            ' The same hive choice applies to all six blocks below. Registry key names are not
            ' case-sensitive, so "Java_ce" opens the same key as "Java_CE".
            If UType_USer_Reg = 0.0R Then
                regKey_read_for_Uype = Registry.CurrentUser.OpenSubKey("Software\" & "WinCAAT\Java_e", False)
            ElseIf UType_USer_Reg = 1.0R Then
                regKey_read_for_Uype = Registry.LocalMachine.OpenSubKey("Software\" + "WinCAAT\Java_e", False)
            End If
            Digit16 = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("Digit16")))
            DPID = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("DPID")))

            Call regKey_read_for_Uype.Close()
            ' A DPID other than "PAID" or "DEMO" still adds the serial to the full list below, but
            ' to neither category list.
            If DPID = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_PAID_Arraylist.Add(Digit16)
                End If
            ElseIf DPID = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_Demo_Arraylist.Add(Digit16)
                End If
            End If
            ' Modules that share one serial give a single entry, so each serial's server records
            ' are updated once per pass.
            If Digit16_ArrayList.Contains(Digit16) = False Then
                Call Digit16_ArrayList.Add(Digit16)
            End If
        Catch ex As Exception

        End Try
        ' The next five blocks repeat this step for the remaining subkeys in a fixed order, and
        ' that order sets the order of Digit16_ArrayList.
        Try
            Digit16 = Nothing
            DPID = Nothing
            If UType_USer_Reg = 0.0R Then
                regKey_read_for_Uype = Registry.CurrentUser.OpenSubKey("Software\" & "WinCAAT\Java_ce", False)
            ElseIf UType_USer_Reg = 1.0R Then
                regKey_read_for_Uype = Registry.LocalMachine.OpenSubKey("Software\" + "WinCAAT\Java_ce", False)
            End If
            Digit16 = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("Digit16")))
            DPID = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("DPID")))

            Call regKey_read_for_Uype.Close()
            If DPID = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_PAID_Arraylist.Add(Digit16)
                End If
            ElseIf DPID = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_Demo_Arraylist.Add(Digit16)
                End If
            End If
            If Digit16_ArrayList.Contains(Digit16) = False Then
                Call Digit16_ArrayList.Add(Digit16)
            End If
        Catch ex As Exception

        End Try
        Try
            Digit16 = Nothing
            DPID = Nothing
            If UType_USer_Reg = 0.0R Then
                regKey_read_for_Uype = Registry.CurrentUser.OpenSubKey("Software\" & "WinCAAT\Java_s", False)
            ElseIf UType_USer_Reg = 1.0R Then
                regKey_read_for_Uype = Registry.LocalMachine.OpenSubKey("Software\" + "WinCAAT\Java_s", False)
            End If
            Digit16 = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("Digit16")))
            DPID = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("DPID")))

            Call regKey_read_for_Uype.Close()
            If DPID = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_PAID_Arraylist.Add(Digit16)
                End If
            ElseIf DPID = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_Demo_Arraylist.Add(Digit16)
                End If
            End If
            If Digit16_ArrayList.Contains(Digit16) = False Then
                Call Digit16_ArrayList.Add(Digit16)
            End If
        Catch ex As Exception

        End Try
        Try
            Digit16 = Nothing
            DPID = Nothing
            If UType_USer_Reg = 0.0R Then
                regKey_read_for_Uype = Registry.CurrentUser.OpenSubKey("Software\" & "WinCAAT\Java_eP", False)
            ElseIf UType_USer_Reg = 1.0R Then
                regKey_read_for_Uype = Registry.LocalMachine.OpenSubKey("Software\" + "WinCAAT\Java_eP", False)
            End If
            Digit16 = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("Digit16")))
            DPID = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("DPID")))

            Call regKey_read_for_Uype.Close()
            If DPID = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_PAID_Arraylist.Add(Digit16)
                End If
            ElseIf DPID = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_Demo_Arraylist.Add(Digit16)
                End If
            End If
            If Digit16_ArrayList.Contains(Digit16) = False Then
                Call Digit16_ArrayList.Add(Digit16)
            End If
        Catch ex As Exception

        End Try
        Try
            Digit16 = Nothing
            DPID = Nothing
            If UType_USer_Reg = 0.0R Then
                regKey_read_for_Uype = Registry.CurrentUser.OpenSubKey("Software\" & "WinCAAT\Java_CEP", False)
            ElseIf UType_USer_Reg = 1.0R Then
                regKey_read_for_Uype = Registry.LocalMachine.OpenSubKey("Software\" + "WinCAAT\Java_CEP", False)
            End If
            Digit16 = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("Digit16")))
            DPID = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("DPID")))

            Call regKey_read_for_Uype.Close()
            If DPID = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_PAID_Arraylist.Add(Digit16)
                End If
            ElseIf DPID = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_Demo_Arraylist.Add(Digit16)
                End If
            End If
            If Digit16_ArrayList.Contains(Digit16) = False Then
                Call Digit16_ArrayList.Add(Digit16)
            End If
        Catch ex As Exception

        End Try
        Try
            Digit16 = Nothing
            DPID = Nothing
            If UType_USer_Reg = 0.0R Then
                regKey_read_for_Uype = Registry.CurrentUser.OpenSubKey("Software\" & "WinCAAT\Java_SCT", False)
            ElseIf UType_USer_Reg = 1.0R Then
                regKey_read_for_Uype = Registry.LocalMachine.OpenSubKey("Software\" + "WinCAAT\Java_SCT", False)
            End If
            Digit16 = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("Digit16")))
            DPID = DecryprJustMeBoth_Global(gWinPwd, CStr(regKey_read_for_Uype.GetValue("DPID")))
            Call regKey_read_for_Uype.Close()
            If DPID = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_PAID_Arraylist.Add(Digit16)
                End If
            ElseIf DPID = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16) = False Then
                    Call Digit16_Demo_Arraylist.Add(Digit16)
                End If
            End If
            If Digit16_ArrayList.Contains(Digit16) = False Then
                Call Digit16_ArrayList.Add(Digit16)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the module flags of an active serial from SerialNoKey_MST_New_Logic. For each set
    ''' flag, it runs the hardware and version update against that module's own table. Any failure
    ''' ends processing for this serial only.
    ''' </summary>
    Private Sub Check_for_Modules_Activated_for_Specified_Serial_Number(ByVal _16_Digit_Key As String)
        Dim Modules_Activated As New ArrayList
        ' Hardware values are refreshed for each serial, so every table update uses the current
        ' readings.
        Call Get_System_requirements()
        Try
            Dim fetchQuery As String = Nothing

            ' The flags read below sit at positions 0, 2, 6, 7, 9 and 11 of this column list.
            ' These are the same positions read from the registry flags in
            ' Modules_Available_using_wpps.
            fetchQuery = "Select [eCAAT],[TallyMenu],[eC_Template],[eCAAT_BI],[eCAAT_TS],[TC_Template],[sCAAT],[eCAAT_Pro],[TCAAT_Pro],[eCTemp_Pro],[TCTemp_Pro],[SCTemplate],[GMS] from SerialNoKey_MST_New_Logic where Generated_SerialNo = @Generated_SerialNo and [Activation_Status] = 1"
            Using conS As New SqlConnection(CRM_Connection_String) 'Open SQL Connection to read the modules activated for the serial number.
                conS.Open()
                Using cmdS As New SqlCommand(fetchQuery, conS) ' SQL COMMAND for above Query.
                    cmdS.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, String.Empty))
                    Dim drS As SqlDataReader = cmdS.ExecuteReader()
                    While drS.Read()
                        ' A DBNull flag makes the comparison with True throw, and the catch skips
                        ' all modules for this serial. If several rows match, their flags are all
                        ' appended, so a module can be processed more than once.
                        If drS(0) = True Then
                            Modules_Activated.Add("SerialNoKey_MST_eCAAT")
                        End If
                        If drS(2) = True Then
                            Modules_Activated.Add("SerialNoKey_MST_eCTemplate")
                        End If
                        If drS(6) = True Then
                            Modules_Activated.Add("SerialNoKey_MST_sCAAT")
                        End If
                        If drS(7) = True Then
                            Modules_Activated.Add("SerialNoKey_MST_eCAAT_pro")
                        End If
                        If drS(9) = True Then
                            Modules_Activated.Add("SerialNoKey_MST_eCTemplate_pro")
                        End If
                        If drS(11) = True Then
                            Modules_Activated.Add("SerialNoKey_MST_SCTemplate")
                        End If
                    End While
                    drS.Close() 'Closing Data Reader ......... 
                End Using ' End of Using cmdS As SqlCommand ...........................................
                conS.Close() 'Closing SQL connection........
            End Using 'End of Using conS....................................
            ' Each flag string is passed on unchanged as a table name, so only these six fixed
            ' names can reach the SQL built in the called method.
            If Modules_Activated.Count > 0 Then
                For i As Integer = 0 To Modules_Activated.Count - 1 Step 1
                    If Modules_Activated(i) = "SerialNoKey_MST_eCAAT" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT", _16_Digit_Key)
                    ElseIf Modules_Activated(i) = "SerialNoKey_MST_eCTemplate" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCTemplate", _16_Digit_Key)
                    ElseIf Modules_Activated(i) = "SerialNoKey_MST_sCAAT" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_sCAAT", _16_Digit_Key)
                    ElseIf Modules_Activated(i) = "SerialNoKey_MST_eCAAT_pro" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCAAT_pro", _16_Digit_Key)
                    ElseIf Modules_Activated(i) = "SerialNoKey_MST_eCTemplate_pro" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_eCTemplate_pro", _16_Digit_Key)
                    ElseIf Modules_Activated(i) = "SerialNoKey_MST_SCTemplate" Then
                        Call Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial("SerialNoKey_MST_SCTemplate", _16_Digit_Key)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Compares this machine's four hardware identifiers with those stored for the serial in one
    ''' module table. When exactly three match, it rewrites all four. It also refreshes the
    ''' footprint and machine name, then records the running version. Every write is sent to the
    ''' main connection and repeated through Insert_Update_Delete_Query_for_Azure_Database.
    ''' </summary>
    Private Shared Sub Check_For_Matching_Mac_Processor_Motherboard_Volume_Serial(ByVal TableName As String, ByVal _16_Digit_Key As String)
        Dim Get_Install_Id As String = Nothing
        Dim Get_MAC_ID As String = Nothing
        Dim Get_Processor_ID As String = Nothing
        Dim Get_Volume_Serial_ID As String = Nothing
        Dim mac_Address As Integer = 0 'Number of hardware identifiers that match the server record.
        Dim foot_print_count As Integer = 0
        Dim fetchQuery As String = Nothing
        Dim foot_print As String = Nothing
        Dim activation_code As String = Nothing
        Dim _71_bit_ As String = Nothing
        Try
            ' This label is written into the new footprint as ":64 Bit" or ":32 Bit" after the OS
            ' name.
            If Environment.Is64BitOperatingSystem Then
                _71_bit_ = "64 Bit"
            Else
                _71_bit_ = "32 Bit"
            End If
        Catch ex As Exception
        End Try
        Try
            Dim fetchQuery_local As String = Nothing
            ' The table name is joined into the text and the serial is a parameter. Only rows that
            ' are active and not surrendered are read.
            fetchQuery_local = "Select [Mother_Board],[Processor_ID],[MAC_Address],[Volume_Serial],[Foot_print],[Activation_Code] from " + TableName + " where Generated_SerialNo = @Generated_SerialNo and [Activation_Status] = 1 and Surrender_Status = 0 "
            Using conS As New SqlConnection(CRM_Connection_String) 'Open SQL Connection to read the hardware details stored for the serial number.
                conS.Open()
                Using cmdS As New SqlCommand(fetchQuery_local, conS) ' SQL COMMAND for above Query.
                    cmdS.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, String.Empty))
                    Dim drS As SqlDataReader = cmdS.ExecuteReader()
                    ' If several rows match, the last one read supplies all six values. With no
                    ' row, they all stay Nothing and no identifier matches.
                    While drS.Read()
                        Get_Install_Id = drS(0).ToString()
                        Get_Processor_ID = drS(1).ToString()
                        Get_MAC_ID = drS(2).ToString()
                        Get_Volume_Serial_ID = drS(3).ToString()
                        foot_print = drS(4).ToString
                        activation_code = drS(5).ToString
                    End While
                    drS.Close() 'Closing Data Reader ......... 
                End Using ' End of Using cmdS As SqlCommand ...........................................
                ' Each of the four identifiers that equals its stored value adds one to this
                ' counter, which ranges from 0 to 4.
                If Get_Install_Id = _System_Mother_Board Then
                    mac_Address = mac_Address + 1
                End If

                If Get_Processor_ID = _System_Processor_ID Then
                    mac_Address = mac_Address + 1
                End If

                If Get_MAC_ID = _System_MAC_Address Then
                    mac_Address = mac_Address + 1
                End If
                If Get_Volume_Serial_ID = _System_VolumeSerial Then
                    mac_Address = mac_Address + 1
                End If
                ' The test is true only for a count of 3. Example: motherboard, processor and MAC
                ' match but the volume serial differs, so the count is 3 and all four stored
                ' values are replaced. A count of 4 needs no change, and 2 or fewer leaves the
                ' record alone.
                If mac_Address > 2 And mac_Address < 4 Then
                    fetchQuery = Nothing 'Setting query equal to nothing for previous posted value................................
                    ' This update filters only by serial, so every row for that serial in the
                    ' table is changed, whatever its activation or surrender status.
                    fetchQuery = "Update " + TableName + " set [Mother_Board] = @Mother_Board" + _
                    ",[Processor_ID] = @Processor_ID,[MAC_Address] = @MAC_Address,[Volume_Serial] = @Volume_Serial  where  [Generated_SerialNo] = @Generated_SerialNo"
                    Using cmd As New SqlCommand(fetchQuery, conS)
                        cmd.Parameters.AddWithValue("@Mother_Board", If(_System_Mother_Board, String.Empty))
                        cmd.Parameters.AddWithValue("@Processor_ID", If(_System_Processor_ID, String.Empty))
                        cmd.Parameters.AddWithValue("@MAC_Address", If(_System_MAC_Address, String.Empty))
                        cmd.Parameters.AddWithValue("@Volume_Serial", If(_System_VolumeSerial, String.Empty))
                        cmd.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, String.Empty))
                        cmd.ExecuteNonQuery() 'Update Query to store the current hardware details of the local system.....................................................
                    End Using
                    Try
                        ' The second copy uses quoted literals instead of parameters. Its own Try
                        ' keeps a failure there from undoing or stopping the update already made
                        ' on the main connection.
                        fetchQuery = "Update " + TableName + " set [Mother_Board] =  " + Quote_Sql_Literal(_System_Mother_Board) + _
                        ",[Processor_ID] = " + Quote_Sql_Literal(_System_Processor_ID) + ",[MAC_Address] = " + Quote_Sql_Literal(_System_MAC_Address) + ",[Volume_Serial] = " + Quote_Sql_Literal(_System_VolumeSerial) + "  where  [Generated_SerialNo] = " + Quote_Sql_Literal(_16_Digit_Key)
                        Call Insert_Update_Delete_Query_for_Azure_Database(fetchQuery, TableName, False)
                    Catch ex As Exception
                    End Try
                End If
                ' The footprint count is 1 when the stored Activation_Code equals this machine
                ' name. It rises by 1 more when the stored footprint contains either bitness
                ' label. The stored bitness is not compared with this machine's.
                Try
                    If activation_code = System.Environment.MachineName Then
                        foot_print_count = foot_print_count + 1
                    End If
                    ' With no row read, foot_print is Nothing. Contains then throws, and the catch
                    ' skips the footprint update.
                    If foot_print.Contains("64 Bit") Then
                        foot_print_count = foot_print_count + 1
                    ElseIf foot_print.Contains("32 Bit") Then
                        foot_print_count = foot_print_count + 1
                    End If
                    ' The new footprint has the form "<OS full name>:64 Bit" and replaces the
                    ' stored value only when the condition below holds.
                    foot_print = My.Computer.Info.OSFullName & ":" & _71_bit_
                    ' The update is skipped only at a count of 2. Example: the stored machine name
                    ' differs but the footprint holds "64 Bit", so the count is 1 and the
                    ' footprint and machine name are rewritten.
                    If foot_print_count >= 0 And foot_print_count < 2 Then
                        fetchQuery = Nothing 'Setting query equal to nothing for previous posted value................................
                        fetchQuery = "Update " + TableName + " set [Foot_Print] = @Foot_Print,[Activation_code] = @Activation_code  where  [Generated_SerialNo] = @Generated_SerialNo"
                        Using cmd As New SqlCommand(fetchQuery, conS)
                            cmd.Parameters.AddWithValue("@Foot_Print", If(foot_print, String.Empty))
                            cmd.Parameters.AddWithValue("@Activation_code", If(System.Environment.MachineName, String.Empty))
                            cmd.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, String.Empty))
                            cmd.ExecuteNonQuery() 'Update Query to store the footprint and machine name of the local system.....................................................
                        End Using
                        Try
                            fetchQuery = "Update " + TableName + " set [Foot_Print] =  " + Quote_Sql_Literal(foot_print) + ",[Activation_code] = " + Quote_Sql_Literal(System.Environment.MachineName) + "  where  [Generated_SerialNo] = " + Quote_Sql_Literal(_16_Digit_Key)
                            Call Insert_Update_Delete_Query_for_Azure_Database(fetchQuery, TableName, False)
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try


                Try
                    fetchQuery = Nothing 'Setting query equal to nothing for previous posted value................................
                    ' Runs whatever the hardware result, so each processed module table records
                    ' the version now running.
                    fetchQuery = "Update " + TableName + " set  [Version_Number] = @Version_Number  where  [Generated_SerialNo] = @Generated_SerialNo"
                    Using cmd As New SqlCommand(fetchQuery, conS)
                        cmd.Parameters.AddWithValue("@Version_Number", If(myVersion, String.Empty))
                        cmd.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, String.Empty))
                        cmd.ExecuteNonQuery() 'This query updates the version number to the current version number.
                    End Using
                    Try
                        fetchQuery = "Update " + TableName + " set  [Version_Number] = " + Quote_Sql_Literal(myVersion) + "  where  [Generated_SerialNo] = " + Quote_Sql_Literal(_16_Digit_Key)
                        Call Insert_Update_Delete_Query_for_Azure_Database(fetchQuery, TableName, False)
                    Catch ex As Exception
                    End Try
                    fetchQuery = Nothing 'Setting query equal to nothing for previous posted value................................
                    ' SQL evaluates every SET expression against the row as it was before the
                    ' update, so both CASE tests see the old Setup_Version_Used. The install date
                    ' moves only when the version actually changes. A NULL stored version makes
                    ' "<>" unknown, so both columns keep their values.
                    fetchQuery = "update eCAAT_Family_Versions_Used_Customers set  Installed_date = case when Setup_Version_Used <>  @Setup_Version then DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE())  else Installed_date end , Setup_Version_Used = case when Setup_Version_Used <> @Setup_Version then  @Setup_Version else Setup_Version_Used end  where generated_serialNo = @Generated_SerialNo"
                    Using cmd As New SqlCommand(fetchQuery, conS)
                        cmd.Parameters.AddWithValue("@Setup_Version", If(myVersion, String.Empty))
                        cmd.Parameters.AddWithValue("@Generated_SerialNo", If(_16_Digit_Key, String.Empty))
                        cmd.ExecuteNonQuery() 'This query updates the installed date and the setup version used when the version has changed.
                    End Using
                    Try
                        ' The copy uses Time_2_add_For_Azure_server instead of
                        ' Time_2_add_For_server as the minute offset added to GETDATE().
                        fetchQuery = "update eCAAT_Family_Versions_Used_Customers set  Installed_date = case when Setup_Version_Used <>  " + Quote_Sql_Literal(myVersion) + " then DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE())  else Installed_date end , Setup_Version_Used = case when Setup_Version_Used <> " + Quote_Sql_Literal(myVersion) + " then  " + Quote_Sql_Literal(myVersion) + " else Setup_Version_Used end  where generated_serialNo = " + Quote_Sql_Literal(_16_Digit_Key)
                        Call Insert_Update_Delete_Query_for_Azure_Database(fetchQuery, "eCAAT_Family_Versions_Used_Customers", False)
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
                conS.Close() 'Closing SQL connection........
            End Using 'End of Using conS....................................
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds an SQL string literal by doubling each single quote, for example ab'c becomes
    ''' 'ab''c'. Nothing becomes ''.
    ''' </summary>
    Private Shared Function Quote_Sql_Literal(ByVal value As String) As String
        Return "'" & If(value, String.Empty).Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' Empties the shared table and recreates its six columns, so each check starts with numbering
    ''' at 1. Example: after a check that listed three rows, the first row of the next check is
    ''' numbered 1 again.
    ''' </summary>
    Private Sub Empty_Updates_table_for_Latest_Updates()
        Try
            temp_Latest_updates_table.Rows.Clear()
            temp_Latest_updates_table.Columns.Clear()
            temp_Latest_updates_table.Columns.AddRange(New DataColumn() {New DataColumn("Sl_No"), New DataColumn("Versions"), New DataColumn("File"), New DataColumn("Current Version"), New DataColumn("Latest Version"), New DataColumn("File Size")})
            ' Sl_No is filled automatically when a row is added with Nothing in that position, as
            ' the comparison methods do.
            temp_Latest_updates_table.Columns("Sl_No").AutoIncrement = True
            temp_Latest_updates_table.Columns("Sl_No").AutoIncrementSeed = 1
            temp_Latest_updates_table.Columns("Sl_No").AutoIncrementStep = 1
        Catch ex As Exception
        End Try
    End Sub
    '=============================================================================================================
    'WinCAAT :: Encryption and Decryption functions
    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, pTextToEncrypt As String) As String
        ' Decrypts a hex string with a Rijndael Symmetric helper from the imported Encryption
        ' namespace, using gwinpwd as the key. Any failure, including bad hex, returns Nothing
        ' instead of throwing.
        Dim pData As Data
        Dim pSymmetric As Symmetric

        Try

            pSymmetric = New Symmetric(Symmetric.Provider.Rijndael, True)

            pData = New Data()
            pData.Hex = pTextToEncrypt    ' String to be decrypted

            ' The decrypted bytes replace pData, and Text returns them as a string.
            pData = pSymmetric.Decrypt(pData, New Data(gwinpwd))     ' pData contains decrypted string
            Return pData.Text
        Catch
            Return Nothing
        End Try
    End Function
    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String

        ' gwinpwd is ByRef, so trimming it to 16 characters also shortens the caller's variable.
        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If
        ' Blank or all-space input returns an empty string without encrypting, and a Nothing input
        ' makes Trim throw.
        If pTextToEncrypt.Trim.Length = 0 Then Return String.Empty

        Dim pData = New Data(gwinpwd)

        Dim pSymmetric = New Symmetric(Symmetric.Provider.Rijndael, True)

        '=========To ENCRYPT=========================
        Dim pSealedData = pSymmetric.Encrypt(New Data(pTextToEncrypt), pData)
        Return pSealedData.ToHex

    End Function
    ''' <summary>
    ''' Startup entry point. It runs the same full check as
    ''' Check_for_Latest_Updates_Available_on_server, but asks before showing anything and stays
    ''' silent when nothing is newer. Errors inside the Try close the form, while a failed server
    ''' query in the call below reaches the caller.
    ''' </summary>
    Public Function Exe_Load_Check_Updates()
        Modules_Available_using_wpps()
        Call Check_Updates_Available_In_server()
        Try
            If temp_Latest_updates_table.Rows.Count > 0 Then

                If MessageBox.Show("Lastest updates available. Would you like to download now?", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                    Dim frm_List_of_Updates As New Frm_List_of_Updates
                    For i As Integer = 0 To Digit16_ArrayList.Count - 1 Step 1
                        frm_List_of_Updates.Serial_Key_arraylist.Add(Digit16_ArrayList(i))
                    Next
                    Call frm_List_of_Updates.ShowDialog()
                    ' After the updates form closes, this form is closed and hidden. The same
                    ' updates form is shown again only when the global List_of_Updates_Status is
                    ' True.
                    Call Close()
                    Me.Hide()
                    If List_of_Updates_Status = True Then
                        Call frm_List_of_Updates.ShowDialog()
                    End If
                Else
                    Call Close()
                End If
            End If
        Catch ex As Exception
            Me.Close()
        End Try
    End Function
End Class
End Namespace
