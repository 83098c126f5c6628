' Checks which product licenses are already active on this machine and reacts to serial-number
' entry and registration-mode choices on the activation form. The existence check runs one UNION
' query over several per-product license tables in the CRM database, matched on motherboard ID and
' MAC address. It fills the class-level Modules_Active list and relabels the matching demo or paid
' checkboxes with the days left. Typing a serial in online mode can trigger a prefix lookup. That
' lookup sets the shared fields One_License_with_Multiple_User, My_activated_date and
' Multiple_User_Server_Date, and fills Cbo_Multiple_License_list with multi-user variants. The
' radio and key handlers only adjust labels, visibility and input on the registration controls.
Imports System.Management
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports WINCER_PF.PF_Class
Imports System.Net.Mail
Imports WINCER_PF.Dbase_access_Class
Imports WINCER_PF.SBL_Class
Imports WINCER_PF.Home_Class
Imports System.Net.Mime.MediaTypeNames
Imports System.Drawing.Drawing2D
Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form


#Region "Checking Modules is Already Atcivated with This Sytem Configuration"
    ''' <summary>
    ''' Finds licenses still in force for this hardware and marks their checkboxes as already
    ''' active. It uses Check_for_Demo_Paid_License to pick demo or paid controls, so that field
    ''' must be set before the call.
    ''' </summary>
    Private Sub Check_if_Any_License_is_Existing_With_This_System_Configuration()
        ' Kept parallel to Modules_Active: entry i of each comes from the same result row, so the
        ' two lists must be filled and read together.
        Dim Daysled_as_List As New ArrayList
        Dim Multiple_Modules_license As String = Nothing
        ' Modules_Active is a class-level list, so it is cleared first; otherwise products found
        ' by an earlier call would stay marked as active.
        Modules_Active.Clear()
        Daysled_as_List.Clear()

        Dim Os_name As String = My.Computer.Info.OSFullName
        ' Built as "machine/user" and bound to @Activation_Code. Only the server/virtual query
        ' refers to that parameter.
        Dim CURRUSER As String = System.Environment.MachineName & "/" & System.Environment.UserName


        ' On server or virtual OS names the query also filters on Activation_code. Several users
        ' sharing the same hardware IDs are then counted separately instead of all seeing one
        ' another's licenses.
        If Os_name.Contains("Server") Or Os_name.Contains("Virtual") Then
            ' Each UNION branch returns a product label, the serial and the whole days from the
            ' shifted server time to activation date plus licence days. Example: a 30-day licence
            ' activated 10 days ago yields 20. The label strings must match the comparisons in the
            ' loop below exactly.
            Multiple_Modules_license = "select 'eCAAT' as [Product],SerialNoKey_MST_eCAAT.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT where SerialNoKey_MST_eCAAT.Mother_Board =@Mother_Board and SerialNoKey_MST_eCAAT.MAC_Address = @MAC_Address and SerialNoKey_MST_eCAAT.Surrender_Status = 0 and SerialNoKey_MST_eCAAT.Archive_Status = 0 and SerialNoKey_MST_eCAAT.Activation_code = @Activation_Code and DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) > DATEADD(minute,@Add_Minutes,GETDATE()) union all select 'Auto eCAAT' as [Product],SerialNoKey_MST_eCTemplate.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate where SerialNoKey_MST_eCTemplate.Mother_Board =@Mother_Board and SerialNoKey_MST_eCTemplate.MAC_Address = @MAC_Address and SerialNoKey_MST_eCTemplate.Surrender_Status = 0 and SerialNoKey_MST_eCTemplate.Archive_Status = 0 and SerialNoKey_MST_eCTemplate.Activation_code = @Activation_Code and DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) > DATEADD(minute,@Add_Minutes,GETDATE()) union all select 'sCAAT' as [Product],SerialNoKey_MST_sCAAT.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_sCAAT where SerialNoKey_MST_sCAAT.Mother_Board =@Mother_Board and SerialNoKey_MST_sCAAT.MAC_Address = @MAC_Address and SerialNoKey_MST_sCAAT.Surrender_Status = 0 and SerialNoKey_MST_sCAAT.Archive_Status = 0 and SerialNoKey_MST_sCAAT.Activation_code = @Activation_Code and DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) > DATEADD(minute,@Add_Minutes,GETDATE()) union all select 'eCAAT_Pro' as [Product],SerialNoKey_MST_eCAAT_pro.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_pro where SerialNoKey_MST_eCAAT_pro.Mother_Board =@Mother_Board and SerialNoKey_MST_eCAAT_pro.MAC_Address = @MAC_Address and SerialNoKey_MST_eCAAT_pro.Surrender_Status = 0 and SerialNoKey_MST_eCAAT_pro.Archive_Status = 0 and SerialNoKey_MST_eCAAT_pro.Activation_code = @Activation_Code union all select 'Auto eCAATPro' as [Product],SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate_pro where SerialNoKey_MST_eCTemplate_pro.Mother_Board =@Mother_Board and SerialNoKey_MST_eCTemplate_pro.MAC_Address = @MAC_Address and SerialNoKey_MST_eCTemplate_pro.Surrender_Status = 0 and SerialNoKey_MST_eCTemplate_pro.Archive_Status = 0 and SerialNoKey_MST_eCTemplate_pro.Activation_code = @Activation_Code and DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) > DATEADD(minute,@Add_Minutes,GETDATE()) union all select 'Auto S-CAAT' as [Product],SerialNoKey_MST_SCTemplate.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_SCTemplate where SerialNoKey_MST_SCTemplate.Mother_Board =@Mother_Board and SerialNoKey_MST_SCTemplate.MAC_Address = @MAC_Address and SerialNoKey_MST_SCTemplate.Surrender_Status = 0 and SerialNoKey_MST_SCTemplate.Archive_Status = 0 and SerialNoKey_MST_SCTemplate.Activation_code = @Activation_Code and DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) > DATEADD(minute,@Add_Minutes,GETDATE())"
        Else
            ' Same UNION without the Activation_code filter, so any user on matching hardware sees
            ' every active license for that motherboard and MAC pair.
            Multiple_Modules_license = "select 'eCAAT' as [Product],SerialNoKey_MST_eCAAT.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT where SerialNoKey_MST_eCAAT.Mother_Board =@Mother_Board and SerialNoKey_MST_eCAAT.MAC_Address = @MAC_Address and SerialNoKey_MST_eCAAT.Surrender_Status = 0 and SerialNoKey_MST_eCAAT.Archive_Status = 0 and DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) > DATEADD(minute,@Add_Minutes,GETDATE()) union all select 'Auto eCAAT' as [Product],SerialNoKey_MST_eCTemplate.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate where SerialNoKey_MST_eCTemplate.Mother_Board =@Mother_Board and SerialNoKey_MST_eCTemplate.MAC_Address = @MAC_Address and SerialNoKey_MST_eCTemplate.Surrender_Status = 0 and SerialNoKey_MST_eCTemplate.Archive_Status = 0 and DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) > DATEADD(minute,@Add_Minutes,GETDATE()) union all select 'sCAAT' as [Product],SerialNoKey_MST_sCAAT.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_sCAAT where SerialNoKey_MST_sCAAT.Mother_Board =@Mother_Board and SerialNoKey_MST_sCAAT.MAC_Address = @MAC_Address and SerialNoKey_MST_sCAAT.Surrender_Status = 0 and SerialNoKey_MST_sCAAT.Archive_Status = 0 and DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) > DATEADD(minute,@Add_Minutes,GETDATE()) union all select 'eCAAT_Pro' as [Product],SerialNoKey_MST_eCAAT_pro.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_pro where SerialNoKey_MST_eCAAT_pro.Mother_Board =@Mother_Board and SerialNoKey_MST_eCAAT_pro.MAC_Address = @MAC_Address and SerialNoKey_MST_eCAAT_pro.Surrender_Status = 0 and SerialNoKey_MST_eCAAT_pro.Archive_Status = 0 union all select 'Auto eCAATPro' as [Product],SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate_pro where SerialNoKey_MST_eCTemplate_pro.Mother_Board =@Mother_Board and SerialNoKey_MST_eCTemplate_pro.MAC_Address = @MAC_Address and SerialNoKey_MST_eCTemplate_pro.Surrender_Status = 0 and SerialNoKey_MST_eCTemplate_pro.Archive_Status = 0 and DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) > DATEADD(minute,@Add_Minutes,GETDATE()) union all select 'Auto S-CAAT' as [Product],SerialNoKey_MST_SCTemplate.Generated_SerialNo,datediff (d, DATEADD(minute,@Add_Minutes,GETDATE()),DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_SCTemplate where SerialNoKey_MST_SCTemplate.Mother_Board =@Mother_Board and SerialNoKey_MST_SCTemplate.MAC_Address = @MAC_Address and SerialNoKey_MST_SCTemplate.Surrender_Status = 0 and SerialNoKey_MST_SCTemplate.Archive_Status = 0 and DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) > DATEADD(minute,@Add_Minutes,GETDATE())"
        End If

        Using Activate_connection As New SqlConnection(CRM_Connection_String)
            Activate_connection.Open()

            Using Activate_Command As New SqlCommand(Multiple_Modules_license, Activate_connection)
                ' Time_2_add_For_server shifts the database's GETDATE() by this many minutes. The
                ' same shifted time feeds both the expiry test and the day count, so the two stay
                ' consistent.
                Activate_Command.Parameters.AddWithValue("@Add_Minutes", Time_2_add_For_server)
                ' The hardware IDs are trimmed before binding because the query compares them with
                ' = against stored values, and stray whitespace would make the match fail.
                Activate_Command.Parameters.AddWithValue("@Mother_Board", cHardware.GetMotherBoardID.Trim.ToString)
                Activate_Command.Parameters.AddWithValue("@MAC_Address", cHardware.GetMACAddress.Trim.ToString)
                Activate_Command.Parameters.AddWithValue("@Activation_Code", CURRUSER)
                ' Column 0 is the product label and column 2 the days left; the serial in column 1
                ' is not read here.
                Dim Activate_DataReader As SqlDataReader = Activate_Command.ExecuteReader()

                Do While (Activate_DataReader.Read())
                    ' Product labels are stored as strings, so the loop below compares them with
                    ' ToString.
                    Modules_Active.Add(Activate_DataReader(0).ToString)

                    Daysled_as_List.Add(Activate_DataReader(2).ToString)

                Loop

                Activate_DataReader.Close()
            End Using
            Activate_connection.Close()
        End Using

        ' Nothing changes on the form when no row comes back. Otherwise each row updates at most
        ' one checkbox.
        If Modules_Active.Count > 0 Then
            For i As Integer = 0 To Modules_Active.Count - 1
                ' Mode 1 only has demo checkboxes for eCAAT and Auto eCAAT. Every other label
                ' falls through without touching the form.
                If Check_for_Demo_Paid_License = 1 Then
                    If Modules_Active(i).ToString = "eCAAT" Then
                        Chk_Demo_eCAAT.Checked = False
                        ' With 20 days left the text reads "eCAAT - already active (20 days
                        ' Left)". Unchecking keeps the user from activating the same product
                        ' again.
                        Chk_Demo_eCAAT.Text = "eCAAT - already active (" & Daysled_as_List(i) & " days Left)"
                    ElseIf Modules_Active(i).ToString = "T-CAAT" Then

                    ElseIf Modules_Active(i).ToString = "Auto eCAAT" Then
                        Chk_Demo_eC_Template.Checked = False
                        Chk_Demo_eC_Template.Text = "Auto eCAAT - already active  (" & Daysled_as_List(i) & " days Left)"
                    ElseIf Modules_Active(i).ToString = "eCAATBI" Then
                    ElseIf Modules_Active(i).ToString = "eCAATTS" Then
                    ElseIf Modules_Active(i).ToString = "Auto T-CAAT" Then
                    End If
                ElseIf Check_for_Demo_Paid_License = 2 Then
                    ' Mode 2 updates the paid checkboxes. Only the six labels the query can
                    ' produce reach branches with bodies; the remaining ElseIf branches are empty.
                    If Modules_Active(i).ToString = "eCAAT" Then
                        Chk_Activate_eCAAT.Checked = False
                        Chk_Activate_eCAAT.Text = "eCAAT - already active (" & Daysled_as_List(i) & " days Left)"
                    ElseIf Modules_Active(i).ToString = "T-CAAT" Then
                    ElseIf Modules_Active(i).ToString = "Auto eCAAT" Then
                        Chk_Activate_eCTemplates.Checked = False
                        Chk_Activate_eCTemplates.Text = "Auto eCAAT - already active  (" & Daysled_as_List(i) & " days Left)"
                    ElseIf Modules_Active(i).ToString = "eCAATBI" Then
                    ElseIf Modules_Active(i).ToString = "eCAATTS" Then
                    ElseIf Modules_Active(i).ToString = "Auto T-CAAT" Then
                    ElseIf Modules_Active(i).ToString = "sCAAT" Then
                        ' The query's label "sCAAT" is shown to the user as "S-CAAT".
                        Chk_Activate_sCAAT.Checked = False
                        Chk_Activate_sCAAT.Text = "S-CAAT - already active (" & Daysled_as_List(i) & " days Left)"
                    ElseIf Modules_Active(i).ToString = "eCAAT_Pro" Then
                        Chk_Activate_eCAAT_Pro.Checked = False
                        Chk_Activate_eCAAT_Pro.Text = "eCAAT Pro - already active (" & Daysled_as_List(i) & " days Left)"
                    ElseIf Modules_Active(i).ToString = "TCAAT_Pro" Then
                    ElseIf Modules_Active(i).ToString = "Auto eCAATPro" Then
                        Chk_Activate_eCTemplatesPro.Checked = False
                        Chk_Activate_eCTemplatesPro.Text = "Auto eCAATPro - already active (" & Daysled_as_List(i) & " days Left)"
                    ElseIf Modules_Active(i).ToString = "Auto T-CAATPro" Then
                    ElseIf Modules_Active(i).ToString = "Auto S-CAAT" Then
                        Chk_Activate_SCTemplate.Checked = False
                        Chk_Activate_SCTemplate.Text = "Auto S-CAAT - already active (" & Daysled_as_List(i) & " days Left)"
                    ElseIf Modules_Active(i).ToString = "GST-CAAT" Then
                    End If
                End If
            Next
            ' Shown whenever at least one license row was found, whatever the value of
            ' Check_for_Demo_Paid_License.
            Btn_Previous_Attached_SerialNumber.Visible = True
        End If

    End Sub
#End Region

#Region "For checking for Single or Multiple License"


    ''' <summary>
    ''' Enables or disables the activation controls as the serial text changes, with separate rules
    ''' for online and offline activation.
    ''' </summary>
    Private Sub Txt_16DigitSerialNumber_TextChanged(sender As Object, e As EventArgs) Handles Txt_16DigitSerialNumber.TextChanged
        If Radio_Online.Checked = True Then
            ' In VB, comparing a String to Nothing also succeeds for an empty string, so clearing
            ' the box takes this branch.
            If Txt_16DigitSerialNumber.Text = Nothing Then
                CmdGetACtivationCode.Enabled = False
                Btn_Next.Enabled = False
                ' TabPages(3) is the fourth tab, so the control must have at least four pages or
                ' this throws.
                TabControl1.TabPages(3).Enabled = False
            ElseIf Txt_16DigitSerialNumber.Text = txt_Verified_SerialNumber.Text Then
                CmdGetACtivationCode.Enabled = False
                Btn_Next.Enabled = True
                TabControl1.TabPages(3).Enabled = True
            ElseIf Len(Txt_16DigitSerialNumber.Text) = 19 Then
                Find_serial_Key_is_with_single_or_Multiple_License(Txt_16DigitSerialNumber.Text)
                ' The flag is set inside the lookup just above, so it must be read after that call
                ' returns.
                If One_License_with_Multiple_User = True Then
                    Cbo_Multiple_License_list.Visible = True
                Else
                    Cbo_Multiple_License_list.Visible = False
                End If
            Else
                CmdGetACtivationCode.Enabled = False
                Btn_Next.Enabled = False
                TabControl1.TabPages(3).Enabled = False
            End If
        ElseIf Radio_Offline.Checked = True Then
            ' In offline mode every branch leaves Btn_Offline_Activate disabled, so typing alone
            ' never enables it.
            If Txt_16DigitSerialNumber.Text = Nothing Then
                Btn_Offline_Activate.Enabled = False
            ElseIf Txt_16DigitSerialNumber.Text = txt_Verified_SerialNumber.Text Then
                Btn_Offline_Activate.Enabled = False
            Else
                Btn_Offline_Activate.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up unactivated serials that begin with SKey and decides whether any is a multi-user
    ''' variant, marked by "@". It stores the activation and server dates in shared fields and lists
    ''' the variants in the combo. The return value is not used by the caller in this file.
    ''' </summary>
    Private Function Find_serial_Key_is_with_single_or_Multiple_License(ByVal SKey As String) As String
        Dim victor As String
        ' Reset on each call so a previously typed multi-user serial does not leave the flag set.
        One_License_with_Multiple_User = False

        ' Cleared up front so the combo lists only the variants of the current key.
        Cbo_Multiple_License_list.Items.Clear()

        Dim con_str As String = CRM_Connection_String
        Dim Query_command As String = Nothing
        Dim datareader As SqlDataReader
        Dim serialNumber_Array As New ArrayList

        ' The key is used as a LIKE prefix. Typing K matches stored "K" and "K@2" when both are
        ' unactivated and unarchived. Any % or _ in the key acts as a wildcard.
        Query_command = "select Generated_serialNo from SerialNoKey_MST_New_Logic where Generated_serialNo like @SKey + '%' and Activation_Status = 0 and archive_status = 0 "

        Using connect As New SqlConnection(con_str)
            connect.Open()
            Using Cmd As New SqlCommand(Query_command, connect)
                Cmd.Parameters.AddWithValue("@SKey", SKey)
                datareader = Cmd.ExecuteReader()
                Do While (datareader.Read())
                    ' One matching row containing "@" is enough to treat the whole key as
                    ' multi-user.
                    If datareader(0).ToString.Contains("@") Then
                        One_License_with_Multiple_User = True
                    End If
                    serialNumber_Array.Add(datareader(0))
                Loop
                datareader.Close()
            End Using
            If One_License_with_Multiple_User = True Then
                ' MIN without GROUP BY always returns one row, even when nothing matches. Its
                ' first column is NULL when no matching row has an activated_date, and the shifted
                ' server time is then used as the activation date. This query has no status
                ' filters, so already-activated variants count toward the earliest date.
                Query_command = "select min(activated_date),DATEADD(minute,@Add_Minutes,GETDATE())  from SerialNoKey_MST_New_Logic where Generated_serialNo like @SKey + '%' "
                Using Cmd As New SqlCommand(Query_command, connect)
                    Cmd.Parameters.AddWithValue("@Add_Minutes", Time_2_add_For_server)
                    Cmd.Parameters.AddWithValue("@SKey", SKey)
                    datareader = Cmd.ExecuteReader()
                    Do While (datareader.Read())
                        If IsDBNull(datareader(0)) = False Then
                            My_activated_date = datareader(0)
                        Else
                            My_activated_date = datareader(1)
                        End If
                        ' Always the shifted server time, stored for later comparison with
                        ' My_activated_date.
                        Multiple_User_Server_Date = datareader(1)
                    Loop
                    datareader.Close()
                End Using
            Else
                ' Without '%' the LIKE matches only the exact key. Both fields receive the shifted
                ' server time from the last returned row. If no row matches, both keep their
                ' previous values.
                Query_command = "select DATEADD(minute,@Add_Minutes,GETDATE())  from SerialNoKey_MST_New_Logic where Generated_serialNo like @SKey "
                Using Cmd As New SqlCommand(Query_command, connect)
                    Cmd.Parameters.AddWithValue("@Add_Minutes", Time_2_add_For_server)
                    Cmd.Parameters.AddWithValue("@SKey", SKey)
                    datareader = Cmd.ExecuteReader()
                    Do While (datareader.Read())
                        If IsDBNull(datareader(0)) = False Then
                            My_activated_date = datareader(0)
                        Else
                            My_activated_date = datareader(0)
                        End If
                        Multiple_User_Server_Date = datareader(0)
                    Loop
                    datareader.Close()
                End Using
            End If
            ' Each combo entry is "@" plus the text after the first "@". For example, "K@2"
            ' becomes "@2", and any text after a second "@" is dropped.
            For i As Integer = 0 To serialNumber_Array.Count - 1
                If serialNumber_Array(i).ToString.Contains("@") Then
                    Dim serialNumber_customer_check() As String = serialNumber_Array(i).ToString.Split("@"c)
                    Cbo_Multiple_License_list.Items.Add("@" & serialNumber_customer_check(1).ToString)
                End If
            Next
            ' Selecting index 0 throws when the combo is empty, as for a single-user key. The
            ' empty Catch lets that case pass silently.
            Try
                Cbo_Multiple_License_list.SelectedIndex = 0
            Catch ex As Exception

            End Try
            connect.Close()
        End Using
        Return victor
    End Function

    ''' <summary>
    ''' Switches the form to new registration: a second password box appears, emptied, for
    ''' confirmation.
    ''' </summary>
    Private Sub Rb_New_Registration_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_New_Registration.CheckedChanged
        If Rb_New_Registration.Checked = True Then
            Btn_Forgot_Password.Visible = False
            lbl_Email_ID.Text = "Enter Email ID :"
            Lbl_Password.Text = "Enter Password :"
            ' "&&" shows a literal ampersand, since a single & marks a mnemonic key in WinForms
            ' text.
            Btn_Activate.Text = "Register && Activate"
            Lbl_Reenter_Pwd.Visible = True
            txt_Reenter_Reg_Password.Text = Nothing
            txt_Reenter_Reg_Password.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Switches the form to sign-in with an existing registration, hiding and clearing the
    ''' confirmation box.
    ''' </summary>
    Private Sub Rb_Existing_Registration_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Existing_Registration.CheckedChanged
        If Rb_Existing_Registration.Checked = True Then
            Btn_Forgot_Password.Visible = True
            lbl_Email_ID.Text = "Enter Registered Email ID :"
            ' Reg_CustID must not be Nothing here, or Contains throws. An ID containing "WADA"
            ' asks the user to set a password instead of entering a registered one.
            If Reg_CustID.Contains("WADA") Then
                Lbl_Password.Text = "Enter Password to set:"
            Else
                Lbl_Password.Text = "Enter Registered Password :"
            End If

            Btn_Activate.Text = "Validate && Activate"
            Lbl_Reenter_Pwd.Visible = False
            txt_Reenter_Reg_Password.Text = Nothing
            txt_Reenter_Reg_Password.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Blocks the space key in the email box by suppressing the key press. Text pasted with spaces
    ''' is not affected, since only key presses pass through here.
    ''' </summary>
    Private Sub Txt_EmailID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_EmailID.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Space Then
            e.SuppressKeyPress = True
        End If
    End Sub
#End Region

End Class
End Namespace
