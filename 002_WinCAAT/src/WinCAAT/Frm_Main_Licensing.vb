' Runs as a hidden launcher form that reads its command-line arguments and either opens one of the
' licensing dialogs or runs a once-a-day license check against registry values and, when the
' network is up, a SQL Server database. The daily path runs Load, then
' Pass_Arguments_and_Decide_The_functions_to_Use, then Read_Registry_Details_When_Excel_opens.
' That method compares a stored encrypted date with today, rebinds changed hardware identifiers,
' turns each module's stored expiry into days left, rewrites the WPPS flag list and starts
' BackgroundWorker1. The worker calls Check_With_Server_For_License_Expiry_Date, and
' RunWorkerCompleted then closes the form. Identify_Loc_Current_User is loaded from the UType
' value before any per-module helper runs, and picks Registry.CurrentUser (0) or
' Registry.LocalMachine (1). The six module subkeys Java_e, Java_T, Java_ce, Java_IB, Java_ST and
' Java_CT match positions 0 to 5 of the comma-separated WPPS flag list.
Imports System.Data.SqlClient
Imports Microsoft.Win32

Namespace WinCAAT
Public Class Frm_Main_Licensing

#Region "Variable Declaration"
    ''' <summary>
    ''' Built in Read_Registry_Details_When_Excel_opens as six "True," or "False," pieces in module
    ''' order 0 to 5. The trailing comma is trimmed before the text is stored as the WPPS content.
    ''' </summary>
    Dim WPPS_To_write_in_Registry As String = Nothing
    ''' <summary>
    ''' Set to True when the per-user key was missing, was copied from the machine hive, and a
    ''' machine-wide key exists. It makes the end of Read_Registry_Details_When_Excel_opens offer to
    ''' restart the EXCEL processes so the copied values take effect.
    ''' </summary>
    Dim Copy_Local_Machine_Status As Boolean = False

    ''' <summary>
    ''' Per-module results of the server check, one flag for each of positions 0 to 5. A module with
    ''' no row in the server result keeps False.
    ''' Update_WPPS_Status_After_License_Verified_in_Currentuser joins the six flags, in declaration
    ''' order, into the WPPS flag list.
    ''' </summary>
    Dim eCAAT_Status_server As Boolean = False
    Dim TCAAT_Status_Server As Boolean = False
    Dim eC_Template_Status_Server As Boolean = False
    Dim eCAAT_BI_Status_server As Boolean = False
    Dim eCAAT_TS_Status_Server As Boolean = False
    Dim TC_Template_Status_Server As Boolean = False

    ''' <summary>
    ''' Counts module tables that report a surrendered activation for the serials read from the
    ''' registry. It is only ever incremented in this class, so repeated checks keep adding to it.
    ''' </summary>
    Dim surrender_status_count As Integer = 0

    ''' <summary>
    ''' Set to True just before BackgroundWorker1 starts. The last step of
    ''' Read_Registry_Details_When_Excel_opens then leaves closing the form to RunWorkerCompleted,
    ''' so the form is not closed while the server check is still running.
    ''' </summary>
    Dim Gone_through_with_Server_process As Boolean = False


    ''' <summary>
    ''' Hardware identifiers of the running machine, filled by Get_System_requirements_DEMO. Each
    ''' one is a single space when its read fails.
    ''' Step_1_Fetch_System_Requirements_From_Registry_DEMO compares them with the encrypted copies
    ''' stored in each module subkey.
    ''' </summary>
    Dim Migration_System_MAC_Address_DEMO As String = Nothing
    Dim Migration_System_Mother_Board_DEMO As String = Nothing
    Dim Migration_System_Processor_ID_DEMO As String = Nothing
    Dim Migration_System_VolumeSerial_DEMO As String = Nothing

    Private Available_Registry_Folders As New ArrayList
    Dim strMotherboardID As String
    Dim FUID As String
    Dim MAC_Address As String


    ''' <summary>
    ''' Days left for each module that License_Verified_For_the_Day_Logic_with_all_Modules found
    ''' still valid. The list is cleared at the start of every run, so it holds only the latest
    ''' pass, in module order.
    ''' </summary>
    Dim My_Exipry_days_Count As New ArrayList

    ''' <summary>
    ''' Expiry dates parsed from each module's LANG value. When LANG cannot be read or parsed, the
    ''' field keeps its earlier value, which on a first pass is Date.MinValue. The day difference
    ''' then comes out negative and the module is marked inactive.
    ''' </summary>
    Dim eCAAT_LANG As DateTime
    Dim TCAAT_LANG As DateTime
    Dim eCTemplate_LANG As DateTime
    Dim eCAATBI_LANG As DateTime
    Dim eCAATTS_LANG As DateTime
    Dim TCTemplate_LANG As DateTime

    ''' <summary>
    ''' Holds each serial read from the Digit16 values of the six module subkeys, with no repeats.
    ''' Check_With_Server_For_License_Expiry_Date and Update_Expiry_Modules run one server query per
    ''' entry.
    ''' </summary>
    Dim Digit16_ArrayList As New ArrayList

    ''' <summary>
    ''' Holds the serials whose DPID decrypts to "DEMO", each held once. Each entry goes to the
    ''' demo-specific server check.
    ''' </summary>
    Dim Digit16_Demo_Arraylist As New ArrayList

    ''' <summary>
    ''' Holds the serials whose DPID decrypts to "PAID", each held once. The list is filled
    ''' alongside the other two lists by Step_1_Fetch_Digit16_From_Registry.
    ''' </summary>
    Dim Digit16_PAID_Arraylist As New ArrayList

    ''' <summary>
    ''' Filled by Read_registry_Key_Available_in_registry_For_Server_Validation with the server
    ''' product labels whose module subkey exists in the chosen hive. It is cleared at the start of
    ''' each call.
    ''' </summary>
    Dim Registry_Key_Folder_available As New ArrayList

#End Region


    ''' <summary>
    ''' Hides the form at once, because it only dispatches work and closes itself. args(0) is the
    ''' executable path. The callers pass up to three more values: an action name, a user type or
    ''' tab, and a tab index or label id.
    ''' </summary>
    Private Sub Frm_Main_Licensing_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Hide()

        ' Points to the common application data folder. The add-in .vsto file, the restart test
        ' file and the Tree_DB.mdb file are all resolved under it.
        pfFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

        Dim args() As String = Environment.GetCommandLineArgs

        ' With no arguments after the executable path, the user is asked whether to install the
        ' add-in. Answering No closes the form and returns, so no dispatch happens.
        If args.Length = 1 Then
            If MessageBox.Show("Would you like to install Add-in file", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Call_VSTO_File_With_the_help_of_exe()
            Else
                Me.Close()
                Return
            End If
        End If

        ' First_Argument_Exe is declared but never filled. Only positions 1 to 3 are copied, and a
        ' missing position stays Nothing. No action name then matches in the dispatcher, and the
        ' form stays hidden.
        Dim First_Argument_Exe As String = Nothing
        Dim Second_Argument_Exe As String = Nothing
        Dim Third_Argument_Exe As String = Nothing
        Dim Fourth_Argument_Exe As String = Nothing


        ' Copies arguments by position, so arguments beyond position 3 are ignored. For example,
        ' "Frm_UpgradePlans 1 3" gives Second = "Frm_UpgradePlans", Third = "1" and Fourth = "3".
        For i As Integer = 0 To (args.Length - 1)
            If i = 1 Then
                Second_Argument_Exe = args(1).ToString
            ElseIf i = 2 Then
                Third_Argument_Exe = args(2).ToString
            ElseIf i = 3 Then
                Fourth_Argument_Exe = args(3).ToString
            End If
        Next


        ' Any exception that escapes the dispatcher is dropped here. The dispatcher already
        ' catches its own errors, shows "Invalid path" and closes the form.
        Try
            Me.Hide()
            Pass_Arguments_and_Decide_The_functions_to_Use(Second_Argument_Exe, Third_Argument_Exe, Fourth_Argument_Exe)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' arg_1 names the action. arg_2 is a user type ("0", "1" or, for renewal, the literal text
    ''' "Nothing") or a tab id. arg_3 is a tab index or module label. Each dialog branch hides this
    ''' form, shows the dialog modally and closes this form after the dialog returns.
    ''' </summary>
    Private Sub Pass_Arguments_and_Decide_The_functions_to_Use(ByVal arg_1 As String, ByVal arg_2 As String, ByVal arg_3 As String)

        Dim Second_Argument_Exe As String = arg_1
        Dim Third_Argument_Exe As String = arg_2
        Dim Fourth_Argument_Exe As String = arg_3


        Try

            ' A failure to set the version is ignored, so the requested action still runs.
            Try
                frmactivation.Set_My_Version()
            Catch ex As Exception
            End Try

            ' Runs the daily registry and server license check instead of opening a dialog.
            If Second_Argument_Exe = "Read_Registry_for_the_Day" Then
                Me.Hide()

                Read_Registry_Details_When_Excel_opens()

            ElseIf Second_Argument_Exe = "frmactivation_MU" Then
                ' For this action the user type is fixed at 1. arg_3 is converted to an Integer
                ' tab index, and the tab at that index is removed. For example, "1" removes the
                ' second tab page. Text that is not a number, or an index out of range, throws and
                ' ends in the "Invalid path" message.
                Dim frm As New frmactivation
                frm.UserType = 1
                Check_for_Demo_Paid_License = Fourth_Argument_Exe
                frm.TabControl1.TabPages.RemoveAt(Fourth_Argument_Exe)
                Me.Hide()
                frm.ShowDialog()
                frm.Activate()

                Me.Close()

            ElseIf Second_Argument_Exe = "frmactivation_SU" Then
                ' Same as the previous action, but the user type comes from arg_2 instead of being
                ' fixed at 1.
                Dim frm As New frmactivation
                Check_for_Demo_Paid_License = Fourth_Argument_Exe
                frm.UserType = Third_Argument_Exe
                Check_for_Demo_Paid_License = Fourth_Argument_Exe
                frm.TabControl1.TabPages.RemoveAt(Fourth_Argument_Exe)
                Me.Hide()
                frm.ShowDialog()
                frm.Activate()

                Me.Close()
            ElseIf Second_Argument_Exe = "Frm_SurrenderLicense" Then
                ' Surrender needs two checks in order: the module named by the arg_3 label ("1" to
                ' "6") must not be a DEMO license, and the network must be available. arg_2 only
                ' decides the Type_of_user text handed to the dialog.
                If Third_Argument_Exe = "0" Then
                    ' A False result comes only from a DPID of "DEMO", or from a label outside the
                    ' cases the check handles. Application.Exit is then requested after the
                    ' message.
                    If Check_from_registry_for_Paid_or_Demo_License(Fourth_Argument_Exe) = False Then
                        MessageBox.Show("You dont have access for this menu", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Application.Exit()
                    End If
                    ' My.Computer.Network.IsAvailable only reports whether a network connection
                    ' exists, not whether the license server can be reached.
                    If My.Computer.Network.IsAvailable = True Then
                        Dim frm As New Frm_SurrenderLicense
                        frm.Surrender_From_Which_Tab = Fourth_Argument_Exe
                        frm.Type_of_user = "0"
                        Me.Hide()
                        frm.ShowDialog()
                        frm.Activate()

                        Me.Close()
                    Else
                        MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                ElseIf Third_Argument_Exe = "1" Then
                    If Check_from_registry_for_Paid_or_Demo_License(Fourth_Argument_Exe) = False Then
                        MessageBox.Show("You dont have access for this menu", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Application.Exit()
                    End If
                    If My.Computer.Network.IsAvailable = True Then
                        Dim frm As New Frm_SurrenderLicense
                        frm.Surrender_From_Which_Tab = Fourth_Argument_Exe
                        frm.Type_of_user = "1"
                        Me.Hide()
                        frm.ShowDialog()
                        frm.Activate()

                        Me.Close()
                    Else
                        MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            ElseIf Second_Argument_Exe = "Frm_Activate_Surrendered_License" Then
                ' The reactivation dialog receives arg_2 as its user type without any check on its
                ' value.
                Dim frm As New Frm_Activate_Surrendered_License
                frm.Reactivate_Type_of_user = Third_Argument_Exe
                Me.Hide()
                frm.ShowDialog()
                frm.Activate()
                Me.Close()
            ElseIf Second_Argument_Exe = "Frm_ActivateFormattedSystem_MU" Then
                ' The _MU and _SU variants of this action take the same steps, and both pass arg_2
                ' as the user type.
                Dim frm As New Frm_ActivateFormattedSystem
                frm.UserType = Third_Argument_Exe
                Me.Hide()
                frm.ShowDialog()
                frm.Activate()
                Me.Close()
            ElseIf Second_Argument_Exe = "Frm_ActivateFormattedSystem_SU" Then
                Dim frm As New Frm_ActivateFormattedSystem
                frm.UserType = Third_Argument_Exe
                Me.Hide()
                frm.ShowDialog()
                frm.Activate()
                Me.Close()
            ElseIf Second_Argument_Exe = "FrmUs" Then
                ' The user type for this dialog comes from the registry UType value, not from the
                ' arguments. Get_type_of_User runs again for the second comparison, so the
                ' registry is read twice. A value other than 0 or 1 opens no dialog.
                If Get_type_of_User() = 0 Then
                    Dim frm As New FrmUs
                    frm.AboutUs_From_Which_Tab = Third_Argument_Exe
                    frm.Type_of_user = 0
                    Me.Hide()
                    frm.ShowDialog()
                    frm.Activate()

                    Me.Close()
                ElseIf Get_type_of_User() = 1 Then
                    Dim frm As New FrmUs
                    frm.AboutUs_From_Which_Tab = Third_Argument_Exe
                    frm.Type_of_user = 1
                    Me.Hide()
                    frm.ShowDialog()
                    frm.Activate()

                    Me.Close()
                End If
            ElseIf Second_Argument_Exe = "Frm_UpgradePlans" Then
                ' Upgrade plans need a network connection. arg_2 picks the plan user type 0 or 1,
                ' and arg_3 is the ribbon tab that was selected.
                If Third_Argument_Exe = "0" Then
                    If My.Computer.Network.IsAvailable = True Then
                        Dim frm As New Frm_UpgradePlans
                        frm.RibbonTab_Selected = Fourth_Argument_Exe
                        frm.Type_of_user_Plan = 0
                        Me.Hide()
                        frm.ShowDialog()
                        frm.Activate()

                        Me.Close()
                    Else
                        MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If
                ElseIf Third_Argument_Exe = "1" Then
                    If My.Computer.Network.IsAvailable = True Then
                        Dim frm As New Frm_UpgradePlans
                        frm.RibbonTab_Selected = Fourth_Argument_Exe
                        frm.Type_of_user_Plan = 1
                        Me.Hide()
                        frm.ShowDialog()
                        frm.Activate()

                        Me.Close()
                    Else
                        MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

            ElseIf Second_Argument_Exe = "Frm_Renewal_Lic" Then
                ' "Nothing" here is the literal text passed on the command line, not the VB
                ' Nothing value. It is handed to the renewal dialog unchanged.
                If Third_Argument_Exe = "Nothing" Then
                    Dim frm As New Frm_Renewal_Lic
                    frm.RibbonTab_Selected_For_Lic_Renewal = Fourth_Argument_Exe
                    frm.Renewal_User_Type = "Nothing"
                    Me.Hide()
                    frm.ShowDialog()
                    frm.Activate()

                    Me.Close()
                ElseIf Third_Argument_Exe = "0" Then

                    Dim frm As New Frm_Renewal_Lic
                    frm.RibbonTab_Selected_For_Lic_Renewal = Fourth_Argument_Exe
                    frm.Renewal_User_Type = "0"
                    Me.Hide()
                    frm.ShowDialog()
                    frm.Activate()

                    Me.Close()
                ElseIf Third_Argument_Exe = "1" Then
                    Dim frm As New Frm_Renewal_Lic
                    frm.RibbonTab_Selected_For_Lic_Renewal = Fourth_Argument_Exe
                    frm.Renewal_User_Type = "1"
                    Me.Hide()
                    frm.ShowDialog()
                    frm.Activate()

                    Me.Close()
                End If
            End If

        Catch EX As Exception

            ' Reached for any exception in the dispatch, such as a bad tab index for RemoveAt, or
            ' a missing registry key in Get_type_of_User.
            MessageBox.Show("Invalid path", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Opens the add-in deployment manifest through its shell file association, then closes this
    ''' form. A missing file or failed start is dropped silently.
    ''' </summary>
    Private Sub Call_VSTO_File_With_the_help_of_exe()

        Try
            Dim procstart As System.Diagnostics.ProcessStartInfo
            procstart = New System.Diagnostics.ProcessStartInfo()
            procstart.FileName = pfFolderPath & "\PRISAREX\eCAAT\eCAAT.vsto"
            Me.Hide()
            System.Diagnostics.Process.Start(procstart)
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Reads four hardware identifiers independently, so one failure does not block the others. A
    ''' failed read stores a single space. A stored value then no longer matches, and the comparison
    ''' does not throw.
    ''' </summary>
    Private Sub Get_System_requirements_DEMO()

        Try
            ' MAC address and motherboard id are trimmed. The processor id and volume serial are
            ' not trimmed, so any stored copy must have been written untrimmed for those two to
            ' match.
            Migration_System_MAC_Address_DEMO = cHardware.GetMACAddress.Trim.ToString
        Catch ex As Exception
            Migration_System_MAC_Address_DEMO = " "
        End Try


        Try
            Migration_System_Mother_Board_DEMO = cHardware.GetMotherBoardID.Trim.ToString
        Catch ex As Exception
            Migration_System_Mother_Board_DEMO = " "
        End Try


        Try
            Migration_System_Processor_ID_DEMO = cHardware.GetProcessorId.ToString
        Catch ex As Exception
            Migration_System_Processor_ID_DEMO = " "
        End Try


        Try
            ' Only the volume serial of drive C is compared.
            Migration_System_VolumeSerial_DEMO = cHardware.GetVolumeSerial("C").ToString
        Catch ex As Exception
            Migration_System_VolumeSerial_DEMO = " "
        End Try
    End Sub

    ''' <summary>
    ''' Runs the daily check in order: restore a missing per-user key, load WPPS and UType, leave if
    ''' the stored date is today, refuse a back-dated clock, rebind hardware ids, compute days left
    ''' per module, rewrite WPPS, then start the background server check. The last block handles the
    ''' restart prompt and closes the form when no worker is pending.
    ''' </summary>
    Private Sub Read_Registry_Details_When_Excel_opens()

        Try
            Try

            Catch ex As Exception
            End Try

            Try


                Try
                    ' A missing per-user key is restored from the machine hive through the
                    ' migration helper. The restart prompt is flagged only when the machine hive
                    ' actually holds the key.
                    If Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java") Is Nothing Then
                        Migration_From_eCAAT_to_eCAAT_Family.CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
                        If Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java") Is Nothing = False Then
                            Copy_Local_Machine_Status = True
                        End If

                    End If
                Catch ex As Exception
                    ' Shows the full exception text, unlike the silent catches used everywhere
                    ' else in this method.
                    MsgBox(ex.ToString)
                End Try


            Catch ex As Exception

            End Try

            ' In VB "\\" is two literal backslashes, not an escape. The same text is used for
            ' every open of the main Java key.
            Dim DB_Name As String = "WinCAAT\\Java"
            Dim strUserSettings As String = Nothing
            Dim strEntitlement As String = Nothing
            Dim strAutoUpdate As String = Nothing

            Try
                Dim regKey As Microsoft.Win32.RegistryKey

                regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)
                ' With no per-user key, WPPS is written with the content "0" and the check stops.
                ' Create_Notepad_file_in_WinCAAT_Location_for_WPPS has no Try of its own, so a
                ' failure there lands in the catch of this Try block.
                If regKey Is Nothing Then
                    Create_Notepad_file_in_WinCAAT_Location_for_WPPS("0")
                    Exit Sub
                Else

                    Dim Here As String

                    Here = regKey.GetValue("UserSettings")

                    ' The date of the last check is split over three encrypted values:
                    ' UserSettings holds the day, operatingsystem the month, and GUID the year.
                    ' License_Verified_For_the_Day_Logic_with_all_Modules and CreateRegKeys write
                    ' the same three names.
                    strUserSettings = regKey.GetValue("UserSettings")
                    strEntitlement = regKey.GetValue("operatingsystem")
                    strAutoUpdate = regKey.GetValue("GUID")
                    ' After decryption, WPPS has the shape "<MAC>@<six True/False flags>". Index 1
                    ' of a split on "@" is used further down.
                    Login_Check_WPPS = regKey.GetValue("WPPS")
                    Login_Check_WPPS = DecryprJustMeBoth_Global(gWinPwd, Login_Check_WPPS)
                    ' Sets the global hive selector that every per-module helper below reads. This
                    ' must happen before those helpers run.
                    Identify_Loc_Current_User = regKey.GetValue("UType")
                    Identify_Loc_Current_User = DecryprJustMeBoth_Global(gWinPwd, Identify_Loc_Current_User)

                    Dim CurrentDateValue As CurrentDateCheck

                    Try

                        ' Only applies when UType is 1 and the machine-wide key is gone. The
                        ' helper has then deleted the per-user tree. Every EXCEL process is
                        ' killed, the batch file is run, and the form closes.
                        If Check_for_Local_Machine_registry_Deleted_by_the_User_And_Still_Data_Available_in_Currentuser() = True Then
                            Try
                                ' Kill ends each process without a save prompt. Errors are
                                ' dropped, so a process that cannot be killed does not stop the
                                ' restart.
                                Dim FindEXCEL = Process.GetProcessesByName("EXCEL")
                                If FindEXCEL.Length > 0 Then
                                    For Each arr As Process In FindEXCEL
                                        arr.Kill()
                                    Next
                                End If
                            Catch ex As Exception
                            End Try

                            Try
                                Shell("cmd.exe /C C:\ProgramData\PRISAREX\eCAAT\WinCAAT.bat", AppWinStyle.MinimizedFocus)
                            Catch ex As Exception
                            End Try
                            Me.Close()
                        End If

                    Catch ex As Exception
                    End Try


                    ' The decrypted day, month and year strings are compared with the Integer
                    ' parts of Now through VB implicit conversion. For example, "7" = 7 is True.
                    CurrentDateValue.Day = DecryprJustMeBoth_Global(gWinPwd, strUserSettings)
                    CurrentDateValue.Month = DecryprJustMeBoth_Global(gWinPwd, strEntitlement)
                    CurrentDateValue.Year = DecryprJustMeBoth_Global(gWinPwd, strAutoUpdate)


                    ' Without WPPS nothing is known about which modules are licensed, so the check
                    ' stops here.
                    If Login_Check_WPPS = Nothing Then
                        Exit Sub
                    End If

                    Try
                        Get_System_requirements_DEMO()
                    Catch ex As Exception

                    End Try


                    ' When the stored date equals today, the day's check already ran and the
                    ' recheck is skipped.
                    If CurrentDateValue.Day = Now.Day And CurrentDateValue.Month = Now.Month And CurrentDateValue.Year = Now.Year Then


                        ' Whether KAID holds the marker or any other value, Exit Try leaves the
                        ' enclosing Try, which skips the recheck and regKey.Close. A missing KAID
                        ' throws on ToString, and that exception is caught by the catch of the
                        ' same enclosing Try.
                        If regKey.GetValue("KAID").ToString = "L23I56E467CV" Then

                            Exit Try
                        End If
                        If regKey.GetValue("KAID").ToString IsNot Nothing Then
                            Exit Try
                        End If


                    Else


                        ' A stored date different from today starts a full recheck. The stored
                        ' day, month and year are decrypted again into a separate structure for
                        ' the back-date test.
                        Try
                            Dim CurrentDateValue_for_Checking_back_daTE As CurrentDateCheck
                            CurrentDateValue_for_Checking_back_daTE.Day = DecryprJustMeBoth_Global(gWinPwd, strUserSettings)
                            CurrentDateValue_for_Checking_back_daTE.Month = DecryprJustMeBoth_Global(gWinPwd, strEntitlement)
                            CurrentDateValue_for_Checking_back_daTE.Year = DecryprJustMeBoth_Global(gWinPwd, strAutoUpdate)
                            ' The helper reports True when the clock appears to be earlier than
                            ' the stored check date. The check then stops, so the stored date is
                            ' not overwritten with an earlier one.
                            If Local_Check_For_Back_Dated_Validations(CurrentDateValue_for_Checking_back_daTE.Day, CurrentDateValue_for_Checking_back_daTE.Month, CurrentDateValue_for_Checking_back_daTE.Year) = True Then

                                MessageBox.Show("Please check the System date Settings.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub

                            End If

                            Try
                                ' Replaces stored hardware ids in each module subkey when exactly
                                ' three of the four match, so a single changed component does not
                                ' lose the license.
                                Step_1_Fetch_System_Requirements_From_Registry_DEMO()
                            Catch ex As Exception
                            End Try


                            Dim WPPS_Arry() As String

                            ' Example: "AA-BB@True,False,True,False,False,False" splits into the
                            ' MAC part and the flag list. Index 1 is the flag list.
                            WPPS_Arry = Login_Check_WPPS.Split("@")

                            ' When all six flags are already False no module is licensed, so the
                            ' check stops without a server call.
                            If WPPS_Arry(1).ToString = "False,False,False,False,False,False" Then
                                Exit Sub
                            End If

                            ' Sets the *_New_Logic globals for each module whose stored expiry is
                            ' today or later. Expired modules are marked inactive and their WPPS
                            ' flag is cleared.
                            License_Verified_For_the_Day_Logic_with_all_Modules(WPPS_Arry(1).ToString)
                            WPPS_To_write_in_Registry = Nothing

                            ' Rebuilds the six flags in module order from the *_New_Logic globals.
                            ' For example, valid positions 0 and 2 give
                            ' "True,False,True,False,False,False" once the trailing comma is
                            ' trimmed.
                            Try
                                If IseCAATLicensed_New_Logic = False Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "False,"
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "True,"
                                End If

                                If IsTCAATLicensed_New_Logic = False Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "False,"
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "True,"
                                End If

                                If IseCTemplateLicensed_New_Logic = False Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "False,"
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "True,"
                                End If

                                If IseCAATBILicensed_New_Logic = False Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "False,"
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "True,"
                                End If

                                If IseCAATTSLicensed_New_Logic = False Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "False,"
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "True,"
                                End If

                                If IsTCTemplateLicensed_New_Logic = False Then
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "False,"
                                Else
                                    WPPS_To_write_in_Registry = WPPS_To_write_in_Registry & "True,"
                                End If

                                ' Writes the rebuilt flags with the encrypted MAC prefixed.
                                Create_Notepad_file_in_WinCAAT_Location_for_WPPS(WPPS_To_write_in_Registry.TrimEnd(","))
                            Catch ex As Exception
                            End Try

                            Try
                                ' The server check runs only when a network connection exists.
                                ' Offline, the local result above stands and the form closes at
                                ' the end of this method.
                                If My.Computer.Network.IsAvailable = True Then
                                    Gone_through_with_Server_process = True
                                    BackgroundWorker1.RunWorkerAsync()
                                End If
                            Catch ex As Exception
                                ' RunWorkerAsync throws when the worker is already busy. The form
                                ' then closes right away.
                                Me.Close()
                            End Try

                        Catch ex As Exception
                        End Try

                    End If
                    regKey.Close()

                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try

        Try

            ' Restarting EXCEL is offered only after a copy from the machine hive. When the test
            ' workbook exists, the batch file is given "-a".
            If Copy_Local_Machine_Status = True Then
                If MessageBox.Show("WinCAAT software license detected. Excel has to restart to apply changes, click Yes to restart Excel now or No to do it manually.", "WinCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then

                    Try
                        Dim FindEXCEL = Process.GetProcessesByName("EXCEL")
                        If FindEXCEL.Length > 0 Then
                            For Each arr As Process In FindEXCEL
                                arr.Kill()
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Test_Data1.xlsx") Then
                            Shell("cmd.exe /C C:\ProgramData\PRISAREX\eCAAT\WinCAAT.bat -a", AppWinStyle.MinimizedFocus)
                        Else
                            Shell("cmd.exe /C C:\ProgramData\PRISAREX\eCAAT\WinCAAT.bat", AppWinStyle.MinimizedFocus)
                        End If
                    Catch ex As Exception
                    End Try

                End If
            End If

            ' The form closes here only when no background check was started. Otherwise
            ' RunWorkerCompleted closes it.
            If Gone_through_with_Server_process = False Then

                Me.Close()

            End If


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Applies only when UType is 1. If the machine-wide Java key has gone, the whole per-user tree
    ''' is deleted and True is returned, which triggers the EXCEL restart in the caller. A present
    ''' machine key returns False. UType 0, or a failed delete, ends the function with the default
    ''' False.
    ''' </summary>
    Private Function Check_for_Local_Machine_registry_Deleted_by_the_User_And_Still_Data_Available_in_Currentuser() As Boolean
        Dim DB_Name As String = "WinCAAT\\Java"
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Registry.LocalMachine.OpenSubKey("Software\" & DB_Name, False)

        If Identify_Loc_Current_User = 1 Then
            If (regKey Is Nothing) = True Then

                Try
                    Dim regKey1 As Microsoft.Win32.RegistryKey
                    Dim Folder_Name As String = "WinCAAT"
                    regKey1 = Registry.CurrentUser.OpenSubKey("Software\" & Folder_Name, True)
                    ' The second argument True makes DeleteSubKeyTree throw when the tree is
                    ' missing. The catch below then drops that exception.
                    Registry.CurrentUser.DeleteSubKeyTree("Software\" & Folder_Name, True)
                    Return True
                Catch ex As Exception
                End Try

            Else
                Return False
            End If


        ElseIf Identify_Loc_Current_User = 0 Then

        End If


    End Function

    ''' <summary>
    ''' Runs the same rebind on six keys: the main Java key and then Java_e, Java_T, Java_ce,
    ''' Java_IB and Java_ST. Java_CT is not included. Each key gets its own Try, so a missing key
    ''' only skips that key. The stored ids are rewritten only when exactly three of the four match
    ''' the current machine.
    ''' </summary>
    Private Sub Step_1_Fetch_System_Requirements_From_Registry_DEMO()

        Available_Registry_Folders.Clear()
        Dim Cnt_i As Integer = 0

        Dim MotherBoard_reg As String = Nothing
        Dim FUID_Reg As String = Nothing
        Dim VolumeSerial_reg As String = Nothing
        Dim MAC_Address_reg As String = Nothing
        Dim DB_Name As String = "WinCAAT\\Java"
        Dim User_Created_KeyName As String = Nothing

        Try
            Dim regKey As Microsoft.Win32.RegistryKey

            Cnt_i = 0
            MotherBoard_reg = Nothing
            FUID_Reg = Nothing
            VolumeSerial_reg = Nothing
            MAC_Address_reg = Nothing
            ' UType 0 opens the per-user key writable. UType 1 opens the machine key with writable
            ' set to False. For UType 1 the writes below sit in their own Try, so a write
            ' exception does not skip regKey.Close.
            If Identify_Loc_Current_User = 0 Then
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java", True)
            ElseIf Identify_Loc_Current_User = 1 Then

                Try
                    regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java", False)
                Catch EX As Exception

                End Try
            End If

            ' Pairs of stored and current values: COMPID with motherboard, FUID with processor id,
            ' RFID with volume serial, WID with MAC address.
            MotherBoard_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("COMPID"))
            FUID_Reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("FUID"))
            VolumeSerial_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("RFID"))
            MAC_Address_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("WID"))


            If MotherBoard_reg = Migration_System_Mother_Board_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If FUID_Reg = Migration_System_Processor_ID_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If MAC_Address_reg = Migration_System_MAC_Address_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If VolumeSerial_reg = Migration_System_VolumeSerial_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            ' True only when Cnt_i is 3. For example, motherboard, processor and volume match but
            ' the MAC has changed. Four matches need no rewrite, and two or fewer leave the stored
            ' values untouched.
            If Cnt_i > 2 And Cnt_i < 4 Then


                Dim WPPS_Reg As String = Nothing
                Dim WPPS_Arry() As String

                Dim WPPS As String = 0

                ' A missing "Wpps" value gives the default "0". It has no "@", so the index-1 read
                ' below throws and this key is skipped.
                WPPS_Reg = regKey.GetValue("Wpps", "0")

                WPPS_Reg = DecryprJustMeBoth_Global(gWinPwd, WPPS_Reg)

                WPPS_Arry = WPPS_Reg.Split("@")

                WPPS_Reg = WPPS_Arry(1).ToString

                WPPS_Arry = WPPS_Reg.Split(",")

                ' The flag list is rebuilt from the split entries, and the current MAC is prefixed
                ' before the whole value is encrypted again.
                WPPS = WPPS_Arry(0) & "," & WPPS_Arry(1) & "," & WPPS_Arry(2) & "," & WPPS_Arry(3) & "," & WPPS_Arry(4)

                Dim WPPS_Data As String = Nothing

                WPPS_Data = cHardware.GetMACAddress.Trim.ToString & "@" & WPPS

                ' Besides the four ids, only the main key also rewrites WPPS. The module subkeys
                ' below rewrite just the four ids.
                If Identify_Loc_Current_User = 0 Then

                    regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                    regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                    regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                    regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))
                    regKey.SetValue("WPPS", EncryptJustMeBoth_Global(gWinPwd, WPPS_Data))


                ElseIf Identify_Loc_Current_User = 1 Then

                    Try
                        regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                        regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                        regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                        regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))
                        regKey.SetValue("WPPS", EncryptJustMeBoth_Global(gWinPwd, WPPS_Data))
                    Catch ex As Exception
                    End Try

                End If
            End If
            regKey.Close()
        Catch ex As Exception
        End Try

        Try
            'For eCAAT
            Cnt_i = 0
            MotherBoard_reg = Nothing
            FUID_Reg = Nothing
            VolumeSerial_reg = Nothing
            MAC_Address_reg = Nothing
            Dim regKey As Microsoft.Win32.RegistryKey
            If Identify_Loc_Current_User = 0 Then

                ' Same rebind as the main key, applied to the Java_e subkey. The LANG value read
                ' below is not used in the rewrite.
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_e", True)

            ElseIf Identify_Loc_Current_User = 1 Then
                Try
                    regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_e", False)
                Catch EX As Exception
                End Try
            End If
            MotherBoard_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("COMPID"))
            FUID_Reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("FUID"))
            VolumeSerial_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("RFID"))
            MAC_Address_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("WID"))

            If MotherBoard_reg = Migration_System_Mother_Board_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If FUID_Reg = Migration_System_Processor_ID_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If MAC_Address_reg = Migration_System_MAC_Address_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If VolumeSerial_reg = Migration_System_VolumeSerial_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            ' Again true only for exactly three matching ids out of four.
            If Cnt_i > 2 And Cnt_i < 4 Then

                Dim eCAAT_LANG_REG As String = Nothing

                eCAAT_LANG_REG = regKey.GetValue("LANG", "0")
                If Identify_Loc_Current_User = 0 Then

                    regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                    regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                    regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                    regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))

                ElseIf Identify_Loc_Current_User = 1 Then
                    Try
                        regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                        regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                        regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                        regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))
                    Catch ex As Exception
                    End Try

                End If
            End If
            regKey.Close()
        Catch ex As Exception
        End Try

        Try
            'For TCAAT
            Cnt_i = 0
            MotherBoard_reg = Nothing
            FUID_Reg = Nothing
            VolumeSerial_reg = Nothing
            MAC_Address_reg = Nothing
            Dim regKey As Microsoft.Win32.RegistryKey
            If Identify_Loc_Current_User = 0 Then

                ' Same rebind for the Java_T subkey.
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_T", True)

            ElseIf Identify_Loc_Current_User = 1 Then

                Try
                    regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_T", False)
                Catch EX As Exception

                End Try
            End If
            MotherBoard_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("COMPID"))
            FUID_Reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("FUID"))
            VolumeSerial_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("RFID"))
            MAC_Address_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("WID"))

            If MotherBoard_reg = Migration_System_Mother_Board_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If FUID_Reg = Migration_System_Processor_ID_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If MAC_Address_reg = Migration_System_MAC_Address_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If VolumeSerial_reg = Migration_System_VolumeSerial_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If Cnt_i > 2 And Cnt_i < 4 Then


                Dim eCAAT_LANG_REG As String = Nothing
                eCAAT_LANG_REG = regKey.GetValue("LANG", "0")
                If Identify_Loc_Current_User = 0 Then

                    regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                    regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                    regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                    regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))

                ElseIf Identify_Loc_Current_User = 1 Then
                    Try
                        regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                        regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                        regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                        regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))
                    Catch ex As Exception
                    End Try

                End If
            End If
            regKey.Close()
        Catch ex As Exception
        End Try

        Try
            'For eC_Template
            Cnt_i = 0
            MotherBoard_reg = Nothing
            FUID_Reg = Nothing
            VolumeSerial_reg = Nothing
            MAC_Address_reg = Nothing
            Dim regKey As Microsoft.Win32.RegistryKey
            If Identify_Loc_Current_User = 0 Then

                ' Same rebind for the Java_ce subkey.
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_ce", True)

            ElseIf Identify_Loc_Current_User = 1 Then

                Try
                    regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_ce", False)
                Catch EX As Exception

                End Try
            End If
            MotherBoard_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("COMPID"))
            FUID_Reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("FUID"))
            VolumeSerial_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("RFID"))
            MAC_Address_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("WID"))

            If MotherBoard_reg = Migration_System_Mother_Board_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If FUID_Reg = Migration_System_Processor_ID_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If MAC_Address_reg = Migration_System_MAC_Address_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If VolumeSerial_reg = Migration_System_VolumeSerial_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If Cnt_i > 2 And Cnt_i < 4 Then


                Dim eCAAT_LANG_REG As String = Nothing
                eCAAT_LANG_REG = regKey.GetValue("LANG", "0")

                If Identify_Loc_Current_User = 0 Then

                    regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                    regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                    regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                    regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))

                ElseIf Identify_Loc_Current_User = 1 Then
                    Try
                        regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                        regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                        regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                        regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))
                    Catch ex As Exception
                    End Try

                End If
            End If
            regKey.Close()
        Catch ex As Exception
        End Try

        Try
            'For eCAAT_BI
            Cnt_i = 0
            MotherBoard_reg = Nothing
            FUID_Reg = Nothing
            VolumeSerial_reg = Nothing
            MAC_Address_reg = Nothing
            Dim regKey As Microsoft.Win32.RegistryKey
            If Identify_Loc_Current_User = 0 Then

                ' Same rebind for the Java_IB subkey.
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_IB", True)

            ElseIf Identify_Loc_Current_User = 1 Then

                Try
                    regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_IB", False)
                Catch EX As Exception

                End Try
            End If
            MotherBoard_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("COMPID"))
            FUID_Reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("FUID"))
            VolumeSerial_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("RFID"))
            MAC_Address_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("WID"))

            If MotherBoard_reg = Migration_System_Mother_Board_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If FUID_Reg = Migration_System_Processor_ID_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If MAC_Address_reg = Migration_System_MAC_Address_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If VolumeSerial_reg = Migration_System_VolumeSerial_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If Cnt_i > 2 And Cnt_i < 4 Then


                Dim eCAAT_LANG_REG As String = Nothing
                eCAAT_LANG_REG = regKey.GetValue("LANG", "0")
                If Identify_Loc_Current_User = 0 Then

                    regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                    regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                    regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                    regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))

                ElseIf Identify_Loc_Current_User = 1 Then
                    Try
                        regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                        regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                        regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                        regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))
                    Catch ex As Exception
                    End Try

                End If
            End If
            regKey.Close()
        Catch ex As Exception
        End Try

        Try
            'For eCAAT TS

            Cnt_i = 0
            MotherBoard_reg = Nothing
            FUID_Reg = Nothing
            VolumeSerial_reg = Nothing
            MAC_Address_reg = Nothing
            Dim regKey As Microsoft.Win32.RegistryKey
            If Identify_Loc_Current_User = 0 Then

                ' Same rebind for the Java_ST subkey, the last one handled.
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_ST", True)

            ElseIf Identify_Loc_Current_User = 1 Then

                Try
                    regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_ST", False)
                Catch EX As Exception

                End Try
            End If
            MotherBoard_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("COMPID"))
            FUID_Reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("FUID"))
            VolumeSerial_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("RFID"))
            MAC_Address_reg = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("WID"))

            If MotherBoard_reg = Migration_System_Mother_Board_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If FUID_Reg = Migration_System_Processor_ID_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If MAC_Address_reg = Migration_System_MAC_Address_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If VolumeSerial_reg = Migration_System_VolumeSerial_DEMO Then
                Cnt_i = Cnt_i + 1
            End If

            If Cnt_i > 2 And Cnt_i < 4 Then


                Dim eCAAT_LANG_REG As String = Nothing
                eCAAT_LANG_REG = regKey.GetValue("LANG", "0")
                If Identify_Loc_Current_User = 0 Then

                    regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                    regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                    regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                    regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))

                ElseIf Identify_Loc_Current_User = 1 Then
                    Try
                        regKey.SetValue("COMPID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Mother_Board_DEMO))
                        regKey.SetValue("FUID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_Processor_ID_DEMO))
                        regKey.SetValue("WID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_MAC_Address_DEMO))
                        regKey.SetValue("RFID", EncryptJustMeBoth_Global(gWinPwd, Migration_System_VolumeSerial_DEMO))
                    Catch ex As Exception
                    End Try

                End If
            End If
            regKey.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Takes the six-flag list and, for each position holding "True", opens that module's subkey.
    ''' It decrypts and parses LANG as the expiry and counts the days from the current date. A
    ''' negative count marks the module inactive; otherwise the count is stored in KLID. It finishes
    ''' by stamping today's date and the KAID marker in the per-user key, which the next run's
    ''' same-day test reads.
    ''' </summary>
    Private Sub License_Verified_For_the_Day_Logic_with_all_Modules(ByVal Decrypted_WPPS As String)
        Dim Arrey_Decrypt() As String

        Try
            ' Cleared so the days-left list reflects only this pass.
            My_Exipry_days_Count.Clear()
            Arrey_Decrypt = Decrypted_WPPS.Split(",")

            Dim DB_Name As String = Nothing
            Dim regKey As Microsoft.Win32.RegistryKey
            Dim Eexpiry_days As String = Nothing
            Dim Server_DATE_As_Current_Date As DateTime
            Dim Offline_check As Integer = 0

            Try
                ' The helper supplies the reference "current" date. If it throws, the local date
                ' is used instead. The dd/MM/yyyy text is converted back to a DateTime by VB
                ' implicit conversion, so the current culture's date order applies.
                Server_DATE_As_Current_Date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_CurrentDate()
            Catch ex As Exception

                Server_DATE_As_Current_Date = Now.Date.ToString("dd/MM/yyyy")
            End Try

            ' The loop runs over the split list, so a list shorter than six entries checks only
            ' the positions it has.
            For i As Integer = 0 To Arrey_Decrypt.Count - 1
                Offline_check = 0
                If i = 0 Then

                    Try
                        ' Position 0 uses subkey Java_e, App_Type 0 and the inactive label for
                        ' that module.
                        If Arrey_Decrypt(0) = "True" Then
                            DB_Name = "WinCAAT\\Java_e"
                            If Identify_Loc_Current_User = 0 Then

                                regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)
                            ElseIf Identify_Loc_Current_User = 1 Then

                                Try
                                    regKey = Registry.LocalMachine.OpenSubKey("Software\" & DB_Name, False)
                                Catch EX As Exception

                                End Try

                            End If
                            Try
                                ' LANG holds the encrypted expiry. The migration helper parses it
                                ' into a Date.
                                Dim eCAAT_LANG_REG As String = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("LANG")).ToString

                                Dim LANG_NEW As Date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(eCAAT_LANG_REG)
                                eCAAT_LANG = LANG_NEW
                            Catch ex As Exception
                            End Try

                            Try

                                ' Example: a current date of day 10 and an expiry of day 15 in the
                                ' same month give 5. An expiry of day 8 gives -2. An expiry of day
                                ' 10 gives 0, which still counts as valid.
                                Offline_check = DateDiff(DateInterval.Day, Server_DATE_As_Current_Date.Date, eCAAT_LANG.Date)

                                ' Expired: KLID becomes an encrypted 0. The helper then writes the
                                ' inactive label and clears this module's WPPS flag, which can
                                ' delete the whole tree when every flag ends up False.
                                If Offline_check < 0 Then
                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, 0))
                                    Modifty_Registry_Values_to_each_Applications("Java_e", 0, "eCAAT_Inactive")

                                Else

                                    ' Only a valid module sets its *_New_Logic global. The
                                    ' caller's WPPS rebuild reads that global.
                                    IseCAATLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(Offline_check)

                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, Offline_check))

                                End If

                            Catch ex As Exception
                            End Try
                        End If

                    Catch ex As Exception
                    End Try

                ElseIf i = 1 Then
                    Try
                        ' Position 1 uses subkey Java_T and App_Type 1. The steps are the same as
                        ' for position 0.
                        If Arrey_Decrypt(1) = "True" Then

                            DB_Name = "WinCAAT\\Java_T"
                            If Identify_Loc_Current_User = 0 Then

                                regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)
                            ElseIf Identify_Loc_Current_User = 1 Then

                                Try
                                    regKey = Registry.LocalMachine.OpenSubKey("Software\" & DB_Name, False)
                                Catch EX As Exception

                                End Try

                            End If
                            Try

                                Dim TCAAT_LANG_REG As String = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("LANG")).ToString

                                Dim LANG_NEW As Date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(TCAAT_LANG_REG)
                                TCAAT_LANG = LANG_NEW

                            Catch ex As Exception
                            End Try

                            Try

                                Offline_check = DateDiff(DateInterval.Day, Server_DATE_As_Current_Date.Date, TCAAT_LANG.Date)

                                If Offline_check < 0 Then

                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, 0))
                                    Modifty_Registry_Values_to_each_Applications("Java_T", 1, "TCAAT_Inactive")
                                Else
                                    IsTCAATLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(Offline_check)

                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, Offline_check))

                                End If

                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try

                ElseIf i = 2 Then


                    Try
                        ' Position 2 opens Java_ce but marks inactive through "Java_CE". Registry
                        ' key names are case-insensitive, so both open the same subkey.
                        If Arrey_Decrypt(2) = "True" Then

                            DB_Name = "WinCAAT\\Java_ce"
                            If Identify_Loc_Current_User = 0 Then

                                regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)
                            ElseIf Identify_Loc_Current_User = 1 Then

                                Try
                                    regKey = Registry.LocalMachine.OpenSubKey("Software\" & DB_Name, False)
                                Catch EX As Exception

                                End Try

                            End If
                            Try
                                Dim eCAAT_LANG_REG As String = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("LANG")).ToString
                                Dim eC_Template_LANG_NEW As Date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(eCAAT_LANG_REG)

                                eCTemplate_LANG = eC_Template_LANG_NEW
                            Catch ex As Exception
                            End Try

                            Try

                                Offline_check = DateDiff(DateInterval.Day, Server_DATE_As_Current_Date.Date, eCTemplate_LANG.Date)

                                If Offline_check < 0 Then


                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, 0))
                                    Modifty_Registry_Values_to_each_Applications("Java_CE", 2, "eCTemplate_Inactive")
                                Else
                                    IseCTemplateLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(Offline_check)

                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, Offline_check))

                                End If
                            Catch ex As Exception
                            End Try
                        End If

                    Catch ex As Exception
                    End Try

                ElseIf i = 3 Then
                    Try

                        ' Position 3 uses subkey Java_IB and App_Type 3.
                        If Arrey_Decrypt(3) = "True" Then

                            DB_Name = "WinCAAT\\Java_IB"
                            If Identify_Loc_Current_User = 0 Then

                                regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)
                            ElseIf Identify_Loc_Current_User = 1 Then

                                Try
                                    regKey = Registry.LocalMachine.OpenSubKey("Software\" & DB_Name, False)
                                Catch EX As Exception

                                End Try

                            End If
                            Try
                                Dim eCAAT_LANG_REG As String = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("LANG")).ToString
                                Dim eCAAT_BI_LANG_NEW As Date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(eCAAT_LANG_REG)

                                eCAATBI_LANG = eCAAT_BI_LANG_NEW
                            Catch ex As Exception
                            End Try

                            Try

                                Offline_check = DateDiff(DateInterval.Day, Server_DATE_As_Current_Date.Date, eCAATBI_LANG.Date)

                                If Offline_check < 0 Then


                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, 0))
                                    Modifty_Registry_Values_to_each_Applications("Java_IB", 3, "eCAATBI_Inactive")
                                Else
                                    IseCAATBILicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(Offline_check)

                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, Offline_check))

                                End If
                            Catch ex As Exception
                            End Try
                        End If

                    Catch ex As Exception
                    End Try

                ElseIf i = 4 Then
                    Try
                        ' Position 4 uses subkey Java_ST and App_Type 4.
                        If Arrey_Decrypt(4) = "True" Then

                            DB_Name = "WinCAAT\\Java_ST"
                            If Identify_Loc_Current_User = 0 Then

                                regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)
                            ElseIf Identify_Loc_Current_User = 1 Then

                                Try
                                    regKey = Registry.LocalMachine.OpenSubKey("Software\" & DB_Name, False)
                                Catch EX As Exception

                                End Try

                            End If
                            Try
                                Dim eCAAT_LANG_REG As String = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("LANG")).ToString
                                Dim eCAAT_TS_LANG_NEW As Date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(eCAAT_LANG_REG)

                                eCAATTS_LANG = eCAAT_TS_LANG_NEW
                            Catch ex As Exception
                            End Try

                            Try

                                Offline_check = DateDiff(DateInterval.Day, Server_DATE_As_Current_Date.Date, eCAATTS_LANG.Date)

                                If Offline_check < 0 Then

                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, 0))
                                    Modifty_Registry_Values_to_each_Applications("Java_ST", 4, "eCAATTS_Inactive")
                                Else
                                    IseCAATTSLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(Offline_check)

                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, Offline_check))

                                End If

                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try

                ElseIf i = 5 Then

                    Try
                        ' Position 5 uses subkey Java_CT and App_Type 5.
                        If Arrey_Decrypt(5) = "True" Then
                            DB_Name = "WinCAAT\\Java_CT"
                            If Identify_Loc_Current_User = 0 Then

                                regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)
                            ElseIf Identify_Loc_Current_User = 1 Then

                                Try
                                    regKey = Registry.LocalMachine.OpenSubKey("Software\" & DB_Name, False)
                                Catch EX As Exception

                                End Try

                            End If
                            Try
                                Dim eCAAT_LANG_REG As String = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("LANG")).ToString
                                Dim TCTemplate_LANG_NEW As Date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(eCAAT_LANG_REG)

                                TCTemplate_LANG = TCTemplate_LANG_NEW
                            Catch ex As Exception
                            End Try

                            Try

                                Offline_check = DateDiff(DateInterval.Day, Server_DATE_As_Current_Date.Date, TCTemplate_LANG.Date)

                                If Offline_check < 0 Then

                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, 0))

                                    Modifty_Registry_Values_to_each_Applications("Java_CT", 5, "TCTemplate_Inactive")
                                Else
                                    IsTCTemplateLicensed_New_Logic = True
                                    My_Exipry_days_Count.Add(Offline_check)

                                    regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, Offline_check))

                                End If
                            Catch ex As Exception
                            End Try

                        End If

                    Catch ex As Exception

                    End Try

                End If

            Next

            ' The stamp always goes to the per-user main key, whatever the hive selector says.
            Try


                DB_Name = "WinCAAT\\Java"
                regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)

                ' The fixed KAID marker is one of the values the same-day test in
                ' Read_Registry_Details_When_Excel_opens checks for.
                regKey.SetValue("KAID", "L23I56E467CV")

                Dim CurrentDateValue As CurrentDate

                ' The stamp uses the local clock, not the reference date used for the day counts
                ' above.
                CurrentDateValue.Day = Date.Now.Day.ToString
                CurrentDateValue.Month = Date.Now.Month.ToString
                CurrentDateValue.Year = Date.Now.Year.ToString

                CurrentDateValue.Day = EncryptJustMeBoth_Global(gWinPwd, CurrentDateValue.Day)
                CurrentDateValue.Month = EncryptJustMeBoth_Global(gWinPwd, CurrentDateValue.Month)
                CurrentDateValue.Year = EncryptJustMeBoth_Global(gWinPwd, CurrentDateValue.Year)

                regKey.SetValue("UserSettings", CurrentDateValue.Day)
                regKey.SetValue("operatingsystem", CurrentDateValue.Month)
                regKey.SetValue("GUID", CurrentDateValue.Year)

            Catch ex As Exception
            End Try
            regKey.Close()

        Catch ex As Exception
            ' Any error outside the per-module Try blocks is shown to the user as the full
            ' exception text.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the Digit16 serial and DPID type from each of the six module subkeys, read-only, in
    ''' the chosen hive. It fills the overall, PAID and DEMO lists without repeats. A missing subkey
    ''' leaves regKey Nothing, so its block throws and that module is skipped.
    ''' </summary>
    Private Sub Step_1_Fetch_Digit16_From_Registry()
        ' All three lists are cleared, so only serials present in the registry now remain.
        Digit16_ArrayList.Clear()
        Digit16_Demo_Arraylist.Clear()
        Digit16_PAID_Arraylist.Clear()

        Dim DB_Name As String = "WinCAAT\\Java"

        Dim regKey As Microsoft.Win32.RegistryKey
        Dim Digit16_digit As String = Nothing
        Dim DPID_digit As String = Nothing


        Try
            'For eCAT 

            Digit16_digit = Nothing
            DPID_digit = Nothing

            If Identify_Loc_Current_User = 0 Then
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_e", False)
            ElseIf Identify_Loc_Current_User = 1 Then
                regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_e", False)
            End If


            ' Both values are stored encrypted.
            Digit16_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("Digit16"))
            DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))
            regKey.Close()

            ' A DPID other than "PAID" or "DEMO" leaves the serial only in the overall list. For
            ' example, Java_e and Java_T sharing serial X as PAID gives PAID = [X] and overall =
            ' [X].
            If DPID_digit = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_PAID_Arraylist.Add(Digit16_digit)
                End If
            ElseIf DPID_digit = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_Demo_Arraylist.Add(Digit16_digit)
                End If
            End If

            If Digit16_ArrayList.Contains(Digit16_digit) = False Then
                Digit16_ArrayList.Add(Digit16_digit)
            End If

        Catch ex As Exception
        End Try

        ' Same steps for Java_T, then the next blocks handle Java_ce, Java_IB, Java_ST and Java_CT
        ' in that order.
        Try
            Digit16_digit = Nothing
            DPID_digit = Nothing
            If Identify_Loc_Current_User = 0 Then
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_T", False)
            ElseIf Identify_Loc_Current_User = 1 Then
                regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_T", False)
            End If

            Digit16_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("Digit16"))
            DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))
            regKey.Close()

            If DPID_digit = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_PAID_Arraylist.Add(Digit16_digit)
                End If
            ElseIf DPID_digit = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_Demo_Arraylist.Add(Digit16_digit)
                End If
            End If
            If Digit16_ArrayList.Contains(Digit16_digit) = False Then
                Digit16_ArrayList.Add(Digit16_digit)
            End If
        Catch ex As Exception
        End Try

        Try
            Digit16_digit = Nothing
            DPID_digit = Nothing
            If Identify_Loc_Current_User = 0 Then
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_ce", False)
            ElseIf Identify_Loc_Current_User = 1 Then
                regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_ce", False)
            End If

            Digit16_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("Digit16"))
            DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))
            regKey.Close()

            If DPID_digit = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_PAID_Arraylist.Add(Digit16_digit)
                End If
            ElseIf DPID_digit = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_Demo_Arraylist.Add(Digit16_digit)
                End If
            End If
            If Digit16_ArrayList.Contains(Digit16_digit) = False Then
                Digit16_ArrayList.Add(Digit16_digit)
            End If
        Catch ex As Exception
        End Try

        Try
            Digit16_digit = Nothing
            DPID_digit = Nothing
            If Identify_Loc_Current_User = 0 Then
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_IB", False)
            ElseIf Identify_Loc_Current_User = 1 Then
                regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_IB", False)
            End If

            Digit16_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("Digit16"))
            DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))
            regKey.Close()

            If DPID_digit = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_PAID_Arraylist.Add(Digit16_digit)
                End If
            ElseIf DPID_digit = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_Demo_Arraylist.Add(Digit16_digit)
                End If
            End If
            If Digit16_ArrayList.Contains(Digit16_digit) = False Then
                Digit16_ArrayList.Add(Digit16_digit)
            End If
        Catch ex As Exception
        End Try

        Try
            Digit16_digit = Nothing
            DPID_digit = Nothing
            If Identify_Loc_Current_User = 0 Then
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_ST", False)
            ElseIf Identify_Loc_Current_User = 1 Then
                regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_ST", False)
            End If

            Digit16_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("Digit16"))
            DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))
            regKey.Close()

            If DPID_digit = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_PAID_Arraylist.Add(Digit16_digit)
                End If
            ElseIf DPID_digit = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_Demo_Arraylist.Add(Digit16_digit)
                End If
            End If
            If Digit16_ArrayList.Contains(Digit16_digit) = False Then
                Digit16_ArrayList.Add(Digit16_digit)
            End If
        Catch ex As Exception
        End Try

        Try
            Digit16_digit = Nothing
            DPID_digit = Nothing
            If Identify_Loc_Current_User = 0 Then
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_CT", False)
            ElseIf Identify_Loc_Current_User = 1 Then
                regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\Java_CT", False)
            End If

            Digit16_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("Digit16"))
            DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))
            regKey.Close()

            If DPID_digit = "PAID" Then
                If Digit16_PAID_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_PAID_Arraylist.Add(Digit16_digit)
                End If
            ElseIf DPID_digit = "DEMO" Then
                If Digit16_Demo_Arraylist.Contains(Digit16_digit) = False Then
                    Digit16_Demo_Arraylist.Add(Digit16_digit)
                End If
            End If
            If Digit16_ArrayList.Contains(Digit16_digit) = False Then
                Digit16_ArrayList.Add(Digit16_digit)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Asks the license database which modules are still valid for each registry serial on this
    ''' motherboard and MAC. It returns False when offline, on an error, or when no row comes back;
    ''' for UType 0 with no rows it first deletes the per-user tree. Otherwise it updates each
    ''' module's KLID, DPID and expiry, marks expired modules, stamps the server date and rewrites
    ''' WPPS, then returns True.
    ''' </summary>
    Private Function Check_With_Server_For_License_Expiry_Date() As Boolean

        Dim Server_Expiry_date As Date
        Dim digit16 As String = Nothing
        Dim MAC_Id As String = Nothing
        Try


            ' Without a network connection nothing on the server is read, and the caller keeps the
            ' local result.
            If My.Computer.Network.IsAvailable = True Then
            Else
                Return False
            End If

            ' Refreshes the serial lists first, because every query below takes one serial from
            ' Digit16_ArrayList.
            Step_1_Fetch_Digit16_From_Registry()

            ' Every serial goes through the migration helper's module check, and the demo serials
            ' also go through its demo variant, before the expiry queries run.
            For i As Integer = 0 To Digit16_ArrayList.Count - 1
                Migration_From_eCAAT_to_eCAAT_Family.Check_for_Modules_Activated_for_Specified_Serial_Number(Digit16_ArrayList(i))
            Next

            For i As Integer = 0 To Digit16_Demo_Arraylist.Count - 1
                Migration_From_eCAAT_to_eCAAT_Family.Check_for_Modules_Activated_for_Specified_Serial_Number_DEMO(Digit16_Demo_Arraylist(i))
            Next

            ' Read fresh and trimmed here, and bound to @MotherBoard and @MacAddress, so a server
            ' row must match this machine exactly.
            Dim strMotherboardID As String = cHardware.GetMotherBoardID.Trim.ToString
            Dim strMacAddress As String = cHardware.GetMACAddress.Trim.ToString

            Dim eCAAT_names As New ArrayList
            Dim Expiry_days_of_all_Modules As New ArrayList
            Dim eCAAT_type As New ArrayList

            ' One connection and one query per serial. Rows from every serial add to the same
            ' three lists, so their positions stay aligned.
            For i As Integer = 0 To Digit16_ArrayList.Count - 1

                Dim command_lic As String = Nothing

                Using con As New SqlConnection(CRM_Connection_String)
                    con.Open()

                    ' Two statements in one batch: a UNION ALL over the six paid module tables,
                    ' each joined to the serial table and filtered to rows that are not
                    ' surrendered and not yet expired, and a UNION ALL of five demo checks. Each
                    ' row gives a product label, the expiry, the shifted server "now" and PAID or
                    ' DEMO.
                    command_lic = "select 'eCAAT' as [Product], DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_eCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_eCAAT.Mother_board = @MotherBoard and SerialNoKey_MST_eCAAT.Mac_Address = @MacAddress and SerialNoKey_MST_eCAAT.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) > = " & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                "  union all" & _
                                                " select 'TCAAT' as [Product], DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_TCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_TCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_TCAAT.Mother_board = @MotherBoard and SerialNoKey_MST_TCAAT.Mac_Address = @MacAddress and SerialNoKey_MST_TCAAT.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) > = " & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                "  union all" & _
                                                " select 'eC Template' as [Product], DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_eCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_eCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_eCTemplate.Mother_board = @MotherBoard and SerialNoKey_MST_eCTemplate.Mac_Address = @MacAddress and SerialNoKey_MST_eCTemplate.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) > =" & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                "  union all" & _
                                                " select 'eCAAT BI' as [Product], DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_eCAAT_BI Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_eCAAT_BI.Mother_board = @MotherBoard and SerialNoKey_MST_eCAAT_BI.Mac_Address = @MacAddress and SerialNoKey_MST_eCAAT_BI.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) > = " & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                "  union all" & _
                                                " select 'eCAAT TS' as [Product], DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_eCAAT_TS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_eCAAT_TS.Mother_board = @MotherBoard and SerialNoKey_MST_eCAAT_TS.Mac_Address = @MacAddress and SerialNoKey_MST_eCAAT_TS.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) > = " & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                "  union all" & _
                                                " select 'TC Template' as [Product], DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_TCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate.Sc_No and SerialNoKey_MST_TCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_TCTemplate.Mother_board = @MotherBoard and SerialNoKey_MST_TCTemplate.Mac_Address = @MacAddress and SerialNoKey_MST_TCTemplate.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) > = " & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                " Select 'eCAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'DEMO' as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Serial and Mother_board = @MotherBoard and Mac_Address = @MacAddress and eCAAT = 1 and Activation_status = 1 and  DATEADD(day,No_of_days_License,Activated_Date) > =" & _
                                                " DATEADD(minute,@Minutes,GETDATE())" & _
                                                " union all " & _
                                                " Select 'TCAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'DEMO' as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Serial and Mother_board = @MotherBoard and Mac_Address = @MacAddress and TCAAT = 1 and Activation_status = 1 and  DATEADD(day,No_of_days_License,Activated_Date) > =" & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                " union all " & _
                                                " Select 'eC Template' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'DEMO'  as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Serial and Mother_board = @MotherBoard and Mac_Address = @MacAddress and eC_Template = 1 and Activation_status = 1 and  DATEADD(day,No_of_days_License,Activated_Date) > =" & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                " union all " & _
                                                " Select 'eCAAT BI' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'DEMO'  as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Serial and Mother_board = @MotherBoard and Mac_Address = @MacAddress and eCAAT_BI = 1 and Activation_status = 1  and  DATEADD(day,No_of_days_License,Activated_Date) > =" & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                " union all " & _
                                                " Select 'eCAAT TS' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'DEMO'  as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Serial and Mother_board = @MotherBoard and Mac_Address = @MacAddress and eCAAT_TS = 1 and Activation_status = 1 and   DATEADD(day,No_of_days_License,Activated_Date) > =" & _
                                                " DATEADD(minute,@Minutes,GETDATE()) "

                    Using cmd As New SqlCommand(command_lic, con)
                        cmd.Parameters.AddWithValue("@Serial", Digit16_ArrayList(i).ToString)
                        cmd.Parameters.AddWithValue("@MotherBoard", strMotherboardID.ToString)
                        cmd.Parameters.AddWithValue("@MacAddress", strMacAddress.ToString)
                        ' The @Minutes offset shifts the server's GETDATE(), so both the expiry
                        ' filter and the returned "now" use the shifted time.
                        cmd.Parameters.AddWithValue("@Minutes", Time_2_add_For_server)
                        ' The reader returns two result sets, paid rows first and then demo rows.
                        ' NextResult moves to the second set.
                        Dim results As SqlDataReader = cmd.ExecuteReader()
                        While results.Read()
                            eCAAT_names.Add(results.Item(0).ToString)
                            Expiry_days_of_all_Modules.Add(results.Item(1).ToString)
                            ' Every row carries the same kind of "now" value, so the value from
                            ' the last row read is kept as the server date.
                            Server_Expiry_date = results.Item(2)
                            eCAAT_type.Add(results.Item(3).ToString)
                        End While
                        If results.NextResult() Then
                            While results.Read()
                                eCAAT_names.Add(results.Item(0).ToString)
                                Expiry_days_of_all_Modules.Add(results.Item(1).ToString)
                                Server_Expiry_date = results.Item(2)
                                eCAAT_type.Add(results.Item(3).ToString)
                            End While
                        End If

                        results.Close()

                    End Using
                    con.Close()
                End Using

            Next

            ' No valid row for any serial means nothing is licensed on this machine. Only UType 0
            ' removes its per-user tree; the machine hive is not touched.
            If eCAAT_names.Count = 0 Then

                Try
                    If Identify_Loc_Current_User = 1 Then

                    ElseIf Identify_Loc_Current_User = 0 Then
                        Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                    End If
                Catch ex As Exception
                End Try
                Return False
            Else


                Dim eCAAT_Cnt_Digit16 As String


                ' Indexes of eCAAT_names, Expiry_days_of_all_Modules and eCAAT_type line up
                ' because they are added together for each row.
                For i As Integer = 0 To eCAAT_names.Count - 1
                    Dim offlinecheck As Integer = 0
                    eCAAT_Cnt_Digit16 = eCAAT_names(i).ToString

                    ' The expiry was stored as text. It is converted back to a Date with the
                    ' current culture.
                    Dim Expiry_days_of_each_digit16 As Date = Expiry_days_of_all_Modules(i).ToString
                    If eCAAT_Cnt_Digit16 = "eCAAT" Then

                        ' A row has already passed the server filter, but the check is repeated on
                        ' whole dates. A server date after the expiry date marks the module
                        ' inactive.
                        If Server_Expiry_date.Date > Expiry_days_of_each_digit16.Date Then
                            eCAAT_Status_server = False
                            Modifty_Registry_Values_to_each_Applications("Java_e", 0, "eCAAT_Inactive")
                        Else

                            ' Example: a server date of day 10 and an expiry of day 15 in the same
                            ' month store 5 days in KLID. The row's PAID or DEMO type is also
                            ' written to DPID.
                            offlinecheck = DateDiff(DateInterval.Day, Server_Expiry_date.Date, Expiry_days_of_each_digit16.Date)
                            eCAAT_Status_server = True
                            Modifty_Registry_Values_For_KLID("Java_e", offlinecheck, eCAAT_type(i))
                            ' The expiry date from the server replaces the locally stored one
                            ' through the migration helper, so the next offline run counts from
                            ' it.
                            Migration_From_eCAAT_to_eCAAT_Family.Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_e", Expiry_days_of_each_digit16.Date)
                        End If
                    ElseIf eCAAT_Cnt_Digit16 = "TCAAT" Then
                        ' The TCAAT row updates subkey Java_T and status position 1, with the same
                        ' steps as the row above.
                        If Server_Expiry_date.Date > Expiry_days_of_each_digit16.Date Then
                            TCAAT_Status_Server = False
                            Modifty_Registry_Values_to_each_Applications("Java_T", 1, "TCAAT_Inactive")
                        Else

                            offlinecheck = DateDiff(DateInterval.Day, Server_Expiry_date.Date, Expiry_days_of_each_digit16.Date)
                            TCAAT_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_T", offlinecheck, eCAAT_type(i))
                            Migration_From_eCAAT_to_eCAAT_Family.Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_T", Expiry_days_of_each_digit16.Date)
                        End If
                    ElseIf eCAAT_Cnt_Digit16 = "eC Template" Then
                        ' This label updates Java_CE, which is the same key as Java_ce because key
                        ' names ignore case.
                        If Server_Expiry_date.Date > Expiry_days_of_each_digit16.Date Then
                            eC_Template_Status_Server = False
                            Modifty_Registry_Values_to_each_Applications("Java_CE", 2, "eCTemplate_Inactive")
                        Else

                            offlinecheck = DateDiff(DateInterval.Day, Server_Expiry_date.Date, Expiry_days_of_each_digit16.Date)
                            eC_Template_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_CE", offlinecheck, eCAAT_type(i))
                            Migration_From_eCAAT_to_eCAAT_Family.Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_CE", Expiry_days_of_each_digit16.Date)
                        End If
                    ElseIf eCAAT_Cnt_Digit16 = "eCAAT BI" Then

                        If Server_Expiry_date.Date > Expiry_days_of_each_digit16.Date Then
                            eCAAT_BI_Status_server = False
                            Modifty_Registry_Values_to_each_Applications("Java_IB", 3, "eCAATBI_Inactive")
                        Else

                            offlinecheck = DateDiff(DateInterval.Day, Server_Expiry_date.Date, Expiry_days_of_each_digit16.Date)
                            eCAAT_BI_Status_server = True
                            Modifty_Registry_Values_For_KLID("Java_IB", offlinecheck, eCAAT_type(i))
                            Migration_From_eCAAT_to_eCAAT_Family.Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_IB", Expiry_days_of_each_digit16.Date)
                        End If
                    ElseIf eCAAT_Cnt_Digit16 = "eCAAT TS" Then

                        If Server_Expiry_date.Date > Expiry_days_of_each_digit16.Date Then
                            eCAAT_TS_Status_Server = False
                            Modifty_Registry_Values_to_each_Applications("Java_ST", 4, "eCAATTS_Inactive")
                        Else

                            offlinecheck = DateDiff(DateInterval.Day, Server_Expiry_date.Date, Expiry_days_of_each_digit16.Date)
                            eCAAT_TS_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_ST", offlinecheck, eCAAT_type(i))
                            Migration_From_eCAAT_to_eCAAT_Family.Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_ST", Expiry_days_of_each_digit16.Date)
                        End If
                    ElseIf eCAAT_Cnt_Digit16 = "TC Template" Then
                        If Server_Expiry_date.Date > Expiry_days_of_each_digit16.Date Then
                            TC_Template_Status_Server = False
                            Modifty_Registry_Values_to_each_Applications("Java_CT", 5, "TCTemplate_Inactive")
                        Else

                            offlinecheck = DateDiff(DateInterval.Day, Server_Expiry_date.Date, Expiry_days_of_each_digit16.Date)
                            TC_Template_Status_Server = True

                            Modifty_Registry_Values_For_KLID("Java_CT", offlinecheck, eCAAT_type(i))
                            Migration_From_eCAAT_to_eCAAT_Family.Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_CT", Expiry_days_of_each_digit16.Date)

                        End If
                    End If

                Next

                ' Modules the server reports as expired at or before its "now" are marked
                ' inactive. A failure there does not stop the stamps below.
                Try
                    Update_Expiry_Modules(strMotherboardID.ToString, strMacAddress.ToString)
                Catch ex As Exception

                End Try

                Dim DB_Name As String = "WinCAAT\\Java"
                Dim regKey As Microsoft.Win32.RegistryKey
                regKey = Registry.CurrentUser.OpenSubKey("Software", True)

                ' The KAID marker goes to the per-user main key whatever the hive selector says.
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java", True)
                regKey.SetValue("KAID", "L23I56E467CV")
                regKey.Close()

                ' The server date, not the local clock, becomes the stored check date. The next
                ' run's same-day test then compares today with it.
                CreateRegKeys(gWinPwd, Server_Expiry_date.Date)

                ' WPPS is rebuilt from the six server status flags set in the loop above.
                Update_WPPS_Status_After_License_Verified_in_Currentuser()

                Return True
            End If



        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes an encrypted access label to the module subkey, using a value name chosen by
    ''' App_Type. App_Type 0 to 5 map to MAINSID, TMAID, eCTAID, TBISID, TTSID and TCTAID. It then
    ''' clears that position in the WPPS flag list. Other App_Type values write nothing.
    ''' </summary>
    Private Sub Modifty_Registry_Values_to_each_Applications(ByVal CreatedSubKeyName As String, ByVal App_Type As Integer, ByVal AccessRights As String)

        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            ' The hive follows the global selector. A missing subkey leaves regKey Nothing, and
            ' the catch drops the SetValue failure.
            If Identify_Loc_Current_User = 0 Then

                regKey = Registry.CurrentUser.OpenSubKey("Software", True)
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\" & CreatedSubKeyName, True)
            ElseIf Identify_Loc_Current_User = 1 Then

                regKey = Registry.LocalMachine.OpenSubKey("Software", True)
                regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\" & CreatedSubKeyName, True)
            End If

            If App_Type = 0 Then
                regKey.SetValue("MAINSID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                regKey.Close()
                ' Clearing the WPPS flag can delete the whole per-user tree when it was the last
                ' True flag.
                Update_WPPS_Status_After_License_Expired(0)
            ElseIf App_Type = 1 Then
                regKey.SetValue("TMAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                regKey.Close()
                Update_WPPS_Status_After_License_Expired(1)
            ElseIf App_Type = 2 Then

                regKey.SetValue("eCTAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                regKey.Close()
                Update_WPPS_Status_After_License_Expired(2)
            ElseIf App_Type = 3 Then

                regKey.SetValue("TBISID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                regKey.Close()
                Update_WPPS_Status_After_License_Expired(3)
            ElseIf App_Type = 4 Then

                regKey.SetValue("TTSID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                regKey.Close()
                Update_WPPS_Status_After_License_Expired(4)
            ElseIf App_Type = 5 Then

                regKey.SetValue("TCTAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights))
                regKey.Close()
                Update_WPPS_Status_After_License_Expired(5)
            End If
            regKey.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stores the days left (KLID) and the PAID or DEMO type (DPID) in the module subkey, both
    ''' encrypted. It also sets the global gLicNoofDays, so after a loop over several modules the
    ''' global holds the last module's days.
    ''' </summary>
    Private Sub Modifty_Registry_Values_For_KLID(ByVal CreatedSubKeyName As String, ByVal Dif_Days As String, ByVal DPID As String)
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            If Identify_Loc_Current_User = 0 Then

                regKey = Registry.CurrentUser.OpenSubKey("Software", True)
                regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\" & CreatedSubKeyName, True)
            ElseIf Identify_Loc_Current_User = 1 Then

                regKey = Registry.LocalMachine.OpenSubKey("Software", True)
                regKey = Registry.LocalMachine.OpenSubKey("Software\\WinCAAT\\" & CreatedSubKeyName, True)
            End If

            gLicNoofDays = Dif_Days
            regKey.SetValue("KLID", EncryptJustMeBoth_Global(gWinPwd, Dif_Days))
            regKey.SetValue("DPID", EncryptJustMeBoth_Global(gWinPwd, DPID))
            regKey.Close()


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stamps the given date as the last check date in the main Java key of the chosen hive.
    ''' CreateSubKey opens the key, or creates it when missing. The values are the same three
    ''' encrypted day, month and year names that the daily check compares with today.
    ''' </summary>
    Private Sub CreateRegKeys(ByVal gwinpwd As String, ByVal serverdate As DateTime)

        Dim CurrentDateValue As CurrentDate

        Try

            ' The local clock in the catch is used only if reading the parts of serverdate throws.
            CurrentDateValue.Day = serverdate.Day.ToString
            CurrentDateValue.Month = serverdate.Month.ToString
            CurrentDateValue.Year = serverdate.Year.ToString

        Catch ex As Exception


            CurrentDateValue.Day = Date.Now.Day.ToString
            CurrentDateValue.Month = Date.Now.Month.ToString
            CurrentDateValue.Year = Date.Now.Year.ToString
        End Try

        Try
            Dim DB_Name As String = "WinCAAT\\Java"

            Dim regKey As Microsoft.Win32.RegistryKey

            ' The parameter gwinpwd, not the global, is used for encryption here. The callers pass
            ' the global value.
            CurrentDateValue.Day = EncryptJustMeBoth_Global(gwinpwd, CurrentDateValue.Day)
            CurrentDateValue.Month = EncryptJustMeBoth_Global(gwinpwd, CurrentDateValue.Month)
            CurrentDateValue.Year = EncryptJustMeBoth_Global(gwinpwd, CurrentDateValue.Year)

            If Identify_Loc_Current_User = 0 Then

                regKey = Registry.CurrentUser.OpenSubKey("Software", True)
                regKey = regKey.CreateSubKey(DB_Name)
            ElseIf Identify_Loc_Current_User = 1 Then

                regKey = Registry.LocalMachine.OpenSubKey("Software", True)
                regKey = regKey.CreateSubKey(DB_Name)
            End If


            regKey.SetValue("UserSettings", CurrentDateValue.Day)
            regKey.SetValue("operatingsystem", CurrentDateValue.Month)
            regKey.SetValue("GUID", CurrentDateValue.Year)


            regKey.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the WPPS flag at position App_Type to False in the chosen hive's main key and writes it
    ''' back with the current MAC. For example, "True,True,False,False,False,False" with App_Type 1
    ''' becomes "True,False,False,False,False,False". When all six end up False, the per-user tree
    ''' and the Tree_DB.mdb file are removed instead of writing.
    ''' </summary>
    Private Sub Update_WPPS_Status_After_License_Expired(ByVal App_Type As Integer)
        Try
            Dim DB_Name As String = "WinCAAT\\Java"

            Dim regKey As Microsoft.Win32.RegistryKey


            Dim WPPS_Reg As String = Nothing
            If Identify_Loc_Current_User = 0 Then

                regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)
            ElseIf Identify_Loc_Current_User = 1 Then

                regKey = Registry.LocalMachine.OpenSubKey("Software\" & DB_Name, True)

            End If

            ' A missing value gives "0". The split on "@" then has no index 1, the exception is
            ' caught, and nothing changes.
            WPPS_Reg = regKey.GetValue("Wpps", "0")

            WPPS_Reg = DecryprJustMeBoth_Global(gWinPwd, WPPS_Reg)

            Dim WPPS_Arry() As String

            WPPS_Arry = WPPS_Reg.Split("@")

            WPPS_Reg = WPPS_Arry(1).ToString

            Dim WPPS_Split() As String

            WPPS_Split = WPPS_Reg.Split(",")

            ' Assigning Boolean False to a String entry stores "False". The bound reaches Count,
            ' but only index App_Type is written, so the extra pass does nothing.
            For i As Integer = 0 To WPPS_Split.Count
                If i = App_Type Then
                    WPPS_Split(i) = False
                End If
            Next
            ' Needs six entries. A shorter list throws here and the catch leaves the registry
            ' unchanged.
            Dim WPPS_CHK As String = WPPS_Split(0) & "," & WPPS_Split(1) & "," & WPPS_Split(2) & "," & WPPS_Split(3) & "," & WPPS_Split(4) & "," & WPPS_Split(5)

            If WPPS_CHK = "False,False,False,False,False,False" Then

                Try
                    Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                Catch ex As Exception
                End Try

                Try
                    ' If the first delete throws, a second attempt is made, and its failure is
                    ' also ignored.
                    If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb") = True Then
                        System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb")
                    End If
                Catch ex As Exception
                    Try
                        System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb")
                    Catch
                    End Try
                End Try

            Else

                Dim WPPS_Data As String = Nothing

                ' The MAC is read fresh, so the value always carries the machine's current
                ' address.
                WPPS_Data = cHardware.GetMACAddress.Trim.ToString & "@" & WPPS_CHK

                regKey.SetValue("WPPS", EncryptJustMeBoth_Global(gWinPwd, WPPS_Data))
                regKey.Close()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records which module subkeys exist in the chosen hive as server product labels ("eCAAT",
    ''' "TCAAT", "eC Template", "eCAAT BI", "eCAAT TS", "TC Template"). These are the same labels
    ''' the server queries return. Each subkey is probed in its own Try.
    ''' </summary>
    Private Sub Read_registry_Key_Available_in_registry_For_Server_Validation(ByVal serverList As ArrayList)

        Registry_Key_Folder_available.Clear()

        Dim regKey As Microsoft.Win32.RegistryKey

        If Identify_Loc_Current_User = 0 Then

            regKey = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf Identify_Loc_Current_User = 1 Then

            regKey = Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        Try
            If Identify_Loc_Current_User = 0 Then


                regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_e", True)

            ElseIf Identify_Loc_Current_User = 1 Then

                regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_e", True)

            End If

            ' OpenSubKey returns Nothing for a missing subkey, so only existing keys add their
            ' label.
            If regKey Is Nothing Then

            Else
                For i As Integer = 0 To serverList.Count - 1
                    If serverList(i) = "eCAAT" Then

                    End If
                Next
                Registry_Key_Folder_available.Add("eCAAT")
            End If
        Catch ex As Exception
        End Try

        Try
            If Identify_Loc_Current_User = 0 Then


                regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_T", True)

            ElseIf Identify_Loc_Current_User = 1 Then

                regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_T", True)

            End If

            If regKey Is Nothing Then

            Else
                Registry_Key_Folder_available.Add("TCAAT")
            End If
        Catch ex As Exception
        End Try

        Try
            If Identify_Loc_Current_User = 0 Then


                regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CE", True)

            ElseIf Identify_Loc_Current_User = 1 Then

                regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CE", True)

            End If

            If regKey Is Nothing Then

            Else

                Registry_Key_Folder_available.Add("eC Template")
            End If
        Catch ex As Exception
        End Try

        Try

            If Identify_Loc_Current_User = 0 Then


                regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_IB", True)

            ElseIf Identify_Loc_Current_User = 1 Then

                regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_IB", True)

            End If

            If regKey Is Nothing Then

            Else
                Registry_Key_Folder_available.Add("eCAAT BI")
            End If
        Catch ex As Exception
        End Try

        Try
            If Identify_Loc_Current_User = 0 Then


                regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_ST", True)

            ElseIf Identify_Loc_Current_User = 1 Then

                regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_ST", True)

            End If

            If regKey Is Nothing Then

            Else
                Registry_Key_Folder_available.Add("eCAAT TS")
            End If
        Catch ex As Exception
        End Try

        Try
            If Identify_Loc_Current_User = 0 Then


                regKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java_CT", True)

            ElseIf Identify_Loc_Current_User = 1 Then

                regKey = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java_CT", True)

            End If

            If regKey Is Nothing Then

            Else
                Registry_Key_Folder_available.Add("TC Template")
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the server query with the expiry filter reversed ("&lt; ="), so it returns modules
    ''' whose license ended at or before the shifted server "now". For each such row whose expiry
    ''' date is not later than the server date, it marks the module inactive. It has no Try, so a
    ''' failure goes up to the caller's catch.
    ''' </summary>
    Private Sub Update_Expiry_Modules(ByVal Mother_Board As String, ByVal MAC_Address As String)
        Dim eCAAT_names As New ArrayList
        Dim Expiry_days_of_all_Modules As New ArrayList
        Dim Server_Expiry_date As Date

        For i As Integer = 0 To Digit16_ArrayList.Count - 1

            Dim command_lic As String = Nothing

            Using con As New SqlConnection(CRM_Connection_String)
                con.Open()

                ' Same two-statement batch as the validity query, with every comparison flipped.
                ' It still returns only rows that are not surrendered and match this machine.
                command_lic = "select 'eCAAT' as [Product], DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_eCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_eCAAT.Mother_board = @MotherBoard and SerialNoKey_MST_eCAAT.Mac_Address = @MacAddress and SerialNoKey_MST_eCAAT.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) < = " & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                "  union all" & _
                                                " select 'TCAAT' as [Product], DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_TCAAT Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_TCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_TCAAT.Mother_board = @MotherBoard and SerialNoKey_MST_TCAAT.Mac_Address = @MacAddress and SerialNoKey_MST_TCAAT.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) < = " & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                "  union all" & _
                                                " select 'eC Template' as [Product], DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_eCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_eCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_eCTemplate.Mother_board = @MotherBoard and SerialNoKey_MST_eCTemplate.Mac_Address = @MacAddress and SerialNoKey_MST_eCTemplate.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) < =" & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                "  union all" & _
                                                " select 'eCAAT BI' as [Product], DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_eCAAT_BI Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_eCAAT_BI.Mother_board = @MotherBoard and SerialNoKey_MST_eCAAT_BI.Mac_Address = @MacAddress and SerialNoKey_MST_eCAAT_BI.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) < = " & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                "  union all" & _
                                                " select 'eCAAT TS' as [Product], DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_eCAAT_TS Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_eCAAT_TS.Mother_board = @MotherBoard and SerialNoKey_MST_eCAAT_TS.Mac_Address = @MacAddress and SerialNoKey_MST_eCAAT_TS.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) < = " & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                "  union all" & _
                                                " select 'TC Template' as [Product], DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'PAID' as [Type] " & _
                                                " from SerialNoKey_MST_TCTemplate Join SerialNoKey_MST_New_Logic on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate.Sc_No and SerialNoKey_MST_TCTemplate.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @Serial and SerialNoKey_MST_TCTemplate.Mother_board = @MotherBoard and SerialNoKey_MST_TCTemplate.Mac_Address = @MacAddress and SerialNoKey_MST_TCTemplate.surrender_Status = 0 and " & _
                                                " DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) < = " & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                " Select 'eCAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'DEMO' as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Serial and Mother_board = @MotherBoard and Mac_Address = @MacAddress and eCAAT = 1 and Activation_status = 1 and  DATEADD(day,No_of_days_License,Activated_Date) < =" & _
                                                " DATEADD(minute,@Minutes,GETDATE())" & _
                                                " union all " & _
                                                " Select 'TCAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'DEMO' as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Serial and Mother_board = @MotherBoard and Mac_Address = @MacAddress and TCAAT = 1 and Activation_status = 1 and  DATEADD(day,No_of_days_License,Activated_Date) < =" & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                " union all " & _
                                                " Select 'eC Template' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'DEMO'  as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Serial and Mother_board = @MotherBoard and Mac_Address = @MacAddress and eC_Template = 1 and Activation_status = 1 and  DATEADD(day,No_of_days_License,Activated_Date) < =" & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                " union all " & _
                                                " Select 'eCAAT BI' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'DEMO'  as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Serial and Mother_board = @MotherBoard and Mac_Address = @MacAddress and eCAAT_BI = 1 and Activation_status = 1  and  DATEADD(day,No_of_days_License,Activated_Date) < =" & _
                                                " DATEADD(minute,@Minutes,GETDATE()) " & _
                                                " union all " & _
                                                " Select 'eCAAT TS' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute,@Minutes,GETDATE()) as [Now],'DEMO'  as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @Serial and Mother_board = @MotherBoard and Mac_Address = @MacAddress and eCAAT_TS = 1 and Activation_status = 1 and   DATEADD(day,No_of_days_License,Activated_Date) < =" & _
                                                " DATEADD(minute,@Minutes,GETDATE()) "

                Using cmd As New SqlCommand(command_lic, con)
                    cmd.Parameters.AddWithValue("@Serial", Digit16_ArrayList(i).ToString)
                    cmd.Parameters.AddWithValue("@MotherBoard", Mother_Board.ToString)
                    cmd.Parameters.AddWithValue("@MacAddress", MAC_Address.ToString)
                    cmd.Parameters.AddWithValue("@Minutes", Time_2_add_For_server)
                    ' Only the label, the expiry and "now" are read here. The PAID or DEMO column
                    ' is ignored.
                    Dim results As SqlDataReader = cmd.ExecuteReader()
                    While results.Read()
                        eCAAT_names.Add(results.Item(0).ToString)
                        Expiry_days_of_all_Modules.Add(results.Item(1).ToString)
                        Server_Expiry_date = results.Item(2)
                    End While
                    If results.NextResult() Then
                        While results.Read()
                            eCAAT_names.Add(results.Item(0).ToString)
                            Expiry_days_of_all_Modules.Add(results.Item(1).ToString)
                            Server_Expiry_date = results.Item(2)
                        End While
                    End If

                    results.Close()

                End Using
                con.Close()
            End Using

        Next

        If eCAAT_names.Count = 0 Then
        Else


            Dim eCAAT_Cnt_Digit16 As String

            For i As Integer = 0 To eCAAT_names.Count - 1
                Dim offlinecheck As Integer = 0
                eCAAT_Cnt_Digit16 = eCAAT_names(i).ToString
                Dim Expiry_days_of_each_digit16 As Date = Expiry_days_of_all_Modules(i).ToString
                If eCAAT_Cnt_Digit16 = "eCAAT" Then

                    ' Example: an expiry of day 10 and a server "now" of day 10 in the afternoon
                    ' return a row. The dates are equal, not earlier, so the module is marked
                    ' inactive.
                    If Server_Expiry_date.Date < Expiry_days_of_each_digit16.Date Then
                    Else

                        Modifty_Registry_Values_to_each_Applications("Java_e", 0, "eCAAT_Inactive")

                    End If

                ElseIf eCAAT_Cnt_Digit16 = "TCAAT" Then

                    If Server_Expiry_date.Date < Expiry_days_of_each_digit16.Date Then
                    Else

                        Modifty_Registry_Values_to_each_Applications("Java_T", 1, "TCAAT_Inactive")

                    End If

                ElseIf eCAAT_Cnt_Digit16 = "eC Template" Then

                    If Server_Expiry_date.Date < Expiry_days_of_each_digit16.Date Then
                    Else


                        Modifty_Registry_Values_to_each_Applications("Java_CE", 2, "eCTemplate_Inactive")

                    End If
                ElseIf eCAAT_Cnt_Digit16 = "eCAAT BI" Then

                    If Server_Expiry_date.Date < Expiry_days_of_each_digit16.Date Then
                    Else

                        Modifty_Registry_Values_to_each_Applications("Java_IB", 3, "eCAATBI_Inactive")

                    End If
                ElseIf eCAAT_Cnt_Digit16 = "eCAAT TS" Then

                    If Server_Expiry_date.Date < Expiry_days_of_each_digit16.Date Then
                    Else

                        Modifty_Registry_Values_to_each_Applications("Java_ST", 4, "eCAATTS_Inactive")

                    End If
                ElseIf eCAAT_Cnt_Digit16 = "TC Template" Then

                    If Server_Expiry_date.Date < Expiry_days_of_each_digit16.Date Then
                    Else

                        Modifty_Registry_Values_to_each_Applications("Java_CT", 5, "TCTemplate_Inactive")

                    End If
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes the per-user WPPS value in the form "&lt;encrypted MAC&gt;@&lt;content&gt;", then
    ''' encrypts the whole string again. Unlike the other WPPS writers, the MAC inside is already
    ''' encrypted. The registry write has no Try, so a missing key throws to the caller.
    ''' </summary>
    Private Sub Create_Notepad_file_in_WinCAAT_Location_for_WPPS(ByVal WPPS_Content As String)
        Dim MacAddress As String

        Try
            ' When reading or encrypting the MAC fails, a single space stands in its place, so the
            ' "@" split still gives two parts.
            MacAddress = cHardware.GetMACAddress.Trim.ToString
            MacAddress = EncryptJustMeBoth_Global(gWinPwd, MacAddress)
        Catch ex As Exception
            MacAddress = " "
        End Try

        Dim My_Content As String = Nothing

        Try
            My_Content = MacAddress & "@" & WPPS_Content
            My_Content = EncryptJustMeBoth_Global(gWinPwd, My_Content)
        Catch ex As Exception
        End Try

        Dim DB_Name As String = "WinCAAT\\Java"
        Dim regKey As Microsoft.Win32.RegistryKey

        ' The value always goes to the per-user main key, whatever the hive selector says.
        regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)
        regKey.SetValue("WPPS", My_Content)
        regKey.Close()
    End Sub

    ''' <summary>
    ''' Joins the six server status flags in module order into the WPPS list and stores it with the
    ''' current MAC. When all are False, only UType 0 removes the per-user tree, and UType 1 leaves
    ''' the registry unchanged.
    ''' </summary>
    Private Sub Update_WPPS_Status_After_License_Verified_in_Currentuser()
        Try
            Dim DB_Name As String = "WinCAAT\\Java"
            Dim regKey As Microsoft.Win32.RegistryKey
            Dim WPPS_ContentOfRegistry As String = Nothing
            regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)

            ' CStr of a Boolean gives "True" or "False". For example, a server reply holding only
            ' the first module gives "True,False,False,False,False,False".
            WPPS_ContentOfRegistry = CStr(eCAAT_Status_server) & "," & CStr(TCAAT_Status_Server) & "," & CStr(eC_Template_Status_Server) & "," & CStr(eCAAT_BI_Status_server) & "," & CStr(eCAAT_TS_Status_Server) & "," & CStr(TC_Template_Status_Server)

            If WPPS_ContentOfRegistry = "False,False,False,False,False,False" Then


                Try
                    If Identify_Loc_Current_User = 1 Then

                    ElseIf Identify_Loc_Current_User = 0 Then
                        Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                    End If
                Catch ex As Exception
                End Try

            Else

                Dim WPPS_Data As String = Nothing

                WPPS_Data = cHardware.GetMACAddress.Trim.ToString & "@" & WPPS_ContentOfRegistry

                regKey.SetValue("WPPS", EncryptJustMeBoth_Global(gWinPwd, WPPS_Data))
                regKey.Close()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Holds the day, month and year as strings so each part can be replaced by its encrypted text
    ''' before it is written.
    ''' </summary>
    Private Structure CurrentDate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure

    ''' <summary>
    ''' Same layout as CurrentDate, used when reading back and decrypting the stored check date.
    ''' </summary>
    Private Structure CurrentDateCheck
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure

    ''' <summary>
    ''' Reads and decrypts UType from the per-user main key, which also sets the global hive
    ''' selector as a side effect. It returns "0" or "1", or Nothing for any other value. A missing
    ''' key throws to the caller.
    ''' </summary>
    Private Function Get_type_of_User() As String
        Dim DB_Name As String = "WinCAAT\\Java"

        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Registry.CurrentUser.OpenSubKey("Software\" & DB_Name, True)
        Identify_Loc_Current_User = regKey.GetValue("UType")
        Identify_Loc_Current_User = DecryprJustMeBoth_Global(gWinPwd, Identify_Loc_Current_User)
        If Identify_Loc_Current_User = 0 Then
            Get_type_of_User = 0
        ElseIf Identify_Loc_Current_User = 1 Then
            Get_type_of_User = 1
        End If

    End Function

    ''' <summary>
    ''' Maps labels "1" to "6" to subkeys Java_e, Java_T, Java_ce, Java_IB, Java_ST and Java_CT in
    ''' the per-user hive, and reads the DPID type. It returns True for "PAID", for a missing DPID,
    ''' or when any step throws, such as a missing subkey. It returns False for "DEMO", and falls
    ''' through to the default False for any other value or label.
    ''' </summary>
    Private Function Check_from_registry_for_Paid_or_Demo_License(ByVal ClientLableId As String) As Boolean

        Dim regKey As Microsoft.Win32.RegistryKey

        Dim DPID_digit As String = Nothing

        Select Case ClientLableId
            Case "1"

                Try
                    DPID_digit = Nothing
                    regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_e", True)

                    DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))

                    regKey.Close()
                    ' Only "DEMO" denies access. An unreadable module is still treated as allowed.
                    If DPID_digit = "PAID" Then
                        Return True
                    ElseIf DPID_digit = "DEMO" Then
                        Return False
                    ElseIf DPID_digit = Nothing Then
                        Return True
                    End If
                Catch ex As Exception
                    Return True
                End Try
            Case "2"
                Try
                    DPID_digit = Nothing
                    regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_T", True)
                    DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))

                    regKey.Close()
                    If DPID_digit = "PAID" Then
                        Return True
                    ElseIf DPID_digit = "DEMO" Then
                        Return False
                    ElseIf DPID_digit = Nothing Then
                        Return True
                    End If
                Catch ex As Exception
                    Return True
                End Try

            Case "3"
                Try
                    DPID_digit = Nothing

                    regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_ce", True)
                    DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))

                    regKey.Close()
                    If DPID_digit = "PAID" Then
                        Return True
                    ElseIf DPID_digit = "DEMO" Then
                        Return False
                    ElseIf DPID_digit = Nothing Then
                        Return True
                    End If
                Catch ex As Exception
                    Return True
                End Try

            Case "4"
                Try
                    DPID_digit = Nothing

                    regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_IB", True)
                    DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))


                    regKey.Close()
                    If DPID_digit = "PAID" Then
                        Return True
                    ElseIf DPID_digit = "DEMO" Then
                        Return False
                    ElseIf DPID_digit = Nothing Then
                        Return True
                    End If
                Catch ex As Exception
                    Return True
                End Try

            Case "5"
                Try
                    DPID_digit = Nothing

                    regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_ST", True)
                    DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))


                    regKey.Close()
                    If DPID_digit = "PAID" Then
                        Return True
                    ElseIf DPID_digit = "DEMO" Then
                        Return False
                    ElseIf DPID_digit = Nothing Then
                        Return True
                    End If
                Catch ex As Exception
                    Return True
                End Try


            Case "6"
                Try
                    DPID_digit = Nothing

                    regKey = Registry.CurrentUser.OpenSubKey("Software\\WinCAAT\\Java_CT", True)
                    DPID_digit = DecryprJustMeBoth_Global(gWinPwd, regKey.GetValue("DPID"))

                    regKey.Close()
                    If DPID_digit = "PAID" Then
                        Return True
                    ElseIf DPID_digit = "DEMO" Then
                        Return False
                    ElseIf DPID_digit = Nothing Then
                        Return True
                    End If
                Catch ex As Exception
                    Return True
                End Try


        End Select

    End Function

    ''' <summary>
    ''' Refreshes the serial lists, then checks each serial's activated modules for surrenders.
    ''' Matches add to surrender_status_count.
    ''' </summary>
    Private Sub Check_for_the_serial_Key_Has_been_surrendered_for_Current_User_Issue_Logic()
        Try
            Step_1_Fetch_Digit16_From_Registry()

            For i As Integer = 0 To Digit16_ArrayList.Count - 1
                _After_Surrendering_Check_for_Modules_Activated_for_Specified_Serial_Number(Digit16_ArrayList(i))
            Next


            For i As Integer = 0 To Digit16_Demo_Arraylist.Count - 1

            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads which of the six module flags are set on the activated serial, then asks each flagged
    ''' module table whether that serial is surrendered. Each surrendered table adds one to the
    ''' shared count.
    ''' </summary>
    Private Sub _After_Surrendering_Check_for_Modules_Activated_for_Specified_Serial_Number(ByVal _16_Digit_Key As String)
        Dim Module_Name As New ArrayList
        Try
            Dim command_lic As String = Nothing

            ' The six bit columns map in order to the six module tables added below.
            command_lic = "Select [eCAAT],[TallyMenu],[eC_Template],[eCAAT_BI],[eCAAT_TS],[TC_Template] from SerialNoKey_MST_New_Logic where Generated_SerialNo = @Serial and [Activation_Status] = 1"

            Using con As New SqlConnection(CRM_Connection_String)
                con.Open()
                Using cmd As New SqlCommand(command_lic, con)
                    ' A Nothing serial is sent as DBNull, which matches no row.
                    cmd.Parameters.AddWithValue("@Serial", If(_16_Digit_Key, CObj(DBNull.Value)))
                    Dim results As SqlDataReader = cmd.ExecuteReader()
                    While results.Read()
                        ' Each bit column is compared with True, so a NULL in any column throws
                        ' and the catch ends the check for this serial.
                        If results.Item(0) = True Then
                            Module_Name.Add("SerialNoKey_MST_eCAAT")
                        End If
                        If results.Item(1) = True Then
                            Module_Name.Add("SerialNoKey_MST_TCAAT")
                        End If
                        If results.Item(2) = True Then
                            Module_Name.Add("SerialNoKey_MST_eCTemplate")
                        End If
                        If results.Item(3) = True Then
                            Module_Name.Add("SerialNoKey_MST_eCAAT_BI")
                        End If
                        If results.Item(4) = True Then
                            Module_Name.Add("SerialNoKey_MST_eCAAT_TS")
                        End If
                        If results.Item(5) = True Then
                            Module_Name.Add("SerialNoKey_MST_TCTemplate")
                        End If
                    End While
                    results.Close()
                End Using
                con.Close()
            End Using

            If Module_Name.Count > 0 Then
                For i As Integer = 0 To Module_Name.Count - 1
                    If Module_Name(i) = "SerialNoKey_MST_eCAAT" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_eCAAT", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    ElseIf Module_Name(i) = "SerialNoKey_MST_TCAAT" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_TCAAT", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    ElseIf Module_Name(i) = "SerialNoKey_MST_eCTemplate" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_eCTemplate", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    ElseIf Module_Name(i) = "SerialNoKey_MST_eCAAT_BI" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_eCAAT_BI", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    ElseIf Module_Name(i) = "SerialNoKey_MST_eCAAT_TS" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_eCAAT_TS", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    ElseIf Module_Name(i) = "SerialNoKey_MST_TCTemplate" Then
                        If Check_For_Surrendered_License_From_Particular_Table("SerialNoKey_MST_TCTemplate", _16_Digit_Key) = True Then
                            surrender_status_count = surrender_status_count + 1
                        End If
                    End If

                Next
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the named table has an activated, surrendered row for the serial. The
    ''' table name is joined into the SQL text, and the only names passed to it come from the fixed
    ''' list above. On an exception it falls off the end and returns Nothing, which the caller's "=
    ''' True" test treats as not surrendered.
    ''' </summary>
    Private Function Check_For_Surrendered_License_From_Particular_Table(ByVal TableName As String, ByVal _16_Digit_Key As String)

        Try
            Dim command_lic As String = Nothing
            Dim Value_for_Surrender_from_Particular_Registry As Boolean = False
            ' The filter already requires Surrender_Status = 1, so any row read sets the result to
            ' True.
            command_lic = "select Surrender_Status from " & TableName & " where Generated_SerialNo = @Serial and [Activation_Status] = 1 and Surrender_Status = 1 "
            Using con As New SqlConnection(CRM_Connection_String)
                con.Open()
                Using cmd As New SqlCommand(command_lic, con)
                    cmd.Parameters.AddWithValue("@Serial", If(_16_Digit_Key, CObj(DBNull.Value)))
                    Dim results As SqlDataReader = cmd.ExecuteReader()
                    While results.Read()
                        If results.Item(0) = True Then
                            Value_for_Surrender_from_Particular_Registry = True
                        Else
                            Value_for_Surrender_from_Particular_Registry = False
                        End If
                    End While
                    results.Close()
                End Using
                con.Close()
            End Using

            Return Value_for_Surrender_from_Particular_Registry
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs the server check off the UI thread. Its True or False result is not used, and
    ''' exceptions are dropped, so the worker always completes.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Try
            Me.Hide()
            If Check_With_Server_For_License_Expiry_Date() Then

            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

    End Sub

    ''' <summary>
    ''' Runs after DoWork finishes, which ends the hidden launcher once the background server check
    ''' is done.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            Me.Close()
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub

End Class
End Namespace
