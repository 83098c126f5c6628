' Loads and saves per-user feature choices kept as encrypted values under a current-user registry
' subkey. On load, the form decrypts the WPPS value, whose flags decide which checkboxes may be
' changed, and the END value, whose flags decide which are ticked. Save joins every checkbox state
' into a comma list, prefixes the hardware address and '@', encrypts it with the same shared
' password and writes it back to END. The outcome is left in
' Activation_Global_Variables.Returned_Value_From_Custom_Tab: 2 after a save, 3 when all six
' loadable options are cleared and the user confirms.
Imports Microsoft.Win32
Namespace WinCAAT
Public Class Frm_Customize_Tabs
    ''' <summary>
    ''' Subkey under Software in HKEY_CURRENT_USER; load and save both open it with write access.
    ''' </summary>
    Dim RegSubKeyName As String = "WinCAAT\Java"
    Public My_File_opened_path As String = Nothing
    Private Sub Frm_Customize_Tabs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim RetVal As String = Nothing
            Dim loRegKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & RegSubKeyName, True)
            ' WPPS holds the encrypted reference string whose flags decide which checkboxes become
            ' enabled.
            Activation_Global_Variables.Login_Check_WPPS = loRegKey.GetValue("WPPS")
            'WPPS value holds the number of final number of activation done        ====>1st Value <====
            'i.e. holds the latest count value of activation

            RetVal = loRegKey.GetValue("END", 0) 'END value holds the Customized tabs to enable/disable that have been selected, We don't save anything in process key
            Try
                ' When END is absent GetValue yields 0, so CDbl gives 0 and END is seeded with a
                ' copy of WPPS; an existing encrypted END fails the CDbl conversion, the empty
                ' Catch swallows it and RetVal keeps the stored value.
                If CDbl(RetVal) = 0 Then
                    loRegKey.SetValue("END", Activation_Global_Variables.Login_Check_WPPS)
                    RetVal = loRegKey.GetValue("END")
                End If

            Catch ex As Exception

            End Try
            ' Both values are decrypted with the shared gWinPwd; each then has the form
            ' address@flags, the same layout Btn_Save_Click writes.
            Activation_Global_Variables.Login_Check_WPPS = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, Activation_Global_Variables.Login_Check_WPPS)
            RetVal = Activation_Global_Variables.DecryprJustMeBoth_Global(Activation_Global_Variables.gWinPwd, RetVal)
            Dim Remove_Sep_WPPS As String() = Activation_Global_Variables.Login_Check_WPPS.Split("@")
            Dim Remove_Sep_RetVal As String() = RetVal.Split("@")
            ' The part after the '@' is the comma list; position n matches the n-th checkbox in
            ' the save order, e.g. 0 eCAAT, 2 eCTemplates, 6 sCAAT, 7 eCAAT_Pro, 9
            ' eCTemplates_Pro, 11 SCTemplates.
            Dim Split_WPPS_features As String() = Remove_Sep_WPPS(1).Split(",")
            Dim Split_RetVal_features As String() = Remove_Sep_RetVal(1).Split(",")
            '''''enable & disable code written here
            If Split_WPPS_features(0) = "True" Then
                ' Each block below follows one rule: a True WPPS flag enables the box, and a True
                ' END flag at the same index also ticks it; with a non-True WPPS flag the box
                ' keeps its designer state.
                If Split_RetVal_features(0) = "True" Then
                    Chk_Activate_eCAAT.Checked = True
                    Chk_Activate_eCAAT.Enabled = True
                Else
                    Chk_Activate_eCAAT.Enabled = True
                End If
            End If

            If Split_WPPS_features(2) = "True" Then
                If Split_RetVal_features(2) = "True" Then
                    Chk_Activate_eCTemplates.Checked = True
                    Chk_Activate_eCTemplates.Enabled = True
                Else
                    Chk_Activate_eCTemplates.Enabled = True
                End If
            End If

            If Split_WPPS_features(6) = "True" Then
                If Split_RetVal_features(6) = "True" Then
                    Chk_Activate_sCAAT.Checked = True
                    Chk_Activate_sCAAT.Enabled = True
                Else
                    Chk_Activate_sCAAT.Enabled = True
                End If
            End If

            'PRO Enable Disable /START
            If Split_WPPS_features(7) = "True" Then
                If Split_RetVal_features(7) = "True" Then
                    Chk_Activate_eCAAT_Pro.Checked = True
                    Chk_Activate_eCAAT_Pro.Enabled = True
                Else
                    Chk_Activate_eCAAT_Pro.Enabled = True
                End If
            End If

            If Split_WPPS_features(9) = "True" Then
                If Split_RetVal_features(9) = "True" Then
                    Chk_Activate_eCTemplates_Pro.Checked = True
                    Chk_Activate_eCTemplates_Pro.Enabled = True
                Else
                    Chk_Activate_eCTemplates_Pro.Enabled = True
                End If
            End If

            If Split_WPPS_features(11) = "True" Then
                If Split_RetVal_features(11) = "True" Then
                    Chk_Activate_SCTemplates.Checked = True
                    Chk_Activate_SCTemplates.Enabled = True
                Else
                    Chk_Activate_SCTemplates.Enabled = True
                End If
            End If
            'PRO Enable Disable /END
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Save_Click(sender As Object, e As EventArgs) Handles Btn_Save.Click
        ' Only these six boxes, the ones the load step can set, are tested; with all of them clear
        ' the user must confirm before the form closes with result 3.
        If Chk_Activate_eCAAT.Checked = False And Chk_Activate_eCTemplates.Checked = False And Chk_Activate_eCAAT_Pro.Checked = False And Chk_Activate_eCTemplates_Pro.Checked = False And Chk_Activate_sCAAT.Checked = False And Chk_Activate_SCTemplates.Checked = False Then
            If MessageBox.Show("Would you like to disable winCAAT software from excel, Click yes to proceed further.", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Try
                    Activation_Global_Variables.Returned_Value_From_Custom_Tab = 3
                Catch ex As Exception

                End Try

                Me.Close()
            End If
        Else
            'save code function of save shows here
            Try
                Dim MY_REGKEY As RegistryKey

                Dim PWDVal As String = Nothing
                Dim str As String = Nothing

                MY_REGKEY = Registry.CurrentUser.OpenSubKey("Software\" & RegSubKeyName, True)

                ' Concatenating a Boolean with a string yields "True" or "False", the exact text
                ' the load step compares against; the 13 fields must stay in this order because
                ' load reads them by index.
                PWDVal = Chk_Activate_eCAAT.Checked & "," & Chk_Activate_TCAAT.Checked & "," & Chk_Activate_eCTemplates.Checked & "," & Chk_Activate_eCAAT_BI.Checked & "," & Chk_Activate_eCAAT_TS.Checked & "," & Chk_Activate_TCTemplates.Checked & "," & Chk_Activate_sCAAT.Checked & "," & Chk_Activate_eCAAT_Pro.Checked & "," & Chk_Activate_TCAAT_Pro.Checked & "," & Chk_Activate_eCTemplates_Pro.Checked & "," & Chk_Activate_TCTemplates_Pro.Checked & "," & Chk_Activate_SCTemplates.Checked & "," & Chk_Activate_GST_CAAT.Checked
                str = Nothing
                ' The MAC address and '@' prefix the list so the layout matches what load splits
                ' on.
                str = cHardware.GetMACAddress.Trim.ToString & "@" & PWDVal
                str = Activation_Global_Variables.EncryptJustMeBoth_Global(Activation_Global_Variables.gWinPwd, str)
                ' Only END is overwritten; WPPS is left as it was, so the enable rules on the next
                ' load are unchanged.
                MY_REGKEY.SetValue("END", str) 'winc registry
                MY_REGKEY.Close()
                Try
                    ' Result 2 marks a completed save; a registry failure jumps to the outer
                    ' Catch, so the form then stays open and the result is not set.
                    Activation_Global_Variables.Returned_Value_From_Custom_Tab = 2
                Catch ex As Exception

                End Try

                Me.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Rd_WinCAAT_Software_CheckedChanged(sender As Object, e As EventArgs) Handles Rd_WinCAAT_Software.CheckedChanged
        ' Only the checked state is handled, enabling Panel2 and showing the note labels; clearing
        ' the radio button does not reverse them.
        If Rd_WinCAAT_Software.Checked = True Then
            Panel2.Enabled = True
            lbl_Note.Visible = True
            Label4.Visible = True
        End If
    End Sub
End Class
End Namespace
