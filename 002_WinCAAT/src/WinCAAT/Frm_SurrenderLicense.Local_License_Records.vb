' Handles the local license records when a module license is surrendered or activated, keeping the
' Access tree database and the registry in step. On surrender, one routine deletes the module's
' rows and copies the registry WPPS value into the JAVA table, and others blank the module's
' values under Software\MicrosoftWave2XL and rewrite the encrypted WPPS and END registry values.
' Activation of the Java_e module reads the serial's dates from the SQL server and checks expiry
' and the local date against server time. It then writes the same encrypted hardware and license
' values to the registry and to the Java_e table before calling further update routines. The form
' also toggles password masking and emails a password reset link. Several methods swallow all
' exceptions, so a failed step silently skips the steps after it.
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WinCAAT.Activation_Global_Variables
Imports WINCER_PF

Namespace WinCAAT
Partial Public Class Frm_SurrenderLicense
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' TableName is put into the SQL text inside brackets, so it must be a plain table name, while
    ''' the four key values are bound as parameters. Only rows matching all four keys are deleted.
    ''' </summary>
    Private Sub Delete_Treedb_Details_On_surrender(TableName As String, Yahoo As String, Comp_ID As String, FUID As String, RFID As String)
        Try
            Using acntConn = New OleDbConnection(GetConnectionStringTree)
                acntConn.Open()
                Dim Query As String = Nothing
                Query = "Delete from [" & TableName & "]  where [Yahoo] = ? and [CompID] = ? and [FUID] = ? and [RFID] = ? "
                Using comm As New OleDbCommand(Query)
                    With comm
                        .Connection = acntConn
                        ' OleDb binds ? markers by position and ignores the names, so the
                        ' AddWithValue order must match the order of the ? markers. Null arguments
                        ' are sent as empty strings.
                        .Parameters.AddWithValue("@Yahoo", If(Yahoo, ""))
                        .Parameters.AddWithValue("@CompID", If(Comp_ID, ""))
                        .Parameters.AddWithValue("@FUID", If(FUID, ""))
                        .Parameters.AddWithValue("@RFID", If(RFID, ""))
                        .ExecuteNonQuery()
                    End With
                End Using
                Dim Final_WPPS As String = Nothing
                Dim rkWpps1 As RegistryKey
                ' Only 0 (CurrentUser) and 1 (LocalMachine) open a key. Any other value leaves
                ' rkWpps1 as Nothing, so GetValue throws and the outer Catch ends the method after
                ' the delete has already run.
                If Type_of_user = 0 Then
                    rkWpps1 = Registry.CurrentUser.OpenSubKey("Software\" & kstrRegSubKeyName, True)
                ElseIf Type_of_user = 1 Then
                    rkWpps1 = Registry.LocalMachine.OpenSubKey("Software\" & kstrRegSubKeyName, True)
                End If
                ' The stored WPPS value is read as is, with "0" when it is absent, and written
                ' unchanged into JAVA.
                Final_WPPS = rkWpps1.GetValue("WPPS", "0")
                rkWpps1.Close()
                Query = Nothing
                ' The update matches on CompID and FUID only, so every JAVA row for that pair
                ' receives the same WPPS, whatever its Yahoo or RFID.
                Query = "Update [JAVA] set [WPPS] = ? where [CompID] = ? and [FUID] = ? "
                Using comm As New OleDbCommand(Query)
                    With comm
                        .Connection = acntConn
                        .Parameters.AddWithValue("@WPPS", If(Final_WPPS, ""))
                        .Parameters.AddWithValue("@CompID", If(Comp_ID, ""))
                        .Parameters.AddWithValue("@FUID", If(FUID, ""))
                        .ExecuteNonQuery()
                    End With
                End Using
                acntConn.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Blanks the userid, Digit16 and DPID values for the module key name passed in. Any name not
    ''' listed below changes nothing, and only the second OpenSubKey result in each branch is used.
    ''' </summary>
    Private Sub Update_MicrosoftWave2xl(Registry_Deleted As String)
        Dim Microsoftwave2xl_registry As RegistryKey
        Try
            If Type_of_user = 0 Then
                Microsoftwave2xl_registry = Registry.CurrentUser.OpenSubKey("Software", True)
                Microsoftwave2xl_registry = Registry.CurrentUser.OpenSubKey("Software\MicrosoftWave2XL", True)
            ElseIf Type_of_user = 1 Then
                Microsoftwave2xl_registry = Registry.LocalMachine.OpenSubKey("Software", True)
                Microsoftwave2xl_registry = Registry.LocalMachine.OpenSubKey("Software\MicrosoftWave2XL", True)
            End If

            If Registry_Deleted = "Java_e" Then
                Microsoftwave2xl_registry.SetValue("euserid", "")
                Microsoftwave2xl_registry.SetValue("eDigit16", "")
                Microsoftwave2xl_registry.SetValue("eDPID", "")
            ElseIf Registry_Deleted = "Java_T" Then
                Microsoftwave2xl_registry.SetValue("Tuserid", "")
                Microsoftwave2xl_registry.SetValue("TDigit16", "")
                Microsoftwave2xl_registry.SetValue("TDPID", "")
            ElseIf Registry_Deleted = "Java_CE" Then
                Microsoftwave2xl_registry.SetValue("CEuserid", "")
                Microsoftwave2xl_registry.SetValue("CEDigit16", "")
                Microsoftwave2xl_registry.SetValue("CEDPID", "")
            ElseIf Registry_Deleted = "Java_IB" Then
                Microsoftwave2xl_registry.SetValue("IBuserid", "")
                Microsoftwave2xl_registry.SetValue("IBDigit16", "")
                Microsoftwave2xl_registry.SetValue("IBDPID", "")
            ElseIf Registry_Deleted = "Java_ST" Then
                Microsoftwave2xl_registry.SetValue("STuserid", "")
                Microsoftwave2xl_registry.SetValue("STDigit16", "")
                Microsoftwave2xl_registry.SetValue("STDPID", "")
            ElseIf Registry_Deleted = "Java_CT" Then
                Microsoftwave2xl_registry.SetValue("TCuserid", "")
                Microsoftwave2xl_registry.SetValue("TCDigit16", "")
                Microsoftwave2xl_registry.SetValue("TCDPID", "")
            End If
            Microsoftwave2xl_registry.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The parameter is untyped, so it arrives as Object. WPPS is always written to CurrentUser
    ''' here, whatever Type_of_user holds.
    ''' </summary>
    Private Sub Update_WPPS_in_Currentuser(Final_WPPS_after_Surrendering)
        Try
            Dim rkWpps = Registry.CurrentUser.OpenSubKey("Software\" & kstrRegSubKeyName, True)
            rkWpps.SetValue("WPPS", EncryptJustMeBoth(gWinPwd, Final_WPPS_after_Surrendering))
            ' The inner Try keeps a failure in the END rewrite from skipping rkWpps.Close.
            Try
                Change_END_Value_After_Activation_Functions()
            Catch ex As Exception
            End Try
            rkWpps.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Both END and WPPS decrypt to text of the form prefix@flag,flag,... and the rewrite keeps a
    ''' module flag True only when both lists have it True. Example: END flags True,True,True and
    ''' WPPS flags True,False,True give True at position 0 and False at position 1. Only positions
    ''' 0, 2, 6, 7, 9 and 11 are tested, so every other position is written False.
    ''' </summary>
    Private Sub Change_END_Value_After_Activation_Functions()
        Dim result As String = Nothing
        Dim WPPS_Result As String = Nothing
        Dim Current_user_reg As Microsoft.Win32.RegistryKey
        ' The key path is fixed to Software\WinCAAT\Java under CurrentUser. If the key is missing,
        ' Current_user_reg is Nothing, both reads fail into their Catch blocks and result stays
        ' Nothing.
        Current_user_reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WinCAAT\" & "Java", True)
        Try
            ' A missing END value comes back as 0, which becomes the string "0".
            result = Current_user_reg.GetValue("END", 0)
        Catch ex As Exception

        End Try

        Try
            WPPS_Result = Current_user_reg.GetValue("WPPS", 0)
        Catch ex As Exception

        End Try
        Try
            ' VB treats Nothing as an empty string in this comparison, so the rewrite is skipped
            ' only when END was never read or is empty. "0" still enters the branch.
            If result <> Nothing Then
                Dim M_oldPurchasedModules As String
                Dim My_Module_array() As String
                Try
                    result = DecryprJustMeBoth_Global(gWinPwd, result)
                    Dim result_split As String() = result.Split("@")
                    M_oldPurchasedModules = result_split(1).ToString
                    My_Module_array = M_oldPurchasedModules.Split(",")
                Catch ex As Exception
                    ' An END value that will not decrypt, or that has no part after "@", is
                    ' removed and the method stops there.
                    Current_user_reg.DeleteValue("END")
                    Exit Sub
                End Try

                ' A WPPS parse failure is swallowed here. The array then stays Nothing, so
                ' indexing it below throws and the outer Catch deletes END.
                Dim WPPS_My_Module_array() As String
                Try
                    WPPS_Result = DecryprJustMeBoth_Global(gWinPwd, WPPS_Result)
                    Dim WPPS_result_split As String() = WPPS_Result.Split("@")
                    WPPS_Result = WPPS_result_split(1).ToString
                    WPPS_My_Module_array = WPPS_Result.Split(",")
                Catch ex As Exception
                End Try

                Dim MyModule_eCAAT As Boolean = False
                Dim MyModule_eCAATCE As Boolean = False
                Dim MyModule_eCAAT_FM As Boolean = False
                Dim MyModule_eCLS As Boolean = False
                Dim MyModule_XL_TO_XML As Boolean = False
                Dim MyModule_eCENSOR As Boolean = False
                Dim MyModule_ITBOARD As Boolean = False
                Dim MyModule_EVALUVATION As Boolean = False
                Dim MyModule_CSS As Boolean = False
                Dim MyModule_ATB As Boolean = False
                Dim MyModule_JADE As Boolean = False
                Dim MyModule_JACK As Boolean = False
                Dim MyModule_JCST As Boolean = False

                Dim new_MyModules As String = Nothing

                ' Each list must have at least 12 elements. A shorter array throws here and the
                ' outer Catch deletes END.
                If WPPS_My_Module_array(0) = True Then
                    If My_Module_array(0) = True Then
                        MyModule_eCAAT = True
                    End If
                End If

                If WPPS_My_Module_array(2) = True Then
                    If My_Module_array(2) = True Then
                        MyModule_eCAAT_FM = True
                    End If
                End If


                If WPPS_My_Module_array(6) = True Then
                    If My_Module_array(6) = True Then
                        MyModule_ITBOARD = True
                    End If
                End If

                If WPPS_My_Module_array(7) = True Then
                    If My_Module_array(7) = True Then
                        MyModule_EVALUVATION = True
                    End If
                End If

                If WPPS_My_Module_array(9) = True Then
                    If My_Module_array(9) = True Then
                        MyModule_ATB = True
                    End If
                End If
                If WPPS_My_Module_array(11) = True Then
                    If My_Module_array(11) = True Then
                        MyModule_JACK = True
                    End If
                End If
                ' Concatenating a Boolean yields "True" or "False", so the new list always has 13
                ' comma-separated positions in this fixed order.
                new_MyModules = MyModule_eCAAT & "," & MyModule_eCAATCE & "," & MyModule_eCAAT_FM & "," & MyModule_eCENSOR & "," & MyModule_eCLS & "," & MyModule_XL_TO_XML & "," & MyModule_ITBOARD & "," & MyModule_EVALUVATION & "," & MyModule_CSS & "," & MyModule_ATB & "," & MyModule_JADE & "," & MyModule_JACK & "," & MyModule_JCST
                'Update all my modules in new array except Surrendering module
                Dim New_Mymodule_expiry As String
                ' The MAC address plus "@" keeps the prefix@list shape that the parsing above
                ' expects, with the list at index 1 after the split.
                New_Mymodule_expiry = cHardware.GetMACAddress.Trim.ToString & "@" & new_MyModules
                New_Mymodule_expiry = EncryptJustMeBoth_Global(gWinPwd, New_Mymodule_expiry)
                Current_user_reg.SetValue("END", New_Mymodule_expiry)

                Current_user_reg.Close()
            End If

        Catch ex As Exception
            'unable to decrypt. So deleted.
            Current_user_reg.DeleteValue("END")

        End Try

    End Sub
    ''' <summary>
    ''' A Nothing PasswordChar means no masking character. UseSystemPasswordChar must be set to
    ''' False too, because while it is True it masks the text regardless of PasswordChar.
    ''' </summary>
    Private Sub Chk_Show_Hide_password_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Show_Hide_password.CheckedChanged

        If Me.Chk_Show_Hide_password.CheckState = CheckState.Checked Then
            Me.Txt_Password.PasswordChar = Nothing
            Me.Txt_Password.UseSystemPasswordChar = False
            Me.Chk_Show_Hide_password.Text = "Hide Password"
        Else
            Me.Txt_Password.PasswordChar = "*"
            Me.Txt_Password.UseSystemPasswordChar = True
            Me.Chk_Show_Hide_password.Text = "Show Password"
        End If
    End Sub
    ''' <summary>
    ''' The checks run in order: empty, bad format, then a mismatch with Reg_EmailID. Each failure
    ''' shows a message and sends nothing.
    ''' </summary>
    Private Sub Btn_Forgot_Password_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Btn_Forgot_Password.LinkClicked
        If Txt_EmailID.Text = Nothing Then
            MessageBox.Show("Please enter email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Not Validate_EmailID_Format(Txt_EmailID.Text) Then
            MessageBox.Show("Please enter Valid email id format", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Reg_EmailID <> Txt_EmailID.Text Then
            MessageBox.Show("Please enter registered email id", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' IsAvailable reports only whether any network connection exists, not whether the
            ' licensing site is reachable.
            Dim IsOnline As Boolean = My.Computer.Network.IsAvailable
            If IsOnline = True Then
                processThread.Show("Sending password reset link to your registered email address. Please wait...")
                Try
                    Dim MyPresentdate As MyPresentdate
                    MyPresentdate.Day = Now.Day
                    MyPresentdate.Month = Now.Month
                    MyPresentdate.Year = Now.Year
                    Dim OFID As String = Nothing
                    ' The date is built as month/day/year, encrypted here, and then encrypted a
                    ' second time when it is appended to Value.
                    OFID = MyPresentdate.Month & "/" & MyPresentdate.Day & "/" & MyPresentdate.Year
                    OFID = EncryptJustMeBoth(gWinPwd, OFID)
                    ' The reset parameter joins serial number, email and the encrypted date with
                    ' "~" and is appended to the link unencoded.
                    Dim Value As String = Txt_16DigitSerialNumber.Text & "~" & Txt_EmailID.Text
                    Value = Value & "~" & EncryptJustMeBoth(gWinPwd, OFID)
                    Dim website As String = "https://licensing.example/Index_Pages/forgot_Password_Validation.aspx?Reset="
                    website = website & Value
                    Dim email_Send_Status As Boolean = Mail_Sending_for_Forgot_Password(Txt_EmailID.Text, website, Txt_16DigitSerialNumber.Text)
                    If email_Send_Status = True Then
                        ' The password status is updated only after the mail reports success, and
                        ' the form then closes.
                        Update_Password_Status_In_SerialKeyMaster_Table(Txt_EmailID.Text, Global_serialNumber)
                        EndProgressBar()
                        MessageBox.Show("Password reset link sent to your registered email address. In case you have not received the link, please check your Spam folder.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Close()
                    Else
                        EndProgressBar()
                        MessageBox.Show("Password reset link not sent.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Catch ex As Exception
                    EndProgressBar()
                End Try

            Else
                MessageBox.Show("Please check your internet connection!", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
    End Sub
    Private Sub Btn_ActivateSurrender_Click(sender As Object, e As EventArgs) Handles Btn_ActivateSurrender.Click
        Exit Sub
    End Sub
    ''' <summary>
    ''' Activates the Java_e module for the entered serial number. It checks server-side dates, then
    ''' stores encrypted hardware IDs and license data in both the registry and the tree database.
    ''' </summary>
    Private Sub Activate_Particular_Module_eCAAT()
        Dim Sql_Generated_dATE As Date
        Dim Yahoo As String = Nothing
        Dim UUID As String = Nothing
        Dim Generated_SerialNo As String = Nothing
        Dim licence_time As String = Nothing
        Dim Licence_Expiry_Date As Date
        Dim Giventime As Date
        Dim License_diff_since_count As String = Nothing
        Dim sSql As String
        ' The query returns the generated date, the numeric key, the day count, the expiry
        ' (generated date plus days), server time shifted by Time_2_add_For_server minutes, and
        ' the day difference. A 30-day license gives an expiry 30 days after the generated date
        ' and a [Diff date] of 30.
        sSql = "select SerialNoKey_MST_eCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT.No_of_Days_License " &
             ",DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()), datediff (d, SerialNoKey_MST_eCAAT.Activation_GeneratedDate,DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)) as [Diff date] " &
             "from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_eCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo " &
             "where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        Using acntConn As New SqlConnection(CRM_Connection_String)
            acntConn.Open()
            Using comm As New SqlCommand(sSql, acntConn)
                comm.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)

                Dim reader As SqlDataReader
                reader = comm.ExecuteReader()
                ' If several rows match, the last one wins. If none match, every date stays at
                ' Date.MinValue, so the expiry test fails and the system date message is shown
                ' instead.
                While reader.Read()
                    Sql_Generated_dATE = reader(0)
                    ' The numeric key column goes into Yahoo and the day count into UUID.
                    Yahoo = reader(1)
                    UUID = reader(2)
                    Licence_Expiry_Date = reader(3)
                    Giventime = reader(4)
                    License_diff_since_count = reader(5)
                End While
                reader.Close()

            End Using
            acntConn.Close()
        End Using
        ' Expiry is judged against server time, not the local clock. Activation then also requires
        ' the local date to equal the server date, at day granularity only.
        If Giventime.Date > Licence_Expiry_Date.Date Then
            MessageBox.Show("License Expired for Specified Serial Number. Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Now.Date <> Giventime.Date Then
            MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            Dim mainKey As Microsoft.Win32.RegistryKey
            Dim CompID, FUID, RFID As String
            Dim Digit16, MainSID As String
            Dim OFID As CurrentDate
            Digit16 = Nothing
            MainSID = Nothing
            ' This key is always created under LocalMachine, whatever Type_of_user holds.
            ' CreateSubKey opens the key if it already exists.
            Dim subkeyName = "MicrosoftWave3XL\" & "Java_e"
            mainKey = Registry.LocalMachine.OpenSubKey("Software", True)
            mainKey = mainKey.CreateSubKey(subkeyName)
            Try
                ' A hardware ID that cannot be read is stored as a single space, so the registry
                ' value and the table column are never left empty.
                CompID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
            Catch ex As Exception
                CompID = " "
            End Try
            mainKey.SetValue("CompID", CompID)
            Try
                FUID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString)
            Catch ex As Exception
                FUID = " "
            End Try
            mainKey.SetValue("FUID", FUID)
            Try
                RFID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
            Catch ex As Exception
                RFID = " "
            End Try
            mainKey.SetValue("RFID", RFID)
            ' Day, month and year of the server's generated date are each encrypted separately and
            ' stored as OFID, MFID and YFID. A failure here skips those registry writes, but the
            ' insert below still uses whatever OFID holds.
            Try
                OFID.Day = Sql_Generated_dATE.Day
                OFID.Month = Sql_Generated_dATE.Month
                OFID.Year = Sql_Generated_dATE.Year
                OFID.Day = EncryptJustMeBoth(gWinPwd, OFID.Day)
                OFID.Month = EncryptJustMeBoth(gWinPwd, OFID.Month)
                OFID.Year = EncryptJustMeBoth(gWinPwd, OFID.Year)
                mainKey.SetValue("OFID", OFID.Day)
                mainKey.SetValue("MFID", OFID.Month)
                mainKey.SetValue("YFID", OFID.Year)
            Catch ex As Exception
            End Try
            ' The encrypted Yahoo, UUID, Digit16, MainSID and KLID values written to the registry
            ' are the same ones inserted into Java_e below, so the two copies match.
            Yahoo = EncryptJustMeBoth(gWinPwd, Yahoo)
            mainKey.SetValue("Yahoo", Yahoo)
            UUID = EncryptJustMeBoth(gWinPwd, UUID)
            mainKey.SetValue("UUID", UUID)
            Digit16 = EncryptJustMeBoth(gWinPwd, Txt_16DigitSerialNumber.Text)
            mainKey.SetValue("Digit16", Digit16)
            MainSID = EncryptJustMeBoth(gWinPwd, "eCAAT_Active")
            mainKey.SetValue("MAINSID", MainSID)
            License_diff_since_count = EncryptJustMeBoth(gWinPwd, License_diff_since_count)
            mainKey.SetValue("KLID", License_diff_since_count)
            mainKey.Close()
            Dim strCmdText As String = Nothing
            Using acntConn = New OleDbConnection(GetConnectionStringTree)
                acntConn.Open()
                ' The eleven ? markers are bound by position, so the parameter order below must
                ' follow this column list.
                strCmdText = "Insert into [Java_e] ([CompID],[FUID],[RFID],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MainSID]) values (?,?,?,?,?,?,?,?,?,?,?)"
                Using comm As New OleDbCommand(strCmdText)
                    With comm
                        .Connection = acntConn
                        .Parameters.AddWithValue("@CompID", If(CompID, ""))
                        .Parameters.AddWithValue("@FUID", If(FUID, ""))
                        .Parameters.AddWithValue("@RFID", If(RFID, ""))
                        .Parameters.AddWithValue("@OFID", If(OFID.Day, ""))
                        .Parameters.AddWithValue("@MFID", If(OFID.Month, ""))
                        .Parameters.AddWithValue("@YFID", If(OFID.Year, ""))
                        .Parameters.AddWithValue("@Yahoo", If(Yahoo, ""))
                        .Parameters.AddWithValue("@UUID", If(UUID, ""))
                        .Parameters.AddWithValue("@KLID", If(License_diff_since_count, ""))
                        .Parameters.AddWithValue("@Digit16", If(Digit16, ""))
                        .Parameters.AddWithValue("@MainSID", If(MainSID, ""))
                        .ExecuteNonQuery()
                    End With
                End Using
                acntConn.Close()
            End Using

            ' These three calls run only after both the registry and the table have been written.
            ' They receive the encrypted CompID, FUID, RFID and Yahoo values from above, not the
            ' raw ones.
            Check_for_JAVA_Details_In_Treedb_file(CompID, FUID, RFID, Giventime, Txt_ClientName.Text, Yahoo)
            Read_registry_wpps_And_Add_For_Particular_Modules(0, Yahoo)
            Update_Activated_Details_In_server(0)

        End If
    End Sub
End Class
End Namespace
