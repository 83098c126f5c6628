Imports System.Data.SqlClient

Namespace WinCAAT
Partial Public Class frmactivation

    ''' <summary>
    ''' Online check of the paid serial number typed in Txt_16DigitSerialNumber (with the selected
    ''' "@user" suffix of a shared licence): it must exist in SerialNoKey_MST_New_Logic, not yet be
    ''' activated nor archived. Its plan flags tick and enable the module check boxes, become the
    ''' plans to activate, and the registration data of the key is kept for the registration tab.
    ''' Modules already active on this system are then marked. On success the serial is copied to
    ''' txt_Verified_SerialNumber and Next is enabled.
    ''' </summary>
    Private Sub Verify_SerialNumber()
        Check_for_Demo_Paid_License = 2
        Original_Global_WPPS_For_Activation = Nothing
        New_SerialNo_Enable_Plans_For_Activation = Nothing
        Btn_Next.Enabled = False
        Dim boxes As CheckBox() = {Chk_Activate_eCAAT, Chk_Activate_TCAAT, Chk_Activate_eCTemplates, Chk_Activate_eCAAT_BI, Chk_Activate_eCAAT_TS, Chk_Activate_TCTemplates, Chk_Activate_sCAAT, Chk_Activate_eCAAT_Pro, Chk_Activate_TCAAT_Pro, Chk_Activate_eCTemplatesPro, Chk_Activate_TCTemplatesPro, Chk_Activate_SCTemplate, Chk_Activate_GSTCAAT}
        Dim names As String() = {"eCAAT", "T-CAAT", "Auto eCAAT", "eCAAT BI", "eCAAT TS", "Auto T-CAAT", "S-CAAT", "eCAAT Pro", "T-CAAT Pro", "Auto eCAATPro", "Auto T-CAATPro", "Auto S-CAAT", "GST-CAAT"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Checked = False
            boxes(i).Enabled = False
            boxes(i).Text = names(i)
        Next

        If My.Computer.Network.IsAvailable = False Then
            EndProgressBar()
            MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        STartProgressBar()

        Dim Master_SerialNumber As String = Txt_16DigitSerialNumber.Text
        If One_License_with_Multiple_User AndAlso Cbo_Multiple_License_list.SelectedItem IsNot Nothing Then
            Master_SerialNumber = Txt_16DigitSerialNumber.Text & Cbo_Multiple_License_list.SelectedItem.ToString
        End If

        Dim plans As String() = Nothing
        Try
            Using con As New SqlConnection(CRM_Connection_String)
                con.Open()
                Dim query As String = "Select [eCAAT],[TallyMenu],[eC_Template],[eCAAT_BI],[eCAAT_TS],[TC_Template],[sCAAT],[eCAAT_Pro],[TCAAT_Pro],[eCTemp_Pro],[TCTemp_Pro],[SCTemplate],[GMS],[Reg_EmailID],[Reg_Password],[Cust_ID],[Sc_No] from SerialNoKey_MST_New_Logic where Generated_SerialNo = @SerialNo and Activation_Status = 0 and Archive_Status = 0"
                Using cmd As New SqlCommand(query, con)
                    cmd.Parameters.AddWithValue("@SerialNo", Master_SerialNumber)
                    Using rdr As SqlDataReader = cmd.ExecuteReader()
                        While rdr.Read()
                            plans = New String(12) {}
                            For i As Integer = 0 To 12
                                plans(i) = CStr(Not rdr.IsDBNull(i) AndAlso CBool(rdr(i)))
                            Next
                            Reg_EmailID = If(rdr.IsDBNull(13), Nothing, rdr(13).ToString)
                            Reg_Password = If(rdr.IsDBNull(14), Nothing, rdr(14).ToString)
                            Reg_CustID = If(rdr.IsDBNull(15), Nothing, rdr(15).ToString)
                            Reg_SkeyID = If(rdr.IsDBNull(16), 0, CInt(rdr(16)))
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        If plans Is Nothing Then
            EndProgressBar()
            MessageBox.Show("Entered serial number is invalid or has already been activated.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Checked = CBool(plans(i))
            boxes(i).Enabled = CBool(plans(i))
            If CBool(plans(i)) Then boxes(i).Text = names(i) & " - Ready to activate"
        Next
        Original_Global_WPPS_For_Activation = String.Join(",", plans)
        New_SerialNo_Enable_Plans_For_Activation = String.Join(",", plans)

        Try
            Check_if_Any_License_is_Existing_With_This_System_Configuration()
        Catch ex As Exception
        End Try

        txt_Verified_SerialNumber.Text = Txt_16DigitSerialNumber.Text
        Btn_Next.Enabled = True
        EndProgressBar()
    End Sub

End Class
End Namespace
