' Reads license entries stored under a fixed series of registry subkeys and decrypts each entry's
' Digit16 and DPID values. Each Digit16 goes into shared lists of all, paid and demo keys, and
' each newly seen key also gets a numeric tag naming the subkey it came from. The rest of the form
' reacts to user input: one radio button shows or hides the module checklist, and typing a
' full-length serial into the text box queries the CRM database for matching serials and lists
' their "@" suffixes in a combo box. A separate helper launches a file through the shell and
' blocks until that process ends. Step_1 is Shared, so the lists, the hive selector, gWinPwd and
' the decrypt routine it uses are shared state rather than per-form data.
Imports System.IO
Imports System.Data.SqlClient
Namespace WinCAAT
Partial Public Class Frm_WinCAAT_EXE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Probes thirteen subkeys in a fixed order and handles each one the same way: open read-only,
    ''' decrypt the two values, close the key, then classify. Because Digit16_ArrayList is
    ''' deduplicated, the order decides which tag a key gets. For example, if Java_e and Java_ST
    ''' both decrypt to the same Digit16, the list holds it once and Surrender_from_which_Tab_EXE
    ''' gets only tag 1 for it, not 5. Each subkey sits in its own Try with an empty Catch, so a
    ''' failure on one subkey skips only the rest of that block.
    ''' </summary>
    Private Shared Sub Step_1_Fetch_Digit16_From_Registry()
        'this Procedure  finds all Demo and Paid Versions in Registry
        Digit16_ArrayList.Clear()
        Digit16_Demo_Arraylist.Clear()
        Digit16_PAID_Arraylist.Clear()


        Dim WinCAAT_ProductName As String = "WinCAAT\Java"

        ' subKey starts as Nothing and is reassigned only when Identify_Loc_Current_User is 0
        ' (CurrentUser hive) or 1 (LocalMachine hive); with any other value a block reuses
        ' whatever subKey held after the block before it.
        Dim subKey As Microsoft.Win32.RegistryKey
        Dim Digit16, DPID As String

        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                ' The second argument False opens the key read-only, and every OpenSubKey call in
                ' this routine passes it, so this routine never writes to the registry.
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_e", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_e", False)
            End If

            ' A missing subkey gives Nothing, and the empty Then branch simply skips this entry
            ' without raising anything.
            If subKey Is Nothing Then

            Else

                ' Both values are decrypted with the same gWinPwd; if a value name is absent,
                ' GetValue returns Nothing, and how the decrypt routine treats that decides
                ' whether this block continues or falls into the Catch.
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))

                ' The key is closed right after both reads and before any list work, so an
                ' exception during classification does not leave it open.
                subKey.Close()

                ' Only the exact strings "PAID" and "DEMO" sort a key; any other DPID, including
                ' Nothing, leaves it out of both lists, yet it still reaches Digit16_ArrayList
                ' below.
                If DPID = "PAID" Then
                    ' A key already in the paid list is not added twice; the same Digit16 can
                    ' still land in both the paid and demo lists if two subkeys give it different
                    ' DPIDs.
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If

                ' The tag is added only together with a new Digit16, so within one run the n-th
                ' key added here pairs with the n-th tag appended by this run; tag 1 marks Java_e.
                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(1)
                End If

            End If
        Catch k As Exception

        End Try

        ' Java_T block: a key first seen here is tagged 2. If Java_e was missing and Java_T holds
        ' a DEMO entry, the demo list and Digit16_ArrayList each gain that key and the tag list
        ' gains 2.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_T", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_T", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()

                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If
                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(2)
                End If

            End If
        Catch k As Exception

        End Try
        ' Java_ce block; a key first seen here is tagged 3, but one already found under Java_e or
        ' Java_T keeps its earlier tag.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_ce", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_ce", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If

                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(3)
                End If
            End If
        Catch k As Exception

        End Try
        ' Java_IB block; new keys are tagged 4.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_IB", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_IB", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If

                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(4)
                End If
            End If
        Catch k As Exception

        End Try
        ' Java_ST block; new keys are tagged 5.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_ST", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_ST", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If

                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(5)
                End If
            End If
        Catch k As Exception

        End Try
        ' Java_CT block; new keys are tagged 6.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CT", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CT", False)
            End If

            If subKey Is Nothing Then

            Else

                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If

                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(6)
                End If

            End If
        Catch k As Exception

        End Try
        ' Java_S block; new keys are tagged 7.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_S", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_S", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If

                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(7)
                End If
            End If
        Catch k As Exception

        End Try

        ' Java_eP block; new keys are tagged 8.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_eP", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_eP", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If

                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(8)
                End If
            End If
        Catch k As Exception

        End Try

        ' Java_TP block; new keys are tagged 9.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_TP", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_TP", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If
                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(9)
                End If
            End If
        Catch k As Exception

        End Try

        ' Java_CEP block; new keys are tagged 10.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CEP", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CEP", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If

                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(10)
                End If
            End If
        Catch k As Exception

        End Try
        ' Java_CTP block; new keys are tagged 11.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CTP", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CTP", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If


                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(11)
                End If
            End If
        Catch k As Exception

        End Try
        ' Java_SCT block; new keys are tagged 12.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_SCT", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_SCT", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If

                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    Surrender_from_which_Tab_EXE.Add(12)
                End If
            End If
        Catch k As Exception

        End Try

        ' Java_GSC is the last subkey probed, so a key stored here counts only if no earlier
        ' subkey produced the same Digit16.
        Try
            Digit16 = Nothing
            DPID = Nothing

            If Identify_Loc_Current_User = 0 Then
                subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_GSC", False)

            ElseIf Identify_Loc_Current_User = 1 Then
                subKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_GSC", False)
            End If

            If subKey Is Nothing Then

            Else
                Digit16 = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("Digit16"))
                DPID = DecryprJustMeBoth_Global(gWinPwd, subKey.GetValue("DPID"))
                subKey.Close()
                If DPID = "PAID" Then
                    If Not Digit16_PAID_Arraylist.Contains(Digit16) Then
                        Digit16_PAID_Arraylist.Add(Digit16)
                    End If
                ElseIf DPID = "DEMO" Then
                    If Not Digit16_Demo_Arraylist.Contains(Digit16) Then
                        Digit16_Demo_Arraylist.Add(Digit16)
                    End If
                End If

                If Not Digit16_ArrayList.Contains(Digit16) Then
                    Digit16_ArrayList.Add(Digit16)
                    ' Tag 14 follows 12 here and no block adds 13, so code reading these tags
                    ' cannot treat them as consecutive positions.
                    Surrender_from_which_Tab_EXE.Add(14)
                End If
            End If
        Catch k As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the module checklist only while this radio button is checked; when it becomes
    ''' unchecked, including when another radio button in its group is chosen, the checklist is
    ''' hidden again.
    ''' </summary>
    Private Sub RB_ViewRelNotes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_ViewRelNotes.CheckedChanged
        If RB_ViewRelNotes.Checked = True Then
            Chk_list_Modules.Visible = True
        Else
            Chk_list_Modules.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Starts File through the shell with the given arguments and blocks the calling thread until
    ''' the started process exits; when called from the UI thread, the form stops responding
    ''' meanwhile.
    ''' </summary>
    Private Shared Sub Wait_For_Process_to_Notepad(ByVal File As String, ByVal _arguments As String)
        Dim myProcess As New Process()
        Try
            Dim myProcessStartInfo As ProcessStartInfo = myProcess.StartInfo
            ' Shell execute lets File be a document that opens in its associated program, not only
            ' an executable.
            myProcessStartInfo.UseShellExecute = True
            myProcessStartInfo.FileName = File
            myProcessStartInfo.Arguments = _arguments
            myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' Clearing the local reference does not touch myProcess.StartInfo, which still holds
            ' the settings made above.
            myProcessStartInfo = Nothing
            myProcess.Start()
            ' If the shell hands the file to an already running program and no new process is
            ' started, WaitForExit has no process to wait on and throws; the empty Catch absorbs
            ' that and any start failure, so the caller sees no error either way.
            myProcess.WaitForExit()
        Catch ex As Exception

        Finally
            ' Dispose runs whether starting or waiting succeeded or failed.
            myProcess.Dispose()
        End Try
    End Sub

    Private Sub Txt_16DigitSerialNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_16DigitSerialNumber.TextChanged
        ' The lookup runs only when the text is exactly 19 characters; at other lengths the combo
        ' box keeps whatever visibility it had, and each time the text returns to 19 characters
        ' the database is queried again.
        If Len(Txt_16DigitSerialNumber.Text) = 19 Then
            ' Database errors from the lookup are not caught there, so they escape this
            ' TextChanged handler.
            Find_serial_Key_is_with_single_or_Multiple_License(Txt_16DigitSerialNumber.Text)
            ' One_License_with_Multiple_User is set by the lookup just above, so this check must
            ' stay after that call.
            If One_License_with_Multiple_User = True Then
                Cbo_Multiple_License_list.Visible = True
            Else
                Cbo_Multiple_License_list.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prefix-matches SKey against Generated_serialNo, sets One_License_with_Multiple_User if any
    ''' match contains "@", and fills Cbo_Multiple_License_list with the text after the first "@" of
    ''' each such match.
    ''' </summary>
    Private Function Find_serial_Key_is_with_single_or_Multiple_License(ByVal SKey As String) As String
        Dim con_String As String
        Dim sql_qry As String = Nothing
        Dim SQLDataRecord As System.Data.SqlClient.SqlDataReader
        Dim SLNo As ArrayList
        Dim Array_dash As String()
        ' The flag and the combo list are reset before the query, so if opening the connection or
        ' reading fails they stay cleared and the exception goes to the caller.
        One_License_with_Multiple_User = False
        Cbo_Multiple_License_list.Items.Clear()

        con_String = CRM_Connection_String
        SLNo = New ArrayList

        sql_qry = "select Generated_serialNo from SerialNoKey_MST_New_Logic where Generated_serialNo like @SKey  "
        Using sqlConnection1 As New SqlConnection(con_String)

            sqlConnection1.Open()
            Using SQLcmd = New SqlCommand(sql_qry, sqlConnection1)
                ' Appending "%" makes this a prefix search: SKey "K1" becomes "K1%", matching a
                ' stored "K1" and variants such as "K1@3"; any % or _ inside SKey also act as LIKE
                ' wildcards.
                SQLcmd.Parameters.AddWithValue("@SKey", SKey & "%")

                SQLDataRecord = SQLcmd.ExecuteReader()

                Do While SQLDataRecord.Read()

                    ' A DBNull value gives an empty string here, so such a row neither sets the
                    ' flag nor adds a combo item later.
                    If SQLDataRecord.Item(0).ToString().Contains("@") Then
                        One_License_with_Multiple_User = True
                    End If

                    ' Raw values are collected during the read and the combo is filled only after
                    ' the reader is closed, so no control is touched while the reader is open.
                    SLNo.Add(SQLDataRecord.Item(0))
                Loop

                SQLDataRecord.Close()
            End Using
            For jj As Integer = 0 To SLNo.Count - 1
                If SLNo.Item(jj).ToString().Contains("@") Then
                    ' Splitting on "@" and taking index 1 keeps only the piece between the first
                    ' and second "@": a stored "K1@3" yields item "@3", and "K1@3@x" also yields
                    ' "@3". Index 1 exists because the Contains check guarantees at least one "@".
                    Array_dash = SLNo.Item(jj).ToString().Split("@")
                    Cbo_Multiple_License_list.Items.Add("@" & Array_dash(1).ToString())
                End If
            Next
            Try
                ' Selecting index 0 throws when no row had "@" and the list is empty; the empty
                ' Catch turns that case into no selection.
                Cbo_Multiple_License_list.SelectedIndex = 0
            Catch ex As Exception
            End Try

            ' The explicit Close ends the connection before the enclosing Using disposes it.
            sqlConnection1.Close()
        End Using
    End Function

End Class
End Namespace
