' Lets the user choose which of thirteen add-in modules load in Excel, but only among those the
' stored permission flags allow. On load, two encrypted values are read from a current-user
' registry key: WPPS holds the permitted flags and END holds the chosen ones. Each decrypts to
' text of the form prefix@flag,flag,…, and the comma list is matched by position to the
' checkboxes. Save encrypts the MAC address plus the checkbox states, in that same order, into
' END, closes open workbooks and leaves a result code in Returned_Value_From_Custom_Tab for the
' caller. The flag order in Load and Save must stay identical.
Option Compare Text
Imports Microsoft.Office.Interop
Imports SolroTix.GlobalVariable1
Imports Microsoft.Win32

Public Class Frm_Customize_Tabs
    ''' <summary>
    ''' Subkey under HKCU\Software that Load and Save both open writable; VB string literals have no
    ''' escape characters, so both backslashes are part of the text.
    ''' </summary>
    Private RegSubKeyName As String = "WinCAAT\\Java"
    ''' <summary>
    ''' Set by whoever opens the form; Save closes Excel workbooks only when this is non-empty.
    ''' </summary>
    Public My_File_opened_path As String = Nothing


    Private Sub Frm_Customize_Tabs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim strVersion As String = Nothing
            ' Opened writable because Load may seed END. If the key is absent, OpenSubKey returns
            ' Nothing and the next GetValue throws into the outer Catch, leaving every checkbox as
            ' designed.
            Dim oRegKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" + RegSubKeyName, True)
            Dim END_Date As String = Nothing
            ' Login_Check_WPPS is not declared here, so the decrypted text assigned to it below
            ' stays visible outside this method.
            Login_Check_WPPS = oRegKey.GetValue("WPPS")
            END_Date = oRegKey.GetValue("END", 0)
            Try
                ' A missing END yields the default 0, which becomes "0" and compares equal, so END
                ' is seeded from WPPS and every permitted module starts chosen. An encrypted
                ' string cannot convert to a number, so the comparison throws and the inner Catch
                ' skips seeding.
                If END_Date = 0 Then
                    oRegKey.SetValue("END", Login_Check_WPPS)
                    END_Date = oRegKey.GetValue("END")
                End If
            Catch ex As Exception

            End Try
            ' Both values use the key gWinPwd, which Save also passes to EncryptJustMeBoth_Global,
            ' so the encrypt and decrypt calls must stay paired.
            Login_Check_WPPS = DecryprJustMeBoth_Global(gWinPwd, Login_Check_WPPS)
            END_Date = DecryprJustMeBoth_Global(gWinPwd, END_Date)
            ' Split("@") takes a String, so VB uses its first character; index 1 below is the text
            ' after the first @, and the prefix is ignored.
            Dim Login_Check_WPPS_Arr As String() = Login_Check_WPPS.Split("@")
            Dim END_Date_Arr As String() = END_Date.Split("@")
            ' Without an @, index 1 throws; the outer Catch then leaves all checkboxes untouched.
            Dim Status_Arr As String() = Login_Check_WPPS_Arr(1).Split(",")
            Dim END_status_Arr As String() = END_Date_Arr(1).Split(",")
            ' For each index, a permitted module gets an enabled box, and one also chosen in END
            ' is checked. An unpermitted one keeps its designer state. Example: WPPS list
            ' True,False,… and END list False,… enable the eCAAT box unchecked and leave TCAAT
            ' alone.
            If Status_Arr(0) = "True" Then
                If END_status_Arr(0) = "True" Then
                    Chk_Activate_eCAAT.Checked = True
                    Chk_Activate_eCAAT.Enabled = True

                Else
                    Chk_Activate_eCAAT.Enabled = True
                End If
            End If
            If Status_Arr(1) = "True" Then
                If END_status_Arr(1) = "True" Then
                    Chk_Activate_TCAAT.Checked = True
                    Chk_Activate_TCAAT.Enabled = True
                Else
                    Chk_Activate_TCAAT.Enabled = True
                End If
            End If

            ' Indexes 3 and 4 (eCAAT_BI, eCAAT_TS) come before TCTemplates at 5, matching the
            ' order Save writes.
            If Status_Arr(2) = "True" Then
                If END_status_Arr(2) = "True" Then
                    Chk_Activate_eCTemplates.Checked = True
                    Chk_Activate_eCTemplates.Enabled = True
                Else
                    Chk_Activate_eCTemplates.Enabled = True
                End If
            End If
            If Status_Arr(3) = "True" Then
                If END_status_Arr(3) = "True" Then
                    Chk_Activate_eCAAT_BI.Checked = True
                    Chk_Activate_eCAAT_BI.Enabled = True
                Else
                    Chk_Activate_eCAAT_BI.Enabled = True
                End If
            End If

            If Status_Arr(4) = "True" Then
                If END_status_Arr(4) = "True" Then
                    Chk_Activate_eCAAT_TS.Checked = True
                    Chk_Activate_eCAAT_TS.Enabled = True
                Else
                    Chk_Activate_eCAAT_TS.Enabled = True
                End If
            End If

            If Status_Arr(5) = "True" Then
                If END_status_Arr(5) = "True" Then
                    Chk_Activate_TCTemplates.Checked = True
                    Chk_Activate_TCTemplates.Enabled = True
                Else
                    Chk_Activate_TCTemplates.Enabled = True
                End If
            End If
            If Status_Arr(6) = "True" Then
                If END_status_Arr(6) = "True" Then
                    Chk_Activate_sCAAT.Checked = True
                    Chk_Activate_sCAAT.Enabled = True
                Else
                    Chk_Activate_sCAAT.Enabled = True
                End If
            End If
            If Status_Arr(7) = "True" Then
                If END_status_Arr(7) = "True" Then
                    Chk_Activate_eCAAT_Pro.Checked = True
                    Chk_Activate_eCAAT_Pro.Enabled = True

                Else
                    Chk_Activate_eCAAT_Pro.Enabled = True
                End If
            End If
            If Status_Arr(8) = "True" Then
                If END_status_Arr(8) = "True" Then
                    Chk_Activate_TCAAT_Pro.Checked = True
                    Chk_Activate_TCAAT_Pro.Enabled = True
                Else
                    Chk_Activate_TCAAT_Pro.Enabled = True
                End If
            End If

            If Status_Arr(9) = "True" Then
                If END_status_Arr(9) = "True" Then
                    Chk_Activate_eCTemplates_Pro.Checked = True
                    Chk_Activate_eCTemplates_Pro.Enabled = True
                Else
                    Chk_Activate_eCTemplates_Pro.Enabled = True
                End If
            End If
            If Status_Arr(10) = "True" Then
                If END_status_Arr(10) = "True" Then
                    Chk_Activate_TCTemplates_Pro.Checked = True
                    Chk_Activate_TCTemplates_Pro.Enabled = True
                Else
                    Chk_Activate_TCTemplates_Pro.Enabled = True
                End If
            End If
            If Status_Arr(11) = "True" Then
                If END_status_Arr(11) = "True" Then
                    Chk_Activate_SCTemplates.Checked = True
                    Chk_Activate_SCTemplates.Enabled = True
                Else
                    Chk_Activate_SCTemplates.Enabled = True
                End If
            End If
            ' Index 12 is the last flag; a list with only twelve fields throws here, so GST_CAAT
            ' keeps its designer state.
            If Status_Arr(12) = "True" Then
                If END_status_Arr(12) = "True" Then
                    Chk_Activate_GST_CAAT.Checked = True
                    Chk_Activate_GST_CAAT.Enabled = True
                Else
                    Chk_Activate_GST_CAAT.Enabled = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Save_Click(sender As Object, e As EventArgs) Handles Btn_Save.Click
        Dim oRegKey As RegistryKey
        Dim END_Date As String
        ' All thirteen unchecked is treated as a request to disable the add-in rather than saved
        ' as an empty selection: END is not written in this branch.
        If (Chk_Activate_eCAAT.Checked = False And Chk_Activate_TCAAT.Checked = False And Chk_Activate_eCTemplates.Checked = False And Chk_Activate_TCTemplates.Checked = False And Chk_Activate_eCAAT_Pro.Checked = False And Chk_Activate_TCAAT_Pro.Checked = False And Chk_Activate_eCTemplates_Pro.Checked = False And Chk_Activate_TCTemplates_Pro.Checked = False And Chk_Activate_eCAAT_BI.Checked = False And Chk_Activate_eCAAT_TS.Checked = False And Chk_Activate_sCAAT.Checked = False And Chk_Activate_SCTemplates.Checked = False And Chk_Activate_GST_CAAT.Checked = False) Then
            If MessageBox.Show("Would you like to disable winCAAT software from excel, Click yes to proceed further.", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                Try
                    ' Under Option Compare Text, an empty path compares equal to Nothing, so both
                    ' count as unset.
                    If (Not My_File_opened_path = Nothing) Then
                        For Each dd As Microsoft.Office.Interop.Excel.Workbook In Globals.ThisAddIn.Application.Workbooks
                            ' Close(True) saves changes to each workbook before closing it.
                            dd.Close(True)
                        Next
                    End If
                    ' Code 3 signals disabling to the opener. If closing a workbook throws, the
                    ' Catch skips this assignment, but the form still closes.
                    Returned_Value_From_Custom_Tab = 3
                Catch ex As Exception

                End Try
                Me.Close()
                Exit Sub
            Else
                Exit Sub
            End If
        Else
            If MessageBox.Show("This process requires Excel to be closed and re-opened. Please save your work before continuing. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                Try
                    Dim value As String = Nothing
                    Dim strVersion As String = Nothing
                    oRegKey = Registry.CurrentUser.OpenSubKey("Software\" + RegSubKeyName, True)
                    ' Order must match the indexes Load reads: eCAAT, TCAAT, eCTemplates,
                    ' eCAAT_BI, eCAAT_TS, TCTemplates, sCAAT, eCAAT_Pro, TCAAT_Pro,
                    ' eCTemplates_Pro, TCTemplates_Pro, SCTemplates, GST_CAAT. Booleans
                    ' concatenate as True or False, matching Load's "True" tests.
                    value = Chk_Activate_eCAAT.Checked & "," & Chk_Activate_TCAAT.Checked & "," & Chk_Activate_eCTemplates.Checked & "," & Chk_Activate_eCAAT_BI.Checked & "," & Chk_Activate_eCAAT_TS.Checked & "," & Chk_Activate_TCTemplates.Checked & "," & Chk_Activate_sCAAT.Checked & "," & Chk_Activate_eCAAT_Pro.Checked & "," & Chk_Activate_TCAAT_Pro.Checked & "," & Chk_Activate_eCTemplates_Pro.Checked & "," & Chk_Activate_TCTemplates_Pro.Checked & "," & Chk_Activate_SCTemplates.Checked & "," & Chk_Activate_GST_CAAT.Checked
                    Dim WinCAAT_Pwd_value As String
                    WinCAAT_Pwd_value = Nothing
                    ' The MAC address fills the part before @, which Load discards, so only the
                    ' list after @ affects the checkboxes.
                    WinCAAT_Pwd_value = cHardware.GetMACAddress.Trim.ToString & "@" & value
                    WinCAAT_Pwd_value = EncryptJustMeBoth_Global(gWinPwd, WinCAAT_Pwd_value)
                    ' Only END is written; WPPS is left as is, so the permitted set never changes
                    ' here.
                    oRegKey.SetValue("END", WinCAAT_Pwd_value)
                    oRegKey.Close()
                    Try
                        If (Not My_File_opened_path = Nothing) Then
                            For Each dd As Microsoft.Office.Interop.Excel.Workbook In Globals.ThisAddIn.Application.Workbooks
                                dd.Close(True)
                            Next
                        End If
                        ' Code 2 tells the opener that a new selection was saved, after the prompt
                        ' has warned that Excel must be restarted.
                        Returned_Value_From_Custom_Tab = 2
                    Catch ex As Exception

                    End Try
                    Me.Close()
                Catch Ex As Exception
                End Try
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the checked case is handled; unchecking does not disable Panel2 or hide the labels
    ''' again.
    ''' </summary>
    Private Sub Rd_WinCAAT_Software_CheckedChanged(sender As Object, e As EventArgs) Handles Rd_WinCAAT_Software.CheckedChanged
        If Rd_WinCAAT_Software.Checked = True Then
            Panel2.Enabled = True
            lbl_Note.Visible = True
            Label4.Visible = True
        End If
    End Sub

End Class
