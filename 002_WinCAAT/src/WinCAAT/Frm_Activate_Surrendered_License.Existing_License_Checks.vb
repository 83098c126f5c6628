' Runs license checks for the surrendered-license activation form against the SQL Server database
' reached through Activation_Global_Variables.CRM_Connection_String. Ticking Chk_GST_CAAT looks up
' the serial held in Master_serialNumber and compares the dates it returns, warning the user by
' message box. The system-configuration check collects the product labels of unsurrendered,
' unexpired licenses bound to this machine's System_mother_Board and MAC_2_Address_enable values,
' and disables the checkbox of each such product. Typing a serial of exactly 19 characters calls
' Find_serial_Key_is_with_single_or_Multiple_License, and the One_License_with_Multiple_User flag
' it leaves decides whether the multiple-license combo box shows. Each query opens and closes its
' own connection, so the handlers share no database state.
Imports System.Data.SqlClient
Namespace WinCAAT
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when the box becomes checked; unchecking it does nothing.
    ''' </summary>
    Private Sub Chk_GST_CAAT_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_GST_CAAT.CheckedChanged
        If Chk_GST_CAAT.Checked = True Then
            ' These locals keep their defaults (the default Date, or Nothing) when the query
            ' returns no row, and that decides which message shows later.
            Dim DT As Date
            Dim Sc_NO As String = Nothing
            Dim No_of_Days As String = Nothing
            Dim Activation_Date As Date
            Dim Expiry_Date As Date

            Dim strSql As String = Nothing
            ' Joins the two serial tables on both Sc_No and Generated_SerialNo and returns five
            ' columns: activation date, numeric key, license length in days, activation date plus
            ' that many days, and the server's current time shifted by Time_2_add_For_server
            ' minutes. For example, a 365-day license gives an [Expiry Date] 365 days after its
            ' activation date. The minute offset is concatenated into the SQL text, while the
            ' serial goes in as a parameter.
            strSql = "select SerialNoKey_MST_GMS.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_GMS.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) from SerialNoKey_MST_GMS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_GMS.Sc_No and SerialNoKey_MST_GMS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

            Dim sdr As SqlDataReader
            ' Using disposes the connection even if opening it or running the query throws.
            Using Scon As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
                Scon.Open()
                Using Scmd As New SqlCommand(strSql, Scon)
                    ' A missing serial is sent as an empty string instead of Nothing, so the
                    ' parameter always carries a value and the query simply matches no row.
                    Scmd.Parameters.AddWithValue("@SerialNo", If(Master_serialNumber, String.Empty))
                    sdr = Scmd.ExecuteReader
                    ' Each row overwrites the previous values, so if the join yields several rows
                    ' only the last one is kept.
                    While sdr.Read
                        ' These assignments rely on implicit conversion from the reader's Object
                        ' values; a NULL column would fail to convert and throw here.
                        DT = sdr(0)
                        Sc_NO = sdr(1)
                        No_of_Days = sdr(2)
                        Activation_Date = sdr(3)
                        Expiry_Date = sdr(4)
                    End While
                    ' The reader is not in a Using block, so on the normal path this Close is what
                    ' releases it.
                    sdr.Close()
                End Using
                Scon.Close()
            End Using

            ' Only calendar dates are compared, so times of day are ignored; when this test
            ' passes, the handler stops after the message and skips the system-date check.
            If Expiry_Date.Date > Activation_Date.Date Then
                MessageBox.Show("License Expired for Specified Serial Number. Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Reached only when the first test fails. Any difference in calendar date shows the
            ' warning, including when no row was found and the value still holds the default Date.
            If Now.Date <> Expiry_Date.Date Then
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds products already licensed to this hardware and locks their checkboxes so they cannot
    ''' be selected again. The motherboard, MAC address and, on some systems, machine/user string
    ''' identify the machine, and each returned label maps to one checkbox.
    ''' </summary>
    Private Sub Check_if_Any_License_is_Existing_With_This_System_Configuration()
        Dim Active_Product_With_SerialNo As New ArrayList
        Dim sdr As SqlDataReader
        Dim Strsql As String = Nothing
        ' Despite its name this holds the operating system's full name, used only to pick between
        ' the two query variants.
        Dim Mac_Address_SystemInfo As String = My.Computer.Info.OSFullName
        ' Machine name and user name joined by a slash; for example, machine PC01 with user USER1
        ' gives PC01/USER1. Only the Server/Virtual query compares it.
        Dim User_WindowInfo As String = System.Environment.MachineName & "/" & System.Environment.UserName

        ' Or evaluates both Contains calls. A name containing either word selects the query that
        ' also requires Activation_code to match the machine/user string.
        If Mac_Address_SystemInfo.Contains("Server") = True Or Mac_Address_SystemInfo.Contains("Virtual") = True Then
            ' Six SELECTs joined by UNION ALL, one per product table, each tagging its rows with a
            ' literal product label in column 0. A row qualifies when the hardware matches,
            ' Surrender_Status is 0, and activation date plus No_of_Days_License is still later
            ' than the offset server time. [Diff date] is the number of whole days left: a 30-day
            ' license activated 10 days ago yields 20.
            Strsql = "select 'eCAAT' as [Product],SerialNoKey_MST_eCAAT.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT where SerialNoKey_MST_eCAAT.Mother_Board =@MotherBoard and SerialNoKey_MST_eCAAT.MAC_Address = @MacAddress and SerialNoKey_MST_eCAAT.Surrender_Status = 0 and SerialNoKey_MST_eCAAT.Activation_code = @ActivationCode and DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) union all select 'eC-Template' as [Product],SerialNoKey_MST_eCTemplate.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate where SerialNoKey_MST_eCTemplate.Mother_Board =@MotherBoard and SerialNoKey_MST_eCTemplate.MAC_Address = @MacAddress and SerialNoKey_MST_eCTemplate.Surrender_Status = 0 and SerialNoKey_MST_eCTemplate.Activation_code = @ActivationCode and DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) union all select 'sCAAT' as [Product],SerialNoKey_MST_sCAAT.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_sCAAT where SerialNoKey_MST_sCAAT.Mother_Board =@MotherBoard and SerialNoKey_MST_sCAAT.MAC_Address = @MacAddress and SerialNoKey_MST_sCAAT.Surrender_Status = 0 and SerialNoKey_MST_sCAAT.Activation_code = @ActivationCode and DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) union all select 'eCAAT_Pro' as [Product],SerialNoKey_MST_eCAAT_pro.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_pro where SerialNoKey_MST_eCAAT_pro.Mother_Board =@MotherBoard and SerialNoKey_MST_eCAAT_pro.MAC_Address = @MacAddress and SerialNoKey_MST_eCAAT_pro.Surrender_Status = 0 and SerialNoKey_MST_eCAAT_pro.Activation_code = @ActivationCode and DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) union all select 'eC-Template_Pro' as [Product],SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate_pro where SerialNoKey_MST_eCTemplate_pro.Mother_Board =@MotherBoard and SerialNoKey_MST_eCTemplate_pro.MAC_Address = @MacAddress and SerialNoKey_MST_eCTemplate_pro.Surrender_Status = 0 and SerialNoKey_MST_eCTemplate_pro.Activation_code = @ActivationCode and DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) union all select 'SC-Template' as [Product],SerialNoKey_MST_SCTemplate.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_SCTemplate where SerialNoKey_MST_SCTemplate.Mother_Board =@MotherBoard and SerialNoKey_MST_SCTemplate.MAC_Address = @MacAddress and SerialNoKey_MST_SCTemplate.Surrender_Status = 0 and SerialNoKey_MST_SCTemplate.Activation_code = @ActivationCode and DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())"
        Else
            ' Same six-table union without the Activation_code condition, so a license on this
            ' hardware counts whichever user activated it.
            Strsql = "select 'eCAAT' as [Product],SerialNoKey_MST_eCAAT.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT where SerialNoKey_MST_eCAAT.Mother_Board =@MotherBoard and SerialNoKey_MST_eCAAT.MAC_Address = @MacAddress and SerialNoKey_MST_eCAAT.Surrender_Status = 0 and DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) union all select 'eC-Template' as [Product],SerialNoKey_MST_eCTemplate.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate where SerialNoKey_MST_eCTemplate.Mother_Board =@MotherBoard and SerialNoKey_MST_eCTemplate.MAC_Address = @MacAddress and SerialNoKey_MST_eCTemplate.Surrender_Status = 0 and DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) union all select 'sCAAT' as [Product],SerialNoKey_MST_sCAAT.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_sCAAT where SerialNoKey_MST_sCAAT.Mother_Board =@MotherBoard and SerialNoKey_MST_sCAAT.MAC_Address = @MacAddress and SerialNoKey_MST_sCAAT.Surrender_Status = 0 and DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) union all select 'eCAAT_Pro' as [Product],SerialNoKey_MST_eCAAT_pro.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCAAT_pro where SerialNoKey_MST_eCAAT_pro.Mother_Board =@MotherBoard and SerialNoKey_MST_eCAAT_pro.MAC_Address = @MacAddress and SerialNoKey_MST_eCAAT_pro.Surrender_Status = 0 and DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) union all select 'eC-Template_Pro' as [Product],SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_eCTemplate_pro where SerialNoKey_MST_eCTemplate_pro.Mother_Board =@MotherBoard and SerialNoKey_MST_eCTemplate_pro.MAC_Address = @MacAddress and SerialNoKey_MST_eCTemplate_pro.Surrender_Status = 0 and DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()) union all select 'SC-Template' as [Product],SerialNoKey_MST_SCTemplate.Generated_SerialNo,datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate)) as [Diff date] from SerialNoKey_MST_SCTemplate where SerialNoKey_MST_SCTemplate.Mother_Board =@MotherBoard and SerialNoKey_MST_SCTemplate.MAC_Address = @MacAddress and SerialNoKey_MST_SCTemplate.Surrender_Status = 0 and DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) > DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())"

        End If

        Using Scon As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
            Scon.Open()
            Using Scmd As New SqlCommand(Strsql, Scon)
                ' Nothing values become empty strings so every parameter is supplied.
                ' @ActivationCode is added even when the chosen query text has no such
                ' placeholder.
                Scmd.Parameters.AddWithValue("@MotherBoard", If(System_mother_Board, String.Empty))
                Scmd.Parameters.AddWithValue("@MacAddress", If(MAC_2_Address_enable, String.Empty))
                Scmd.Parameters.AddWithValue("@ActivationCode", User_WindowInfo)
                sdr = Scmd.ExecuteReader
                While sdr.Read()
                    ' Only the product label is kept; the serial and [Diff date] columns are
                    ' returned but not used here. UNION ALL can return the same label more than
                    ' once.
                    Active_Product_With_SerialNo.Add((sdr(0).ToString))
                End While
                sdr.Close()
            End Using
            Scon.Close()
        End Using

        If Active_Product_With_SerialNo.Count > 0 Then
            ' Each label disables and clears its own checkbox. A repeated label just applies the
            ' same settings again, and a label matching none of the branches is ignored.
            For i As Integer = 0 To Active_Product_With_SerialNo.Count - 1
                If Active_Product_With_SerialNo(i).ToString = "eCAAT" Then
                    Chk_eCAAT.Enabled = False
                    ' Clearing after disabling ensures that a product ticked earlier does not stay
                    ' selected while it is locked.
                    Chk_eCAAT.Checked = False
                ElseIf Active_Product_With_SerialNo(i).ToString = "eC-Template" Then
                    Chk_ecTemplate.Enabled = False
                    Chk_ecTemplate.Checked = False
                ElseIf Active_Product_With_SerialNo(i).ToString = "sCAAT" Then
                    Chk_sCAAT.Enabled = False
                    Chk_sCAAT.Checked = False
                ElseIf Active_Product_With_SerialNo(i).ToString = "eCAAT_Pro" Then
                    Chk_eCAAT_Pro.Enabled = False
                    Chk_eCAAT_Pro.Checked = False
                ElseIf Active_Product_With_SerialNo(i).ToString = "eC-Template_Pro" Then
                    Chk_ecTemplate_Pro.Enabled = False
                    Chk_ecTemplate_Pro.Checked = False
                ElseIf Active_Product_With_SerialNo(i).ToString = "SC-Template" Then
                    Chk_sCAAT_Template.Enabled = False
                    Chk_sCAAT_Template.Checked = False
                End If
            Next
            ' Shown only when at least one active license was found; this method never hides it
            ' again when none is found.
            Btn_Previous_Attached_SerialNumber.Visible = True

        End If
    End Sub
    ''' <summary>
    ''' Acts only at exactly 19 characters; any other length leaves the combo box as it was.
    ''' </summary>
    Private Sub Txt_16DigitSerialNumber_TextChanged(sender As Object, e As EventArgs) Handles Txt_16DigitSerialNumber.TextChanged
        If Len(Txt_16DigitSerialNumber.Text) = 19 Then
            ' Hidden first, so it stays hidden unless the lookup below sets the multiple-user
            ' flag.
            Cbo_Multiple_License_list.Visible = False
            ' The check below reads One_License_with_Multiple_User right after this call, so the
            ' combo box's visibility follows whatever value the call leaves in that field.
            Find_serial_Key_is_with_single_or_Multiple_License(Txt_16DigitSerialNumber.Text)
            If One_License_with_Multiple_User = True Then
                Cbo_Multiple_License_list.Visible = True
            Else
                Cbo_Multiple_License_list.Visible = False
            End If
        End If
    End Sub
End Class
End Namespace
