' Carries out the option picked on the troubleshooter form: a selection key string is turned into
' one action, such as opening Excel through a generated batch file, checking for updates, showing
' release notes, running disable or uninstall scripts, or surrendering licence keys before
' uninstalling. Batch files are written under pfFolderPath by Generate_Bat_Files or
' SavefromResources_BatFile and then handed to Wait_For_Process_to_Complete, in most branches only
' after File.Exists confirms they were written. Each branch ends the progress bar with EndPrb or
' EndProgressBar before showing a dialog or finishing, and most successful paths close the form.
' Two click handlers guard the admin-only options and start an elevated copy of the program when
' Check_for_Admin_Mode returns False.
Imports Microsoft.Win32
Imports System.Math
Imports System.Data.SqlClient
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.IO.IsolatedStorage

Namespace WinCAAT
Partial Public Class Frm_WinCAAT_EXE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Option_Selected is compared against fixed key strings, so an unknown key matches no Case and
    ''' the method returns with nothing done and the progress bar left as it was.
    ''' </summary>
    Private Sub Check_For_Selected_options_in_All_Cases_Passed_Open_Normal_Window(ByVal Option_Selected As String)
        Select Case Option_Selected
            Case Is = "RB_Open_Excel"
                ' Generate_Bat_Files writes the batch file into WNC_Files; the File.Exists test
                ' below stops the run when that write did not happen.
                Generate_Bat_Files("Opn_XL.bat")

                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Opn_XL.bat") = True Then
                    ' The progress bar is ended before the batch run starts, and ended again
                    ' afterwards whether or not the file existed, so the form always closes with
                    ' the bar stopped.
                    EndPrb()
                    Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Opn_XL.bat", "")
                End If
                EndPrb()
                Me.Close()
            Case Is = "RB_Excel_Admin_Mode"
                ' The same batch file is generated before Open_Excel_In_Admin_Mode is called, but
                ' this branch makes no File.Exists check of its own.
                Generate_Bat_Files("Opn_XL.bat")

                Open_Excel_In_Admin_Mode()
                EndPrb()
                Me.Close()

            Case Is = "RB_Check_Updates"
                Dim Check_for_Latest_Versions As Frm_Documents_Available_on_server
                ' Both update branches need the network. The flag set here is True for the ribbon
                ' path, while the load-time branch further down sets it False before calling
                ' Exe_Load_Check_Updates.
                If My.Computer.Network.IsAvailable Then
                    Check_for_Latest_Versions = New Frm_Documents_Available_on_server
                    Check_for_Latest_Versions.Navigating_from_Ribbon_Menu_Updates_Btn = True
                    EndPrb()
                    Check_for_Latest_Versions.Check_for_Latest_Updates_Available_on_server()

                Else
                    EndPrb()
                    MessageBox.Show("Please check your internet Connection!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Case Is = "RB_ViewRelNotes"
                ' An empty selection is rejected with a message before any file is touched.
                If Chk_list_Modules.CheckedItems.Count = 0 Then
                    EndPrb()
                    MessageBox.Show("Please select atleast one software to view release notes", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Each checked label is matched against six fixed names, and a label matching none
                ' of them is skipped. For example, with "S-CAAT" and "eCAAT Pro" checked, two text
                ' files are rewritten and two viewers open.
                For index As Integer = 0 To Chk_list_Modules.CheckedItems.Count - 1
                    If Chk_list_Modules.CheckedItems.Item(index).ToString = "eCAAT Ent" Then
                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Ent_Release_Notes.txt") = True Then
                            ' Any earlier copy is deleted first, so the file written next is
                            ' always a fresh copy of the embedded resource text.
                            File.Delete(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Ent_Release_Notes.txt")
                        End If
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Ent_Release_Notes.txt", My.Resources.eCAAT_Ent_Release_Notes)
                        ' Passing a .txt path to Process.Start opens it through the shell's file
                        ' association, so the viewer is whatever the machine uses for text files.
                        System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Ent_Release_Notes.txt")
                    ElseIf Chk_list_Modules.CheckedItems.Item(index).ToString = "AUTO eCAAT" Then
                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Auto_eCAAT_Ent_Release_Notes.txt") = True Then
                            File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Auto_eCAAT_Ent_Release_Notes.txt")
                        End If
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\Auto_eCAAT_Ent_Release_Notes.txt", My.Resources.Auto_eCAAT_Ent_Release_Notes)
                        System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Auto_eCAAT_Ent_Release_Notes.txt")
                    ElseIf Chk_list_Modules.CheckedItems.Item(index).ToString = "S-CAAT" Then
                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\SCAAT_Release_Notes.txt") = True Then
                            File.Delete(pfFolderPath & "\PRISAREX\eCAAT\SCAAT_Release_Notes.txt")
                        End If
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\SCAAT_Release_Notes.txt", My.Resources.SCAAT_Release_Notes)
                        System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\SCAAT_Release_Notes.txt")
                    ElseIf Chk_list_Modules.CheckedItems.Item(index).ToString = "eCAAT Pro" Then
                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Pro_Release_Notes.txt") = True Then
                            File.Delete(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Pro_Release_Notes.txt")
                        End If
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Pro_Release_Notes.txt", My.Resources.eCAAT_Pro_Release_Notes)
                        System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Pro_Release_Notes.txt")
                    ElseIf Chk_list_Modules.CheckedItems.Item(index).ToString = "AUTO eCAATPro" Then
                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Auto_eCAAT_Pro_Release_Notes.txt") = True Then
                            File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Auto_eCAAT_Pro_Release_Notes.txt")
                        End If
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\Auto_eCAAT_Pro_Release_Notes.txt", My.Resources.Auto_eCAAT_Pro_Release_Notes)
                        System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Auto_eCAAT_Pro_Release_Notes.txt")
                    ElseIf Chk_list_Modules.CheckedItems.Item(index).ToString = "AUTO S-CAAT" Then
                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Auto_SCAAT_Release_Notes.txt") = True Then
                            File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Auto_SCAAT_Release_Notes.txt")
                        End If
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\Auto_SCAAT_Release_Notes.txt", My.Resources.Auto_SCAAT_Release_Notes)
                        System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Auto_SCAAT_Release_Notes.txt")
                    End If
                Next
                EndPrb()
            Case Is = "RB_Open_Cust_Portal"
                ' The page opens in the default browser through the shell, and the form is left
                ' open.
                System.Diagnostics.Process.Start("https://portal.example/Customer_Portal/Index_Pages/Login.aspx")
                EndPrb()
            Case Is = "RB_Remove_Win_Software"
                ' EndProgressBar is used here instead of EndPrb, before any prompt appears.
                EndProgressBar()
                Try
                    Dim excelProcesses As Process()
                    ' GetProcessesByName returns an empty array when nothing is running, which
                    ' sends control to the Else branch, where the script runs without a prompt.
                    excelProcesses = Process.GetProcessesByName("EXCEL")
                    If excelProcesses.Length > 0 Then
                        ' Answering No leaves the method at once, so the form stays open and no
                        ' script is generated or run.
                        If MessageBox.Show("Please save your work and close Excel before continuing. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = vbYes Then
                            For Each proc As Process In excelProcesses
                                ' Kill ends each process without letting it save, which is why the
                                ' prompt asks the user to save first.
                                proc.Kill()
                            Next
                            Generate_Bat_Files("Dsbl_Rmv_WNS.bat")
                            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat") = True Then
                                Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat", "")
                            End If

                        Else
                            Exit Sub
                        End If
                    Else
                        Generate_Bat_Files("Dsbl_Rmv_WNS.bat")
                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat") = True Then
                            Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat", "")
                        End If
                    End If
                    ' The form closes only when the whole Try block succeeds. After an exception
                    ' the message below is shown and the form stays open.
                    EndPrb()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show("The software could not be disabled: " & ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case Is = "Show_Enable_Disable_Form"
                EndProgressBar()
                Try
                    ' The shared value is reset before the dialog, so a value left from an earlier
                    ' run cannot trigger an action. Only 2 and 3 are acted on; any other value
                    ' simply closes the form.
                    Returned_Value_From_Custom_Tab = 0
                    Dim Customize As New Frm_Customize_Tabs()
                    Customize.ShowDialog()
                    If Returned_Value_From_Custom_Tab = 2 Then
                        ' Value 2 rewrites the batch file from its embedded resource and runs it.
                        ' Value 3 below writes the disable script from a resource, not through
                        ' Generate_Bat_Files.
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")
                        GC.Collect()
                    ElseIf Returned_Value_From_Custom_Tab = 3 Then
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat", My.Resources.Dsbl_Rmv_WNS)
                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat") = True Then
                            Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\Dsbl_Rmv_WNS.bat", "")
                        End If
                    End If
                    EndPrb()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show("The changes could not be applied: " & ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case Is = "RB_Uninstall_Win_Software"
                ' The bitness test picks which script to generate. The same test is repeated
                ' before running, so both choices always name the same file.
                If Environment.Is64BitOperatingSystem = True Then
                    Generate_Bat_Files("UnI_WNS_64.bat")
                Else
                    Generate_Bat_Files("UnI_WNS_32.bat")
                End If

                Try
                    Dim excelProcesses As Process()
                    excelProcesses = Process.GetProcessesByName("EXCEL")
                    ' The branches with and without running EXCEL processes do the same thing;
                    ' they differ only by the prompt and the Kill loop.
                    If excelProcesses.Length > 0 Then
                        If MessageBox.Show("Please save your work and close Excel before continuing. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = vbYes Then
                            For Each proc As Process In excelProcesses
                                proc.Kill()
                            Next
                            If Environment.Is64BitOperatingSystem = True Then
                                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat") = True Then
                                    Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat", "")
                                End If
                            Else
                                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat") = True Then
                                    Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat", "")
                                End If
                            End If
                            EndPrb()
                            Me.Close()
                        Else
                            ' Declining keeps the form open, but the uninstall script generated
                            ' above stays on disk.
                            Exit Sub
                        End If
                    Else
                        If Environment.Is64BitOperatingSystem = True Then
                            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat") = True Then
                                Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat", "")
                            End If
                        Else
                            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat") = True Then
                                Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat", "")
                            End If
                        End If
                        EndPrb()
                        Me.Close()
                    End If
                Catch ex As Exception
                    ' Unlike the disable branch, this handler ends the progress bar before
                    ' reporting the failure.
                    EndPrb()
                    MessageBox.Show("The software could not be uninstalled: " & ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case Is = "Check_EXE_Load_Updates"
                If My.Computer.Network.IsAvailable Then
                    Dim Check_for_Latest_Versions As Frm_Documents_Available_on_server
                    Check_for_Latest_Versions = New Frm_Documents_Available_on_server
                    Check_for_Latest_Versions.Navigating_from_Ribbon_Menu_Updates_Btn = False
                    EndPrb()
                    ' The False flag set above tells the update form that this call came from
                    ' program load, not from the ribbon button.
                    Check_for_Latest_Versions.Exe_Load_Check_Updates()
                Else
                    EndPrb()
                    MessageBox.Show("Please check your internet Connection!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Case Is = "Surrender_Uninstall_software"
                EndPrb()
                ' The three key lists are read right after Step_1_Fetch_Digit16_From_Registry. If
                ' no demo keys are listed, control goes straight to the confirmation. If demo keys
                ' and at least one paid key are listed, the user is asked first. If only demo keys
                ' are listed, access is refused.
                Step_1_Fetch_Digit16_From_Registry()

                If Digit16_Demo_Arraylist.Count > 0 Then 'If Demo license
                    If Digit16_PAID_Arraylist.Count >= 1 Then 'If PAID license=> Digit16_PAID_Arraylist.Count=2
                        If MessageBox.Show("Free Trail keys cannot be surrendered, Would you like to proceed further and uninstall the software", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = vbYes Then
                            ' GoTo jumps into the Else block so the demo-plus-paid case shares the
                            ' same confirmation and surrender loop.
                            GoTo Proceed_Suregnder_Uninstall_Process
                        Else
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("You don't have access to this menu", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
Proceed_Suregnder_Uninstall_Process:
                    If MessageBox.Show("Are you sure you want to surrender and uninstall the software", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = vbYes Then
                        ' Last_Index marks the final position, so only the dialog for the last key
                        ' gets Surrender_and_Uninstall_function set. With three keys that is i =
                        ' 2; if that last key is a demo key, no dialog gets the flag.
                        Dim Last_Index As Integer = Digit16_ArrayList.Count - 1
                        For i As Integer = 0 To Digit16_ArrayList.Count - 1
                            ' Demo keys are skipped, so only keys missing from
                            ' Digit16_Demo_Arraylist produce a surrender dialog.
                            If Not Digit16_Demo_Arraylist.Contains(Digit16_ArrayList(i).ToString) Then
                                Dim Surrender_Subkey As String = "WinCAAT\Java"
                                Dim registeredUser As String = Nothing
                                Dim Surrender_License As RegistryKey
                                ' The subkey is opened writable under CurrentUser, and the same
                                ' path is opened again later to see whether the surrender removed
                                ' it.
                                Surrender_Subkey = "Software\" & Surrender_Subkey
                                Surrender_License = Registry.CurrentUser.OpenSubKey(Surrender_Subkey, True)
                                registeredUser = CStr(Surrender_License.GetValue("UType"))
                                ' UType is decrypted with gWinPwd and must then parse as a number
                                ' for CDbl. A value of 0 or 1 selects the user type passed to the
                                ' dialog; any other number shows no dialog for this key.
                                registeredUser = DecryprJustMeBoth_Global(gWinPwd, registeredUser)

                                If Not Surrender_License Is Nothing Then
                                    If CDbl(registeredUser) = 0 Then
                                        'MAP is registered as RealUser
                                        If My.Computer.Network.IsAvailable Then

                                            Dim frm_Surrender As New Frm_SurrenderLicense
                                            ' Surrender_from_which_Tab_EXE is indexed with the
                                            ' same i as Digit16_ArrayList, so it must have an
                                            ' entry for every position in that list.
                                            frm_Surrender.Surrender_From_Which_Tab = CInt(Surrender_from_which_Tab_EXE(i))
                                            frm_Surrender.Type_of_user = CStr(0)
                                            ' The option to open Excel afterwards is disabled and
                                            ' cleared, because this flow ends in uninstalling.
                                            frm_Surrender.Chk_Open_Excel.Enabled = False
                                            frm_Surrender.Chk_Open_Excel.Checked = False
                                            If Last_Index = i Then 'Already true
                                                frm_Surrender.Surrender_and_Uninstall_function = True
                                            End If
                                            frm_Surrender.BringToFront()
                                            ' ShowDialog blocks until the surrender form closes,
                                            ' so Activate runs only after that and each key is
                                            ' handled one at a time.
                                            frm_Surrender.ShowDialog()
                                            frm_Surrender.Activate()
                                        Else

                                            MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            ' With no network the whole loop stops, so no
                                            ' remaining key is surrendered and no uninstall
                                            ' starts.
                                            Exit For
                                        End If
                                    ElseIf CDbl(registeredUser) = 1 Then
                                        'MAP is registered as TestUser
                                        If My.Computer.Network.IsAvailable Then

                                            Dim frm_Surrender As New Frm_SurrenderLicense
                                            frm_Surrender.Surrender_From_Which_Tab = CInt(Surrender_from_which_Tab_EXE(i))
                                            frm_Surrender.Type_of_user = CStr(1)
                                            frm_Surrender.Chk_Open_Excel.Enabled = False
                                            frm_Surrender.Chk_Open_Excel.Checked = False
                                            If Last_Index = i Then 'Already true
                                                frm_Surrender.Surrender_and_Uninstall_function = True
                                            End If
                                            frm_Surrender.BringToFront()
                                            frm_Surrender.ShowDialog()
                                            frm_Surrender.Activate()

                                        Else

                                            MessageBox.Show("No internet!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit For
                                        End If
                                    End If
                                    ' The key is closed and opened again to find out whether the
                                    ' surrender dialog deleted it. Only when the reopen returns
                                    ' Nothing does the uninstall below run; otherwise the loop
                                    ' moves on to the next key.
                                    Surrender_License.Close()
                                    Surrender_License = Registry.CurrentUser.OpenSubKey(Surrender_Subkey, True)
                                    If Surrender_License Is Nothing Then
                                        If Environment.Is64BitOperatingSystem = True Then
                                            ' The uninstall script is generated the same way as in
                                            ' the plain uninstall branch, with the bitness test
                                            ' again choosing the 64-bit or 32-bit file.
                                            Generate_Bat_Files("UnI_WNS_64.bat")
                                        Else
                                            Generate_Bat_Files("UnI_WNS_32.bat")
                                        End If
                                        Try
                                            Dim excelProcesses As Process()
                                            excelProcesses = Process.GetProcessesByName("EXCEL")
                                            If excelProcesses.Length > 0 Then
                                                If MessageBox.Show("Please save your work and close Excel before continuing. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = vbYes Then
                                                    For Each proc As Process In excelProcesses
                                                        proc.Kill()
                                                    Next
                                                    If Environment.Is64BitOperatingSystem = True Then
                                                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat") = True Then
                                                            Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat", "")
                                                        End If
                                                    Else
                                                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat") = True Then
                                                            Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat", "")
                                                        End If
                                                    End If
                                                    EndPrb()
                                                    Me.Close()
                                                Else
                                                    ' Declining the EXCEL prompt stops the loop, so any
                                                    ' keys after this one are left unprocessed.
                                                    Exit For
                                                End If
                                            Else
                                                If Environment.Is64BitOperatingSystem = True Then
                                                    If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat") = True Then
                                                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_64.bat", "")
                                                    End If
                                                Else
                                                    If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat") = True Then
                                                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\UnI_WNS_32.bat", "")
                                                    End If
                                                End If
                                                EndPrb()
                                                Me.Close()
                                            End If


                                        Catch ex As Exception
                                            ' A failure in the uninstall is reported here; the
                                            ' loop then continues with the next key.
                                            EndPrb()
                                            MessageBox.Show("The software could not be uninstalled: " & ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        End Try
                                    End If

                                End If

                            End If

                        Next
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The handler is bound to Click and re-reads Checked. If rights are missing and the user
    ''' agrees, an elevated copy is started; if the user refuses, the selection falls back to the
    ''' normal open option.
    ''' </summary>
    Private Sub RB_Excel_Admin_Mode_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Excel_Admin_Mode.Click
        If RB_Excel_Admin_Mode.Checked = True Then
            If Check_for_Admin_Mode() = False Then
                If MessageBox.Show("You need admin rights to perform this action, WinCAAT troubleshooter will restart with admin rights." & vbNewLine & "Do you want to continue?", "WinCAAT Troubleshooter", MessageBoxButtons.YesNo) = vbYes Then
                    ' Application.Exit only asks the message loop to close the forms. The
                    ' statements after it still run, so the elevated copy starts before this
                    ' instance ends.
                    Application.Exit()
                    Dim Process_for_Restart As Process = Nothing
                    Dim RestartProcess As New System.Diagnostics.ProcessStartInfo()
                    RestartProcess.FileName = "C:\ProgramData\PRISAREX\eCAAT\WinCAAT.exe"
                    ' The runas verb takes effect only with UseShellExecute set to True, which is
                    ' what triggers the elevation prompt for the new process.
                    RestartProcess.Verb = "runas"
                    RestartProcess.Arguments = ""
                    RestartProcess.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
                    RestartProcess.UseShellExecute = True
                    Process_for_Restart = System.Diagnostics.Process.Start(RestartProcess)

                Else
                    ' Reverting to RB_Open_Excel means an admin-only option never stays selected
                    ' in a non-elevated session.
                    RB_Open_Excel.Checked = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This follows the same elevation steps as the admin Excel handler, for the uninstall option,
    ''' and falls back to RB_Open_Excel when the user declines.
    ''' </summary>
    Private Sub RB_Uninstall_Win_Software_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Uninstall_Win_Software.Click
        If RB_Uninstall_Win_Software.Checked = True Then
            If Check_for_Admin_Mode() = False Then
                If MessageBox.Show("You need admin rights to perform this action, WinCAAT troubleshooter will restart with admin rights." & vbNewLine & "Do you want to continue?", "WinCAAT Troubleshooter", MessageBoxButtons.YesNo) = vbYes Then
                    ' As above, Exit does not stop this method, so the elevated copy is started
                    ' right after it.
                    Application.Exit()
                    Dim Process_for_Restart As Process = Nothing
                    Dim RestartProcess As New System.Diagnostics.ProcessStartInfo()
                    RestartProcess.FileName = "C:\ProgramData\PRISAREX\eCAAT\WinCAAT.exe"
                    RestartProcess.Verb = "runas"
                    RestartProcess.Arguments = ""
                    RestartProcess.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
                    RestartProcess.UseShellExecute = True
                    Process_for_Restart = System.Diagnostics.Process.Start(RestartProcess)
                Else
                    ' Declining elevation moves the selection off the uninstall option, so a later
                    ' run never reaches the uninstall branch without admin rights.
                    RB_Open_Excel.Checked = True
                End If
            End If
        End If
    End Sub

End Class
End Namespace
