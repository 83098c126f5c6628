' Launches a separate helper executable, found under the folder path held in GlobalVariable1, with
' a space-separated argument string that names a screen, a user-type flag and sometimes a tab or
' license value. Callers either set one of the public "From_Which" fields and let the user pick
' single or multiple user with the two radio buttons, or call one of the public Call_ methods,
' each of which fixes the mode itself. Every launch first asks
' Migration_From_eCAAT_to_eCAAT_Family whether the required executables and libraries are present;
' if they are not, it shows a reinstall message and closes the form. Launches carrying the flag
' "1" request elevation through the "runas" verb, and those carrying "0" do not. Many launch paths
' then save, or save and close, the host's open workbooks before closing this form. Option Compare
' Text makes the = comparisons on caller strings case-insensitive.
Option Compare Text

Public Class Frm_UserType
    ''' <summary>
    ''' Holds the argument string for the launch in progress. Each launch method resets it to
    ''' Nothing before assigning it, so no value carries over from an earlier launch. If no branch
    ''' matches, it stays Nothing and the helper starts with no arguments.
    ''' </summary>
    Dim User_selected_mode As String

    ' These String variables get the values when initialized.
    Public Navigating_From_Which_Form As String = Nothing
    ''' <summary>
    ''' Appended after the flag for surrender launches. Left as Nothing, it concatenates as an empty
    ''' string, so the argument ends in a trailing space, such as "Frm_SurrenderLicense 0 ".
    ''' </summary>
    Public surrender_From_Which_Tab As String = Nothing
    ''' <summary>
    ''' Tab value sent after "FrmUs" from both call_exe_File and Call_exe_For_Aboutus. That screen
    ''' carries no user-type flag.
    ''' </summary>
    Public AboutUS_From_Which_Tab As String = Nothing
    ''' <summary>
    ''' Read by the upgrade-plan launches, both in call_exe_File and in the two
    ''' Call_From_Add_License methods.
    ''' </summary>
    Public Upgrade_Plans_from_Which_Tab As String = Nothing
    Public Tab_Selected As String = Nothing
    ''' <summary>
    ''' Read only by the two registration launches.
    ''' </summary>
    Public Register_From_Which_Tab As String = Nothing
    ''' <summary>
    ''' Read by call_exe_File and by the two Customize_Tab methods that take no parameter.
    ''' Call_From_Customize_Tab receives its tab as an argument instead.
    ''' </summary>
    Public Customize_Tab_From_Which_Tab As String = Nothing

    ''' <summary>
    ''' Fires both when the button becomes checked and when it becomes unchecked, but only the
    ''' checked transition launches. It also fires when the multiple-user handler switches it on
    ''' from unchecked, which sends that case down the single-user path. An exception from the
    ''' component check, which call_exe_File does not catch, is dropped silently here.
    ''' </summary>
    Private Sub Rb_Single_User_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Single_User.CheckedChanged
        Try
            If Rb_Single_User.Checked Then
                Try
                    call_exe_File(Navigating_From_Which_Form)
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The OS check runs before the Checked test, so it applies on either transition of this
    ''' button. String.Contains is an ordinal, case-sensitive match that Option Compare Text does
    ''' not affect, so only names containing "Server" or "Virtual" with that exact capitalisation
    ''' are caught.
    ''' </summary>
    Private Sub Rb_Multiple_User_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Multiple_User.CheckedChanged
        Try
            Dim GetOsFullName As String = My.Computer.Info.OSFullName()
            If GetOsFullName.Contains("Server") Or GetOsFullName.Contains("Virtual") Then
                MessageBox.Show("Multiple user option is not available for server system,Please select current user to activate", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Checking the single-user button raises its CheckedChanged handler, which
                ' launches the helper in single-user mode before Exit Sub runs here.
                Rb_Single_User.Checked = True
                Exit Sub
            End If
            If Rb_Multiple_User.Checked Then
                Try
                    call_exe_File(Navigating_From_Which_Form)
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the launch from two inputs: the caller name in Call_From_which_Form and whichever
    ''' radio button is checked. The component check sits outside the Try, so an exception it throws
    ''' goes to the radio handler rather than to the message box below. If neither button is
    ''' checked, the ProcessStartInfo keeps empty arguments and no verb, and the helper is still
    ''' started.
    ''' </summary>
    Private Sub call_exe_File(Call_From_which_Form As String)
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                ' In the multiple-user branch every argument carries the flag "1" except "FrmUs",
                ' and the whole branch requests elevation. Under Option Compare Text, a caller
                ' name such as "frmus" also matches "FrmUs".
                If Rb_Multiple_User.Checked = True Then
                    Me.Hide()
                    If Call_From_which_Form = "Btn_WinCAAT_NewLicense" Then
                        User_selected_mode = "frmactivation_MU 1" & " " & GlobalVariable1.Check_for_Demo_Paid_License
                    ElseIf Call_From_which_Form = "Btn_WinCAAT_Reactivate_Formatted_License" Then
                        User_selected_mode = "Frm_ActivateFormattedSystem_MU 1"
                    ElseIf Call_From_which_Form = "Frm_Activate_Surrendered_License" Then
                        User_selected_mode = "Frm_Activate_Surrendered_License 1"
                    ElseIf Call_From_which_Form = "Frm_SurrenderLicense" Then
                        User_selected_mode = "Frm_SurrenderLicense 1" & " " & surrender_From_Which_Tab
                    ElseIf Call_From_which_Form = "FrmUs" Then
                        User_selected_mode = "FrmUs" & " " & AboutUS_From_Which_Tab
                    ElseIf Call_From_which_Form = "Frm_UpgradePlans" Then
                        User_selected_mode = "Frm_UpgradePlans 1" & " " & Upgrade_Plans_from_Which_Tab
                    ElseIf Call_From_which_Form = "Frm_Customize_Tabs" Then
                        User_selected_mode = "Frm_Customize_Tabs 1" & " " & Customize_Tab_From_Which_Tab
                    End If
                    ' "Btn_WinCAAT_DemoLicense" has no entry in this branch. For that caller
                    ' User_selected_mode stays Nothing, and the helper starts elevated with no
                    ' arguments.
                    p.Arguments = User_selected_mode
                    ' "runas" asks the shell for elevation, which depends on
                    ' ProcessStartInfo.UseShellExecute keeping its .NET Framework default of True.
                    p.Verb = "runas"
                ElseIf Rb_Single_User.Checked = True Then
                    Me.Hide()
                    If Call_From_which_Form = "Btn_WinCAAT_NewLicense" Then
                        User_selected_mode = "frmactivation_SU 0" & " " & GlobalVariable1.Check_for_Demo_Paid_License
                    ElseIf Call_From_which_Form = "Btn_WinCAAT_Reactivate_Formatted_License" Then
                        User_selected_mode = "Frm_ActivateFormattedSystem_SU 0"
                    ElseIf Call_From_which_Form = "Frm_Activate_Surrendered_License" Then
                        User_selected_mode = "Frm_Activate_Surrendered_License 0"
                    ElseIf Call_From_which_Form = "Frm_SurrenderLicense" Then
                        User_selected_mode = "Frm_SurrenderLicense 0" & " " & surrender_From_Which_Tab
                    ElseIf Call_From_which_Form = "FrmUs" Then
                        User_selected_mode = "FrmUs" & " " & AboutUS_From_Which_Tab
                    ElseIf Call_From_which_Form = "Frm_UpgradePlans" Then
                        User_selected_mode = "Frm_UpgradePlans 0" & " " & Upgrade_Plans_from_Which_Tab
                    ElseIf Call_From_which_Form = "Frm_Customize_Tabs" Then
                        User_selected_mode = "Frm_Customize_Tabs 0" & " " & Customize_Tab_From_Which_Tab
                    ElseIf Call_From_which_Form = "Btn_WinCAAT_DemoLicense" Then
                        User_selected_mode = "Frm_Activate_Demo_License 0" & " " & GlobalVariable1.Check_for_Demo_Paid_License
                    End If
                    p.Arguments = User_selected_mode
                End If
                ' Process.Start runs before the workbooks are closed. If it throws, including when
                ' the elevation prompt is declined, the outer Catch skips the workbook close,
                ' shows the error and closes the form.
                Process.Start(p)
                Try
                    ' Runs only after a successful start. Any failure while saving or closing
                    ' workbooks is discarded so that the form still closes.
                    Close_Excel_Applications()
                Catch ex As Exception
                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Else
            ' Reached when the component check returns False; the form closes without launching
            ' anything.
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Makes the same launch as the multiple-user surrendered-license path of call_exe_File, but
    ''' fixed: flag "1", elevated, no tab token, then the workbooks are saved and closed. The form
    ''' is hidden before Process.Start, so on failure it is already hidden when the message shows,
    ''' and then it is closed.
    ''' </summary>
    Public Sub Call_From_Reactivate_Surrendered_License_for_MU()

        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_Activate_Surrendered_License 1"
                p.Arguments = User_selected_mode
                p.Verb = "runas"

                Process.Start(p)
                Try
                    Close_Excel_Applications()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try

        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Single-user counterpart: "Frm_Activate_Surrendered_License 0" without elevation. Otherwise
    ''' it is identical, including closing all workbooks after a successful start.
    ''' </summary>
    Public Sub Call_From_Reactivate_Surrendered_License_for_SU()

        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_Activate_Surrendered_License 0"
                p.Arguments = User_selected_mode


                Process.Start(p)
                Try
                    Close_Excel_Applications()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try

        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If


    End Sub
    ''' <summary>
    ''' Fixed multiple-user surrender launch. The tab token comes from surrender_From_Which_Tab,
    ''' which the caller must set first or the argument ends with a trailing space.
    ''' </summary>
    Public Sub Call_From_Surrendered_License_for_MU()


        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_SurrenderLicense 1" & " " & surrender_From_Which_Tab
                p.Arguments = User_selected_mode
                p.Verb = "runas"


                Process.Start(p)
                Try
                    Close_Excel_Applications()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try

        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Single-user surrender launch without elevation, with the same reliance on
    ''' surrender_From_Which_Tab.
    ''' </summary>
    Public Sub Call_From_Surrendered_License_for_SU()

        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_SurrenderLicense 0" & " " & surrender_From_Which_Tab
                p.Arguments = User_selected_mode


                Process.Start(p)
                Try
                    Close_Excel_Applications()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try

        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Starts the helper for a registry check and leaves this form alone: it is neither hidden nor
    ''' closed on success. No Try surrounds Process.Start, so a start failure propagates to the
    ''' caller. Set_My_Version runs first because GlobalVariable1.myVersion is read into the
    ''' arguments.
    ''' </summary>
    Public Sub Call_exe_From_Addin(ByVal Schedular_status As Boolean)
        frmactivation.Set_My_Version()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Dim p As New System.Diagnostics.ProcessStartInfo
            p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
            ' A Boolean concatenated into a string becomes "True" or "False". With a version value
            ' V and the scheduler flag on, the arguments read "Read_Registry_for_the_Day V True".
            p.Arguments = "Read_Registry_for_the_Day" & " " & GlobalVariable1.myVersion & " " & Schedular_status
            Process.Start(p)
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Upgrade-plans launch with flag "0" and no elevation. It calls Save_Excel_Application, which
    ''' saves the workbooks that have a file path but leaves every workbook open.
    ''' </summary>
    Public Sub Call_From_Add_License_for_SU()

        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_UpgradePlans 0" & " " & Upgrade_Plans_from_Which_Tab
                p.Arguments = User_selected_mode

                Process.Start(p)
                Try
                    Save_Excel_Application()

                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try

        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Elevated counterpart with flag "1", handling workbooks the same save-only way.
    ''' </summary>
    Public Sub Call_From_Add_License_for_MU()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_UpgradePlans 1" & " " & Upgrade_Plans_from_Which_Tab
                p.Arguments = User_selected_mode
                p.Verb = "runas"

                Process.Start(p)
                Try
                    Save_Excel_Application()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens the about screen with only the tab token: no flag, no elevation, and no hiding or
    ''' closing on success. There is no Try, so an exception from Process.Start reaches the caller.
    ''' </summary>
    Public Sub Call_exe_For_Aboutus()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Dim p As New System.Diagnostics.ProcessStartInfo
            p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
            p.Arguments = "FrmUs" & " " & AboutUS_From_Which_Tab
            Process.Start(p)
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If


    End Sub


    ''' <summary>
    ''' Fixed multiple-user new-license launch, elevated. The third token is
    ''' GlobalVariable1.Check_for_Demo_Paid_License, read at call time. After the start, workbooks
    ''' with a path are saved and all workbooks are closed.
    ''' </summary>
    Public Sub Call_From_New_License_for_MU()

        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "frmactivation_MU 1" & " " & GlobalVariable1.Check_for_Demo_Paid_License
                p.Arguments = User_selected_mode
                p.Verb = "runas"

                Process.Start(p)
                Try
                    Close_Excel_Applications()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Single-user new-license launch: the same tokens with flag "0" and no elevation.
    ''' </summary>
    Public Sub Call_From_New_License_for_SU()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "frmactivation_SU 0" & " " & GlobalVariable1.Check_for_Demo_Paid_License
                p.Arguments = User_selected_mode

                Process.Start(p)
                Try
                    Close_Excel_Applications()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try

        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Demo-license launch. It is always single-user ("0") and never elevated, which matches the
    ''' only branch of call_exe_File that handles "Btn_WinCAAT_DemoLicense".
    ''' </summary>
    Public Sub Call_From_New_License_for_Trial_Verison()


        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_Activate_Demo_License 0" & " " & GlobalVariable1.Check_for_Demo_Paid_License
                p.Arguments = User_selected_mode

                Process.Start(p)
                Try
                    Close_Excel_Applications()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try

        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' Multiple-user reactivation of a formatted system: two tokens only, elevated, then the
    ''' workbooks are closed.
    ''' </summary>
    Public Sub Call_From_Activate_Formatted_System_for_MU()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_ActivateFormattedSystem_MU 1"
                p.Arguments = User_selected_mode
                p.Verb = "runas"

                Process.Start(p)
                Try
                    Close_Excel_Applications()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Single-user reactivation of a formatted system, not elevated.
    ''' </summary>
    Public Sub Call_From_Activate_Formatted_System_for_SU()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_ActivateFormattedSystem_SU 0"
                p.Arguments = User_selected_mode

                Process.Start(p)
                Try
                    Close_Excel_Applications()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try

        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' User_Type decides both the flag token and elevation. "Nothing", "0" and "1"
    ''' (case-insensitive under Option Compare Text) are passed through as they are; for example
    ''' ("1", "T") gives "Frm_Renewal_Lic 1 T", started elevated. Any other value leaves the
    ''' arguments Nothing, so the helper starts with none. Workbooks are not touched.
    ''' </summary>
    Public Sub Call_License_Renewal_request(User_Type As String, Tab_selected As String)
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"

                Me.Hide()
                ' "Nothing" is compared as literal text, not as a null reference. A User_Type that
                ' is Nothing compares equal to "" under VB string comparison and so matches none
                ' of these branches.
                If User_Type = "Nothing" Then
                    User_selected_mode = "Frm_Renewal_Lic" & " " & "Nothing" & " " & Tab_selected
                ElseIf User_Type = "0" Then
                    User_selected_mode = "Frm_Renewal_Lic" & " " & "0" & " " & Tab_selected
                ElseIf User_Type = "1" Then
                    User_selected_mode = "Frm_Renewal_Lic" & " " & "1" & " " & Tab_selected
                End If

                p.Arguments = User_selected_mode
                ' Only the "1" flag requests elevation.
                If User_Type = "1" Then
                    p.Verb = "runas"
                End If
                Process.Start(p)
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try

        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Update check started from the ribbon. The form is not hidden or closed on success, and
    ''' workbooks are closed through GlobalVariable1.Close_all_opened_Excel_workbooks rather than
    ''' through this class's own helper. Process.Start is outside any Try, so if it throws, the
    ''' workbooks stay open and the exception goes to the caller.
    ''' </summary>
    Public Sub Call_exe_For_Updates_From_Ribbon()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Dim p As New System.Diagnostics.ProcessStartInfo
            p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
            p.Arguments = "Check_For_Updates_From_Ribbon"
            Process.Start(p)
            Try
                GlobalVariable1.Close_all_opened_Excel_workbooks()
            Catch ex As Exception

            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' The same update check, marked as coming from the add-in. It only saves workbooks that have a
    ''' path and leaves them open.
    ''' </summary>
    Public Sub Call_exe_For_Updates_From_Addin()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Dim p As New System.Diagnostics.ProcessStartInfo
            p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
            p.Arguments = "Check_For_Updates_From_Addin"
            Process.Start(p)
            Try
                Save_Excel_Application()
            Catch ex As Exception

            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Starts the add-user screen and leaves the form open on success. The outer Try discards every
    ''' exception, including a failed start, so the caller gets no signal.
    ''' </summary>
    Public Sub Call_From_Add_Users()
        Try
            If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                p.Arguments = "Frm_Add_User_Account"
                Process.Start(p)
            Else
                MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Registration launch, elevated, with flag "1" and the tab from Register_From_Which_Tab.
    ''' Workbooks are neither saved nor closed.
    ''' </summary>
    Public Sub Call_From_License_for_Registration_MU()

        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_New_Update_Registration 1" & " " & Register_From_Which_Tab
                p.Arguments = User_selected_mode
                p.Verb = "runas"
                Process.Start(p)
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Single-user registration: no elevation, and workbooks are left untouched.
    ''' </summary>
    Public Sub Call_From_License_for_Registration_SU()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_New_Update_Registration 0" & " " & Register_From_Which_Tab
                p.Arguments = User_selected_mode
                Process.Start(p)
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Works like Call_exe_From_Addin but sends the renewal keyword. Set_My_Version runs before
    ''' myVersion is read, and the form is left open on success.
    ''' </summary>
    Public Sub Call_exe_For_Renewal(ByVal Schedular_status As Boolean)
        frmactivation.Set_My_Version()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Dim p As New System.Diagnostics.ProcessStartInfo
            p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
            p.Arguments = "Call_Renewal_From_WinCAAT_Exe" & " " & GlobalVariable1.myVersion & " " & Schedular_status
            Process.Start(p)
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Takes the tab token as a parameter and sends it with no user-type flag and no elevation; for
    ''' example Param "P" gives "Frm_Customize_Tabs P". Of the three Customize_Tab methods, this is
    ''' the only one that closes workbooks.
    ''' </summary>
    Public Sub Call_From_Customize_Tab(ByVal Param As String)

        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_Customize_Tabs" & " " & Param
                p.Arguments = User_selected_mode
                Process.Start(p)
                Try
                    Close_Excel_Applications()
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Elevated flag-"1" variant that reads Customize_Tab_From_Which_Tab. Workbooks are left
    ''' untouched.
    ''' </summary>
    Public Sub Call_From_Customize_Tab_MU()

        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_Customize_Tabs 1" & " " & Customize_Tab_From_Which_Tab
                p.Arguments = User_selected_mode
                p.Verb = "runas"
                Process.Start(p)
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Flag-"0" variant, not elevated, with the same tab field.
    ''' </summary>
    Public Sub Call_From_Customize_Tab_SU()

        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Frm_Customize_Tabs 0" & " " & Customize_Tab_From_Which_Tab
                p.Arguments = User_selected_mode
                Process.Start(p)
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Starts the helper elevated with no arguments and then closes the form. There is no Try, so
    ''' if the elevation prompt is declined, the resulting exception reaches the caller and the form
    ''' stays open.
    ''' </summary>
    Public Sub Call_WinCAAT_EXE_Code()
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Dim p As New System.Diagnostics.ProcessStartInfo
            p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
            p.Verb = "runas"
            Process.Start(p)
            Me.Close()
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Sends bitVersion as the second token, converted to its decimal text, so 64 becomes " 64"
    ''' after the keyword. The launch is always elevated and workbooks are left untouched.
    ''' </summary>
    Public Sub Call_TCAAT_Trouble_Shooter(ByVal bitVersion As Int32)
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then

            Try
                User_selected_mode = Nothing
                Dim p As New System.Diagnostics.ProcessStartInfo
                p.FileName = GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
                Me.Hide()
                User_selected_mode = "Tally_Bit_RegODBC_Issue" & " " & bitVersion
                p.Arguments = User_selected_mode
                p.Verb = "runas"
                Process.Start(p)
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Names are gathered into a list first because closing a workbook removes it from the
    ''' Workbooks collection being enumerated. Each book is then activated, saved only when its
    ''' FullName contains a backslash (a never-saved new workbook's FullName has none), and closed
    ''' by name. One Try covers the whole loop, so the first failure silently stops the remaining
    ''' workbooks from being processed.
    ''' </summary>
    Private Sub Close_Excel_Applications()
        Dim ThisExcelBookname As ArrayList

        Try
            Dim BookCount As Object
            ThisExcelBookname = New ArrayList
            For Each BookCount In Globals.ThisAddIn.Application.Workbooks
                ThisExcelBookname.Add(BookCount.Name)
            Next
            For mm = 0 To ThisExcelBookname.Count - 1
                Dim BookFullName As String = ThisExcelBookname(mm).ToString
                ' Activating the book makes ActiveWorkbook the one named in the list, which the
                ' next lines rely on to read FullName and Name.
                Globals.ThisAddIn.Application.Workbooks(BookFullName).Activate()
                Dim Book_FullName As String = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim Book_Name As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' A workbook with no path is not saved here, so the Close call below leaves any
                ' unsaved changes to the host's own handling.
                If Book_FullName.Contains("\") Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                End If
                Globals.ThisAddIn.Application.Workbooks(Book_Name).Close()

            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Makes the same activate-and-save pass as Close_Excel_Applications without closing anything,
    ''' so every workbook stays open. The first failure ends the pass silently.
    ''' </summary>
    Private Sub Save_Excel_Application()
        Dim ThisExcelBookname As ArrayList

        Try
            Dim BookCount As Object
            ThisExcelBookname = New ArrayList
            For Each BookCount In Globals.ThisAddIn.Application.Workbooks
                ThisExcelBookname.Add(BookCount.Name)
            Next
            For mm = 0 To ThisExcelBookname.Count - 1
                Dim BookFullName As String = ThisExcelBookname(mm).ToString
                Globals.ThisAddIn.Application.Workbooks(BookFullName).Activate()
                Dim Book_FullName As String = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim Book_Name As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                If Book_FullName.Contains("\") Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

End Class
