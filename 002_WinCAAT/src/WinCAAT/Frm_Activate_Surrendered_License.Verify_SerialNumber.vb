' Checks a serial number typed on the surrender-reactivation form against license tables in a SQL
' Server database. It turns the result into product check boxes, "Days Left" labels and the
' email/password step that follows. Find_serial_Key_is_with_single_or_Multiple_License sets
' One_License_with_Multiple_User and fills Cbo_Multiple_License_list with "@suffix" entries,
' testing each candidate with
' Verify_system_configuration_to_Check_multiple_users_with_single_Serial_Key. Verify_SerialNumber
' relies on that flag and combo to build Master_serialNumber, then stores the registration fields
' it reads. Btn_Validate_Click moves the user from the first tab to the second once the
' credentials pass validation.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Management
Imports System.Math
Imports System.Object
Imports System.Security.Cryptography
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the form, reads one joined row for Master_serialNumber, and marks a product as
    ''' re-activatable only when it is surrendered, has days left and is not archived. Every path
    ''' that ends in a message box sets returned_error to False. On success it switches the form
    ''' into credential entry.
    ''' </summary>
    Public Sub Verify_SerialNumber()

        ' Cleared first so that a failed lookup does not leave the previous key in place for later
        ' steps.
        Master_serialNumber = Nothing
        Btn_Previous_Attached_SerialNumber.Visible = False

        Try

            ' Every exit path below ends the progress bar, including both catch handlers, so each
            ' new early exit must do the same.
            Activation_Global_Variables.STartProgressBar()

            ' Blanks all thirteen day labels so figures from an earlier lookup never sit beside a
            ' new result.
            lbl_eCAAT_Days.Text = Nothing
            lbl_TCAAT_Days.Text = Nothing
            lbl_eCTemplate_Days.Text = Nothing
            lbl_TCTemplate_Days.Text = Nothing
            lbl_sCAAT_Days.Text = Nothing
            lbl_eCAATBI_Days.Text = Nothing
            lbl_eCAAT_Pro_Days.Text = Nothing
            lbl_TCAAT_Pro_Days.Text = Nothing
            lbl_eCTemplatePro_Days.Text = Nothing
            lbl_TCTemplatePro_Days.Text = Nothing
            lbl_SCAAT_Template_Days.Text = Nothing
            lbl_eCAATTS_Days.Text = Nothing
            lbl_GSTCAAT_Days.Text = Nothing

            ' Every product box starts disabled; only boxes that pass the eligibility test further
            ' down are re-enabled, so the user cannot tick a product that was not surrendered.
            Chk_eCAAT.Enabled = False
            Chk_TCAAT.Enabled = False
            Chk_ecTemplate.Enabled = False
            Chk_TcTemplate.Enabled = False
            Chk_sCAAT.Enabled = False
            Chk_sCAAT_Template.Enabled = False
            Chk_eCAATBI.Enabled = False
            Chk_eCAATTS.Enabled = False
            Chk_eCAAT_Pro.Enabled = False
            Chk_TCAAT_Pro.Enabled = False
            Chk_ecTemplate_Pro.Enabled = False
            Chk_TcTemplate_Pro.Enabled = False
            Chk_GST_CAAT.Enabled = False

            ' Unchecked as well as disabled, because the later "nothing eligible" test reads
            ' Checked.
            Chk_eCAAT.Checked = False
            Chk_TCAAT.Checked = False
            Chk_ecTemplate.Checked = False
            Chk_TcTemplate.Checked = False
            Chk_sCAAT.Checked = False
            Chk_sCAAT_Template.Checked = False
            Chk_eCAATBI.Checked = False
            Chk_eCAATTS.Checked = False
            Chk_eCAAT_Pro.Checked = False
            Chk_TCAAT_Pro.Checked = False
            Chk_ecTemplate_Pro.Checked = False
            Chk_TcTemplate_Pro.Checked = False
            Chk_GST_CAAT.Checked = False

            lbl_Warning_Msg.Text = Nothing

            Dim myReader As SqlDataReader

            Dim My_Sql_Command As String = Nothing
            Dim data_Found As Boolean = False

            Dim sample1 As String = Nothing
            Dim sample2 As String = Nothing
            Dim sample3 As String = Nothing

            ' The shared-key flag is left by Find_serial_Key_is_with_single_or_Multiple_License.
            ' When it is set, the stored key is the typed 16 digits plus the "@suffix" chosen in
            ' the combo, for example "ABCD...@2".
            If One_License_with_Multiple_User Then

                Master_serialNumber = Txt_16DigitSerialNumber.Text + Cbo_Multiple_License_list.SelectedItem.ToString

            Else

                Master_serialNumber = Txt_16DigitSerialNumber.Text

            End If

            ' Inner joins on SC_No and Generated_SerialNo return a row only when all thirteen
            ' product tables hold a row for this key. Each "date" column is the whole days from
            ' the server clock, shifted by Time_2_add_For_server minutes, to activation date plus
            ' licensed days. Example: activated 300 days ago with 365 licensed days gives 65.
            ' ISNULL turns a missing date into 0, which later counts as not eligible.
            My_Sql_Command = "select SerialNoKey_MST_eCAAT.surrender_status as [eCAAT] ,SerialNoKey_MST_TCAAT.surrender_status as [TCAAT],SerialNoKey_MST_eCTemplate.surrender_status as [eCTemplate], SerialNoKey_MST_eCAAT_BI.surrender_Status as [eCAAT BI],SerialNoKey_MST_eCAAT_TS.Surrender_Status as [eCAAT TS],  ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)),0) as [eCAAT date],  ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate)),0) as [TCAAT date] , ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)),0) as [eCTemplate date] , ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate)),0) as [eCAATBI date] , ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate)),0) as [eCAATTS date],  SerialNoKey_MST_eCAAT.Archive_status as [eCAAT_Archive],SerialNoKey_MST_TCAAT.Archive_status as [TCAAT_Archive],SerialNoKey_MST_eCTemplate.Archive_status as [eCTemplate_Archive], SerialNoKey_MST_eCAAT_BI.Archive_status as [eCAAT_BI_Archive], SerialNoKey_MST_eCAAT_TS.Archive_status as [eCAAT_TS_Archive], SerialNoKey_MST_TCTemplate.surrender_status as [TCTemplate], ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate)),0) as [TCTemplate date],  SerialNoKey_MST_TCTemplate.Archive_status as [TCTemplate_Archive], SerialNoKey_MST_New_Logic.Reg_EmailID,SerialNoKey_MST_New_Logic.Reg_Password,SerialNoKey_MST_New_Logic.Cust_ID,SerialNoKey_MST_New_Logic.Sc_No, SerialNoKey_MST_sCAAT.surrender_status as [sCAAT], ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate)),0) as [sCAAT date],  SerialNoKey_MST_sCAAT.Archive_status as [sCAAT_Archive], SerialNoKey_MST_eCAAT_Pro.surrender_status as [eCAAT_Pro], ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_Pro.No_of_Days_License,SerialNoKey_MST_eCAAT_Pro.Activation_GeneratedDate)),0) as [eCAAT_Pro date],  SerialNoKey_MST_eCAAT_Pro.Archive_status as [eCAAT_Pro_Archive], SerialNoKey_MST_TCAAT_Pro.surrender_status as [TCAAT_Pro], ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate)),0) as [TCAAT_Pro date],  SerialNoKey_MST_TCAAT_Pro.Archive_status as [TCAAT_Pro_Archive], SerialNoKey_MST_eCTemplate_pro.surrender_status as [eCTemplate_Pro], ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate)),0) as [eCTemplate_Pro date],  SerialNoKey_MST_eCTemplate_pro.Archive_status as [eCTemplate_Pro_Archive], SerialNoKey_MST_TCTemplate_pro.surrender_status as [TCTemplate_Pro], ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate)),0) as [TCTemplate_Pro date],  SerialNoKey_MST_TCTemplate_pro.Archive_status as [TCTemplate_Pro_Archive], SerialNoKey_MST_SCTemplate.surrender_status as [SCTemplate_Pro], ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate)),0) as [SCTemplate_Pro date],  SerialNoKey_MST_SCTemplate.Archive_status as [SCTemplate_Pro_Archive], SerialNoKey_MST_GMS.surrender_status as [GSTCAAT], ISNULL (datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate)),0) as [GSTCAAT date],  SerialNoKey_MST_GMS.Archive_status as [GSTCAAT_Archive] from SerialNoKey_MST_New_Logic join SerialNoKey_MST_eCAAT on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_eCAAT.Generated_SerialNo join SerialNoKey_MST_TCAAT on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_TCAAT.Generated_SerialNo join SerialNoKey_MST_eCTemplate on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_eCTemplate.Generated_SerialNo join SerialNoKey_MST_eCAAT_BI on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_eCAAT_BI.Generated_SerialNo join SerialNoKey_MST_eCAAT_TS on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_eCAAT_TS.Generated_SerialNo join SerialNoKey_MST_TCTemplate on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_TCTemplate.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_TCTemplate.Generated_SerialNo join SerialNoKey_MST_sCAAT on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_sCAAT.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_sCAAT.Generated_SerialNo join SerialNoKey_MST_eCAAT_pro on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCAAT_pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_eCAAT_pro.Generated_SerialNo join SerialNoKey_MST_TCAAT_pro on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_TCAAT_pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_TCAAT_pro.Generated_SerialNo join SerialNoKey_MST_eCTemplate_pro on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_eCTemplate_pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo join SerialNoKey_MST_TCTemplate_pro on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_TCTemplate_pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo join SerialNoKey_MST_SCTemplate on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_SCTemplate.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_SCTemplate.Generated_SerialNo join SerialNoKey_MST_GMS on SerialNoKey_MST_New_Logic.SC_No = SerialNoKey_MST_GMS.Sc_No and SerialNoKey_MST_New_Logic.Generated_serialNo = SerialNoKey_MST_GMS.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"


            ' The key goes in as a parameter, but the minute offset is concatenated into the text;
            ' changing either means editing the string above.
            Using CRM_Connection As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
                CRM_Connection.Open()
                Using Myselectcmd As New SqlCommand(My_Sql_Command, CRM_Connection)
                    Myselectcmd.Parameters.AddWithValue("@SerialNo", Master_serialNumber)
                    myReader = Myselectcmd.ExecuteReader()
                    ' If several rows come back, each pass overwrites the three strings and the
                    ' Reg fields, so the last row wins.
                    Do While myReader.Read

                        data_Found = True

                        ' Surrender flags in a fixed product order: 0 eCAAT, 1 TCAAT, 2
                        ' eCTemplate, 3 eCAAT BI, 4 eCAAT TS, 5 TCTemplate, 6 sCAAT, 7 eCAAT_Pro,
                        ' 8 TCAAT_Pro, 9 eCTemplate_Pro, 10 TCTemplate_Pro, 11 SCTemplate, 12 GST.
                        ' Bit columns render as "True" or "False", and NULL renders as an empty
                        ' string.
                        sample1 = myReader(0).ToString + "," + myReader(1).ToString + "," + myReader(2).ToString + "," + myReader(3).ToString + "," + myReader(4).ToString + "," + myReader(15).ToString + "," + myReader(22).ToString + "," + myReader(25).ToString + "," + myReader(28).ToString + "," + myReader(31).ToString + "," + myReader(34).ToString + "," + myReader(37).ToString + "," + myReader(40).ToString
                        ' Day counts in the same product order as sample1, so one array index
                        ' refers to one product across all three strings.
                        sample2 = myReader(5).ToString + "," + myReader(6).ToString + "," + myReader(7).ToString + "," + myReader(8).ToString + "," + myReader(9).ToString + "," + myReader(16).ToString + "," + myReader(23).ToString + "," + myReader(26).ToString + "," + myReader(29).ToString + "," + myReader(32).ToString + "," + myReader(35).ToString + "," + myReader(38).ToString + "," + myReader(41).ToString
                        ' Archive flags in the same product order, completing the three parallel
                        ' lists that are split after the loop.
                        sample3 = myReader(10).ToString + "," + myReader(11).ToString + "," + myReader(12).ToString + "," + myReader(13).ToString + "," + myReader(14).ToString + "," + myReader(17).ToString + "," + myReader(24).ToString + "," + myReader(27).ToString + "," + myReader(30).ToString + "," + myReader(33).ToString + "," + myReader(36).ToString + "," + myReader(39).ToString + "," + myReader(42).ToString

                        ' Email and password are assigned only when not NULL and are not cleared
                        ' earlier in this method. A NULL here therefore keeps whatever value the
                        ' fields already had, and that value drives the Register/Validate choice
                        ' below.
                        If Not myReader.IsDBNull(18) Then Reg_EmailID = myReader(18).ToString
                        If Not myReader.IsDBNull(19) Then Reg_Password = myReader(19).ToString
                        ' Any conversion failure is swallowed. If Sc_No is not numeric, Reg_CustID
                        ' is already assigned but Reg_SkeyID keeps its previous value.
                        Try
                            Reg_CustID = myReader(20).ToString
                            Reg_SkeyID = CInt(myReader(21).ToString)
                        Catch ex As Exception

                        End Try
                    Loop
                    myReader.Close()
                End Using
                CRM_Connection.Close()
            End Using

            ' data_Found is true only if the joined query returned at least one row, so a key
            ' missing from any one product table lands in the invalid-serial branch.
            If data_Found = True Then

                Lbl_Selected_Plans.Visible = True
                Grp_Plans_List.Visible = True


                ' The split arrays line up with the product order listed above. Values are
                ' booleans and integers, so commas do not appear inside them.
                Dim arr1() As String = sample1.Split(","c)
                Dim arr2() As String = sample2.Split(","c)
                Dim arr3() As String = sample3.Split(","c)

                ' Eligible means surrendered ("True"), more than zero days left, and not archived
                ' ("False"). VB's And evaluates every operand, so CInt always runs. These first
                ' two tests have no local Try, so a conversion error drops into the outer handler.
                If arr1(0).ToString = "True" And CInt(arr2(0).ToString) > 0 And arr3(0).ToString = "False" Then
                    Chk_eCAAT.Checked = True
                    Chk_eCAAT.Enabled = True
                    lbl_eCAAT_Days.Text = arr2(0).ToString + " Days Left"
                End If

                ' Index 2 is eCTemplate in the shared product order.
                If arr1(2).ToString = "True" And CInt(arr2(2).ToString) > 0 And arr3(2).ToString = "False" Then
                    Chk_ecTemplate.Checked = True
                    Chk_ecTemplate.Enabled = True
                    lbl_eCTemplate_Days.Text = arr2(2).ToString + " Days Left"
                End If

                ' Six products are tested here (indexes 0, 2, 6, 7, 9 and 11). The other seven
                ' boxes stay unchecked and disabled whatever the database says. From here on each
                ' test has its own Try, so a failure only leaves that one product unticked.
                Try
                    If arr1(6).ToString = "True" And CInt(arr2(6).ToString) > 0 And arr3(6).ToString = "False" Then
                        Chk_sCAAT.Checked = True
                        Chk_sCAAT.Enabled = True
                        lbl_sCAAT_Days.Text = arr2(6).ToString + " Days Left"
                    End If
                Catch ex As Exception

                End Try

                Try
                    If arr1(7).ToString = "True" And CInt(arr2(7).ToString) > 0 And arr3(7).ToString = "False" Then
                        Chk_eCAAT_Pro.Checked = True
                        Chk_eCAAT_Pro.Enabled = True
                        lbl_eCAAT_Pro_Days.Text = arr2(7).ToString + " Days Left"
                    End If
                Catch ex As Exception

                End Try

                Try
                    If arr1(9).ToString = "True" And CInt(arr2(9).ToString) > 0 And arr3(9).ToString = "False" Then
                        Chk_ecTemplate_Pro.Checked = True
                        Chk_ecTemplate_Pro.Enabled = True
                        lbl_eCTemplatePro_Days.Text = arr2(9).ToString + " Days Left"
                    End If
                Catch ex As Exception

                End Try

                Try
                    If arr1(11).ToString = "True" And CInt(arr2(11).ToString) > 0 And arr3(11).ToString = "False" Then
                        Chk_sCAAT_Template.Checked = True
                        Chk_sCAAT_Template.Enabled = True
                        lbl_SCAAT_Template_Days.Text = arr2(11).ToString + " Days Left"
                    End If
                Catch ex As Exception

                End Try

                ' Failures in this call are swallowed after ending the progress bar, so
                ' verification still continues to the eligibility summary.
                Try

                    Check_if_Any_License_is_Existing_With_This_System_Configuration()

                Catch ex As Exception
                    Activation_Global_Variables.EndProgressBar()
                End Try

                Activation_Global_Variables.EndProgressBar()


                ' Lists the same six boxes that can be ticked above. If none is ticked, the key
                ' exists but nothing is re-activatable, and the method stops before enabling
                ' credential entry.
                If Chk_eCAAT.Checked = False And Chk_ecTemplate.Checked = False And Chk_sCAAT.Checked = False And Chk_eCAAT_Pro.Checked = False And Chk_ecTemplate_Pro.Checked = False And Chk_sCAAT_Template.Checked = False Then

                    MessageBox.Show("License has not been surrendered or license has expired.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    returned_error = False

                    Exit Sub
                End If

                ' No stored email means the customer has not registered yet. The button then reads
                ' "Register" instead of "Validate", and the prompts ask for new credentials.
                If Reg_EmailID Is Nothing Then
                    lbl_EmailID.Text = "Enter Email ID :"
                    Lbl_Password.Text = "Enter Password :"
                    Btn_Validate.Text = "Register"
                Else
                    lbl_EmailID.Text = "Enter Registered Email ID :"
                    Lbl_Password.Text = "Enter Registered Password :"
                    Btn_Validate.Text = "Validate"
                End If

                ' Credential entry opens only on this success path, so Btn_Validate cannot be
                ' pressed for an unverified key.
                Txt_EmailID.Enabled = True
                Txt_Password.Enabled = True
                Btn_Validate.Enabled = True

                ' Locks verification so the key shown in txt_Verified_SerialNumber matches
                ' Master_serialNumber for the rest of the process.
                Btn_Verify_serialNumber.Enabled = False
                Btn_ActivateSurrender.Enabled = True
                txt_Verified_SerialNumber.Text = Master_serialNumber

            Else

                ' Reached when the join found no row: the key is unknown, or one of the product
                ' tables lacks a row for it.
                Activation_Global_Variables.EndProgressBar()
                MessageBox.Show("Specified serial number is invalid or not yet activated or already active. Contact WINCAAT Support Team.", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                returned_error = False

                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception raised inside the outer Try, from the database or from the first two
            ' eligibility tests, is reported with this same connection message.
            Activation_Global_Variables.EndProgressBar()
            MessageBox.Show("Please check your internet connection!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            returned_error = False
        End Try

    End Sub

    Private Sub Find_serial_Key_is_with_single_or_Multiple_License(ByVal SKey As String)

        ' Reset before the lookup so a previous key's shared state and suffixes never carry over.
        One_License_with_Multiple_User = False
        Cbo_Multiple_License_list.Items.Clear()

        Dim cs As String = Activation_Global_Variables.CRM_Connection_String

        Dim sqlselect As String = Nothing
        Dim myReader As SqlDataReader

        Dim myarrylist As New ArrayList
        ' The LIKE prefix match picks up both the plain key and every "key@suffix" variant stored
        ' for it.
        sqlselect = "select Generated_serialNo from SerialNoKey_MST_New_Logic where Generated_serialNo like @SKey + '%' and Activation_Status = 1 and archive_status = 0 "

        Using conn As New SqlConnection(cs)
            conn.Open()
            Using selectcmd As New SqlCommand(sqlselect, conn)
                selectcmd.Parameters.AddWithValue("@SKey", If(SKey, String.Empty))
                myReader = selectcmd.ExecuteReader()
                Do While myReader.Read
                    ' One serial containing "@" is enough to switch the whole key to shared mode.
                    If myReader(0).ToString.Contains("@") Then One_License_with_Multiple_User = True
                    myarrylist.Add(myReader(0))
                Loop
                myReader.Close()
            End Using
            conn.Close()
        End Using

        ' In shared mode every prefix match is tested, and only surrendered ones reach the combo
        ' list.
        If One_License_with_Multiple_User Then

            For i As Integer = 0 To myarrylist.Count - 1

                ' Master_serialNumber ends up as the last matching serial, but Verify_SerialNumber
                ' rebuilds it from the text box and the combo selection.
                If Verify_system_configuration_to_Check_multiple_users_with_single_Serial_Key(myarrylist(i).ToString) Then

                    Master_serialNumber = myarrylist(i).ToString
                    ' Takes the text after the first "@"; for "KEY@3", cars(1) is "3", and the
                    ' combo shows "@3".
                    Dim cars() As String = Master_serialNumber.ToString.Split("@"c)
                    Cbo_Multiple_License_list.Items.Add("@" & cars(1).ToString)

                End If

            Next

            ' Selects the first suffix. With an empty list the out-of-range error is swallowed and
            ' nothing is selected.
            Try
                Cbo_Multiple_License_list.SelectedIndex = 0
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Returns True when any product table holds My_skey with activation and surrender set and
    ''' archive cleared. With no matching row the function result keeps its default of False.
    ''' </summary>
    Private Function Verify_system_configuration_to_Check_multiple_users_with_single_Serial_Key(ByVal My_skey As String) As Boolean

        Dim sqlselect As String = Nothing

        ' LIKE without an added wildcard acts as an equality test unless the key itself contains
        ' LIKE wildcard characters. UNION ALL lets a match in any one of the thirteen tables
        ' count.
        sqlselect = "select Generated_SerialNo from SerialNoKey_MST_eCAAT where  Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_TCAAT where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_eCTemplate where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_eCAAT_BI where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_eCAAT_TS where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_TCTemplate where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_sCAAT where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_eCAAT_Pro where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_TCAAT_Pro where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_eCTemplate_pro where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_TCTemplate_pro where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_SCTemplate where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0 union all select Generated_SerialNo from SerialNoKey_MST_GMS where Generated_serialNo like @My_skey and Activation_Status = 1 and Surrender_Status = 1 and Archive_status = 0"

        Dim myReader As SqlDataReader

        Using conn As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
            conn.Open()
            Using selectcmd As New SqlCommand(sqlselect, conn)
                selectcmd.Parameters.AddWithValue("@My_skey", If(My_skey, String.Empty))

                myReader = selectcmd.ExecuteReader()


                ' Only the first row matters: the function returns on it, True unless the serial
                ' column is NULL.
                Do While myReader.Read
                    If IsDBNull(myReader(0)) Then
                        Verify_system_configuration_to_Check_multiple_users_with_single_Serial_Key = False
                        Exit Function
                    Else
                        Verify_system_configuration_to_Check_multiple_users_with_single_Serial_Key = True
                        Exit Function
                    End If

                Loop

                myReader.Close()
            End Using
            conn.Close()
        End Using

    End Function


    ''' <summary>
    ''' Suppresses the space key so typing cannot put a space into the email address.
    ''' </summary>
    Private Sub Txt_EmailID_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_EmailID.KeyDown
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
        End If
    End Sub


    ''' <summary>
    ''' Checks the entered credentials. On success, moves to the second tab and disables the first,
    ''' so the verified key and credentials cannot be edited afterwards.
    ''' </summary>
    Private Sub Btn_Validate_Click(sender As Object, e As EventArgs) Handles Btn_Validate.Click

        Activation_Global_Variables.STartProgressBar()

        If Validation_for_Valid_EmailID_Password() = False Then
            Activation_Global_Variables.EndProgressBar()
        Else
            Activation_Global_Variables.EndProgressBar()

            ' TabPages(1) is enabled before SelectedIndex changes to it, so the switch lands on a
            ' usable page.
            TabControl1.TabPages(1).Enabled = True
            TabControl1.TabPages(0).Enabled = False
            TabControl1.SelectedIndex = 1

            Btn_ActivateSurrender.Enabled = True
            Btn_ActivateSurrender.Visible = True
        End If
    End Sub

End Class
End Namespace
