' Ribbon click handlers for three sampling analyses and for the license menus. Each sampling
' handler runs the same chain: a OneDrive and multi-instance guard, a reload of shared globals,
' column-name cleanup and a field-type check. It then shows a modal form while the shared
' Sampling_Status flag is set, records usage, restores Excel display state and starts a background
' analytics call. Several license handlers confirm the installed components and wait for any
' running WinCAAT process to exit. They then read and decrypt the user type from the current
' user's registry to pick a single-user or multi-user path on Frm_UserType, or open the user-type
' form when the key is absent. Option Compare Text makes every string comparison with = or Select
' Case in this file case-insensitive.
Option Compare Text
Imports Microsoft.Office.Tools.Ribbon
Imports System.Threading

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Opens the cluster sampling form for the active data, which must hold at least one character
    ''' field and at least one numeric field.
    ''' </summary>
    Private Sub Mnu_Sampling_Data_Cluster_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_Data_Cluster.Click

        ' This Try swallows any exception from the OneDrive check, so a failing check lets the
        ' handler continue instead of stopping it.
        Try
            Verify_WhetherFileSavedInOneDrive()
            ' Under Option Compare Text these "Yes" tests also match other casings. Either flag
            ' stops the command before any globals are loaded.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
        End Try

        Try

            LoadGlobalVariables()

            ' CloseForm is tested only after this cleanup call, so it reflects whatever state the
            ' call left; "True" ends the handler before any form opens.
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If

            ' When CheckVal is 1 the form is skipped, but Sampling_Status is still reset and the
            ' usage record below is still written.
            If CheckVal = 1 Then
                EndProgressBar()
            Else

                ' This branch runs only when CheckVal is not 1, and it resets CheckVal to 0 before
                ' the field checks.
                CheckVal = 0
                EndProgressBar()
                ' Each Exit Sub here leaves the method from inside the Try. These paths therefore
                ' skip ExcelDisplayAndScreenupdationTrueStatus and the analytics call further
                ' down.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' ShowDialog blocks until the form closes, so the flag is True only while the
                ' modal form is open. The flag is cleared afterwards on both the normal path and
                ' the exception path.
                Sampling_Status = True
                Dim FrmCluster As Frm_Cluster = New Frm_Cluster
                FrmCluster.ShowDialog()
            End If
            Sampling_Status = False

            ' An exception raised earlier in this Try skips this usage record.
            eCAAT_UpdateMostUsedFunctions("Cluster")

        Catch ex As Exception
            ' Clearing the flag here keeps an exception inside the form from leaving
            ' Sampling_Status set to True.
            Sampling_Status = False
        End Try
        ' This runs after both the normal path and the caught-exception path, but not after the
        ' early Exit Sub lines above.
        ExcelDisplayAndScreenupdationTrueStatus()



        ' WebServices Started for collect feature details

        Try
            ' Task.Run starts the analytics call on a pool thread and the task is never awaited.
            ' This Try only catches a failure to start the task, so an exception inside
            ' Add_MixPanel stays inside the task. The three labels are read when the lambda runs,
            ' and the third is Mnu_RandomProfile's label.
            Dim tmsk = Task.Run(Function() Add_MixPanel(Mnu_Sampling_Data_Cluster.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
        Catch ex As Exception
        End Try
        'webservice end here
    End Sub
    ''' <summary>
    ''' Same flow as the cluster handler, but it opens Frm_Pattern and records "Pattern". It also
    ''' needs both a character field and a numeric field.
    ''' </summary>
    Private Sub Mnu_Sampl_Pattern_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_Pattern.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
        End Try
        Try

            LoadGlobalVariables()

            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            ' As in the cluster handler, CheckVal = 1 skips the form but still clears the flag and
            ' records usage.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' These exits skip the display restore and the analytics call below.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Sampling_Status = True
                Dim FrmPattern As Frm_Pattern = New Frm_Pattern
                FrmPattern.ShowDialog()
            End If

            Sampling_Status = False

            eCAAT_UpdateMostUsedFunctions("Pattern")

        Catch ex As Exception
            Sampling_Status = False
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        ' WebServices Started for collect feature details

        Try
            ' The third argument is Mnu_RandomProfile's label, the same as in the cluster handler.
            Dim tmsk = Task.Run(Function() Add_MixPanel(Mnu_Sampl_Pattern.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
        Catch ex As Exception
        End Try
        'webservice end here
    End Sub
    ''' <summary>
    ''' Benford's law handler. Unlike the other two it needs no character field, only a numeric or a
    ''' money field.
    ''' </summary>
    Private Sub Mnu_Sampling_BenfordsLaw_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_BenfordsLaw.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' The message shows only when both lists are empty. For example, 0 numeric fields
                ' and 2 money fields passes the check and the form opens.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Sampling_Status = True
                Dim FrmBenfordsLaw As Samp_FrmBenfordsLaw = New Samp_FrmBenfordsLaw
                FrmBenfordsLaw.ShowDialog()
            End If

            Sampling_Status = False

            'collect details purpose
            eCAAT_UpdateMostUsedFunctions("Benford's Law")

        Catch ex As Exception
            Sampling_Status = False
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        ' WebServices Started for collect feature details

        Try
            ' This handler passes Mnu_RandomAnalysis's label as the third argument, not
            ' Mnu_RandomProfile's.
            Dim tmsk = Task.Run(Function() Add_MixPanel(Mnu_Sampling_BenfordsLaw.Label, Group_Sampling.Label, Mnu_RandomAnalysis.Label))
        Catch ex As Exception
        End Try
        'webservice end here

    End Sub
    ''' <summary>
    ''' One handler serves both the ribbon button and the menu item.
    ''' </summary>
    Private Sub Btn_WinCAAT_NewLicense_Click(sender As Object, e As RibbonControlEventArgs) Handles Btn_WinCAAT_NewLicense.Click, Mnu_eCAAT_New_License.Click
        Dim Frm_New_License As Frm_DalleVex_New_License = New Frm_DalleVex_New_License
        Frm_New_License.ShowDialog()
    End Sub
    ''' <summary>
    ''' Demo-license request: runs the component check and instance wait, asks to close Excel, then
    ''' branches on whether a user type is already stored in the registry.
    ''' </summary>
    Private Sub Mnu_Demo_License_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_eCAAT_Demo_License.Click
        Try
            ' The empty Then branch means success falls through to the rest of the handler. The
            ' Catch swallows any exception from the check, so the handler continues as though the
            ' check passed.
            If Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Else
                MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Dim cnt As Integer
        cnt = 0
        ' The loop runs once unless Continue Do restarts it. Each pass that finds a WinCAAT
        ' process sleeps one second and counts. For example, cnt becomes 1, 2 and 3 and the loop
        ' restarts each time; a fourth finding makes cnt 4, shows the message and falls through to
        ' Exit Do. That is about four seconds of waiting, and a check that finds no process goes
        ' on at once.
        Do
            Dim wincaatApps() = System.Diagnostics.Process.GetProcessesByName("WinCAAT")
            If wincaatApps.Length > 0 Then
                ' The sleep blocks the thread running this click handler for the whole second.
                Thread.Sleep(1000)
                cnt += 1
                If cnt > 3 Then
                    MessageBox.Show("Another instance is already open!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Continue Do
                End If
            Else
                ' Answering No leaves the loop with nothing done. Yes closes all open workbooks
                ' before the registry is read.
                If MessageBox.Show("This option requires excel to be closed. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    'Close excel files & check orginal File status after opening it.
                    Close_all_opened_Excel_workbooks()
                Else
                    Exit Do
                End If
                EndPrb()
                Dim TypeKey As String = Nothing
                Dim KeyGet As String = "WinCAAT\\Java"
                ' The subkey is opened with write access. A result of Nothing means no user type
                ' is stored yet, so the user-type form opens as the first registration step.
                Dim MlineKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + KeyGet, True)
                If (MlineKey Is Nothing) Then ' Loading the First form for Registeration (USER TYPE FORM)
                    Dim Frm_usertype As New Frm_UserType
                    Frm_usertype.Navigating_From_Which_Form = "Btn_WinCAAT_DemoLicense"
                    ' Both paths that go on to a demo registration set Check_for_Demo_Paid_License
                    ' to "0".
                    Check_for_Demo_Paid_License = "0"
                    Frm_usertype.ShowDialog()
                Else
                    TypeKey = MlineKey.GetValue("UType")
                    ' UType is decrypted with the shared gWinPwd before it is compared.
                    TypeKey = GlobalVariable1.DecryprJustMeBoth_Global(GlobalVariable1.gWinPwd, TypeKey)
                    ' TypeKey is a String compared with the number 0, so VB converts the decrypted
                    ' text to a number. A value of 0 continues the single-use trial, 1 shows a
                    ' refusal, and any other number falls through with no action.
                    If TypeKey = 0 Then   ' Continuing with Single Use Registeration 
                        Dim Frm_usertype As New Frm_UserType
                        Check_for_Demo_Paid_License = "0"
                        Frm_usertype.Call_From_New_License_for_Trial_Verison()
                    ElseIf TypeKey = 1 Then   ' Continuing with Multi Use 
                        MessageBox.Show("Demo license cannot be activated on Multiple user option", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                    End If
                End If
            End If
            ' Every pass that did not hit Continue Do ends here, including the pass that showed
            ' the instance message.
            Exit Do
        Loop
    End Sub
    Private Sub Mnu_Surrender_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_eCAAT_Surrender_License.Click
        Dim Frm_Surrender_License As Frm_DalleVex_Surrender_License = New Frm_DalleVex_Surrender_License
        Frm_Surrender_License.ShowDialog()
    End Sub
    Private Sub Btn_WinCAAT_Reactivate_Surrender_License_Click(sender As Object, e As RibbonControlEventArgs) Handles Btn_WinCAAT_Reactivate_Surrender_License.Click, Mnu_eCAAT_Reactivate_Surrender_License.Click

        Dim Frm_Surrender_License As Frm_DalleVex_Activate_Surrendered_License = New Frm_DalleVex_Activate_Surrendered_License
        Frm_Surrender_License.ShowDialog()

    End Sub
    Private Sub Btn_WinCAAT_Reactivate_Formatted_License_Click(sender As Object, e As RibbonControlEventArgs) Handles Btn_WinCAAT_Reactivate_Formatted_License.Click, Mnu_eCAAT_Reactivate_Formatted_License.Click
        Dim Frm_ReactivateSameSystem As Frm_DalleVex_Reactivate_Same_System = New Frm_DalleVex_Reactivate_Same_System
        Frm_ReactivateSameSystem.ShowDialog()
    End Sub
    ''' <summary>
    ''' Add-license request: uses the same component check, instance wait and Excel-close prompt as
    ''' the demo handler. It then routes by decrypted user type to the single-user or multi-user add
    ''' flow.
    ''' </summary>
    Private Sub Mnu_Request_Add_License_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            If Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Else
                MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Dim cnt As Integer
        cnt = 0
        Do
            Dim wincaatApps() = System.Diagnostics.Process.GetProcessesByName("WinCAAT")
            If wincaatApps.Length > 0 Then
                Thread.Sleep(1000)
                cnt += 1
                If cnt > 3 Then
                    MessageBox.Show("Another instance is already open!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Continue Do
                End If
            Else
                If MessageBox.Show("This option requires excel to be closed. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    'Close excel files & check orginal File status after opening it.
                    Close_all_opened_Excel_workbooks()
                Else
                    Exit Do
                End If
                Dim Frm_Update_GroupBox_Tab_Name As String = Nothing
                EndPrb()
                Dim LoadFormName As String = Nothing
                ' The tab becomes "1" only when the sender's Id is Mnu_Request_Add_License_eCAAT,
                ' compared case-insensitively. For any other sender it stays Nothing and is passed
                ' on as Nothing.
                Dim btn1 As Microsoft.Office.Tools.Ribbon.RibbonButton = TryCast(sender, Microsoft.Office.Tools.Ribbon.RibbonButton)
                Select Case DirectCast(btn1, Microsoft.Office.Tools.Ribbon.RibbonControl).Id
                    Case "Mnu_Request_Add_License_eCAAT"
                        Frm_Update_GroupBox_Tab_Name = "1"
                End Select
                ' This form name is used only on the no-key path, where it tells the user-type
                ' form where to continue.
                LoadFormName = "Frm_UpgradePlans"
                Dim TypeKey As String = Nothing
                Dim KeyGet As String = "WinCAAT\\Java"
                Dim MlineKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + KeyGet, True)

                If (MlineKey Is Nothing) Then 'Loading the First form for Registeration (USER TYPE FORM)    

                    Dim Frm_usertype As New Frm_UserType
                    Frm_usertype.Navigating_From_Which_Form = LoadFormName
                    Frm_usertype.Upgrade_Plans_from_Which_Tab = Frm_Update_GroupBox_Tab_Name
                    Frm_usertype.ShowDialog()
                Else
                    TypeKey = MlineKey.GetValue("UType")
                    TypeKey = GlobalVariable1.DecryprJustMeBoth_Global(GlobalVariable1.gWinPwd, TypeKey)
                    ' A value of 0 calls the single-user add flow and 1 calls the multi-user one.
                    ' There is no Else branch, so any other value does nothing.
                    If TypeKey = 0 Then   'Call ADD FORM
                        Dim Frm_usertype As New Frm_UserType
                        Frm_usertype.Upgrade_Plans_from_Which_Tab = Frm_Update_GroupBox_Tab_Name
                        Frm_usertype.Call_From_Add_License_for_SU() ' Add license for singleuser
                    ElseIf TypeKey = 1 Then
                        Dim Frm_usertype As New Frm_UserType
                        Frm_usertype.Upgrade_Plans_from_Which_Tab = Frm_Update_GroupBox_Tab_Name
                        Frm_usertype.Call_From_Add_License_for_MU() 'Add license for multiuser
                    End If

                End If
            End If
            Exit Do
        Loop
    End Sub
    ''' <summary>
    ''' Renewal request: unlike the demo and add handlers it shows no Excel-close prompt, so it goes
    ''' straight from the instance wait to the registry.
    ''' </summary>
    Private Sub Mnu_Request_renewal_Lic_Click(sender As Object, e As RibbonControlEventArgs)
        ' The tab variable is declared at method scope, outside the loop.
        Dim Frm_Update_GroupBox_Tab_Name As String = Nothing
        Try
            If Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Else
                MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Dim cnt As Integer
        cnt = 0

        Do
            Dim wincaatApps() = System.Diagnostics.Process.GetProcessesByName("WinCAAT")
            If wincaatApps.Length > 0 Then
                Thread.Sleep(1000)
                cnt += 1
                If cnt > 3 Then
                    MessageBox.Show("Another instance is already open!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Continue Do
                End If

            Else
                EndPrb()
                Dim LoadFormName As String = Nothing
                Dim btn1 As Microsoft.Office.Tools.Ribbon.RibbonButton = TryCast(sender, Microsoft.Office.Tools.Ribbon.RibbonButton)
                ' The sender's Id picks the tab: "Mnu_Request_renewal_Lic" gives "1",
                ' "Btn_WinCAAT_Renew_License" gives "6", and any other Id leaves it Nothing.
                Select Case DirectCast(btn1, Microsoft.Office.Tools.Ribbon.RibbonControl).Id
                    Case "Mnu_Request_renewal_Lic"
                        Frm_Update_GroupBox_Tab_Name = "1"
                    Case "Btn_WinCAAT_Renew_License"
                        Frm_Update_GroupBox_Tab_Name = "6"
                End Select
                LoadFormName = "Frm_Renewal_Lic"
                Dim TypeKey As String = Nothing
                Dim KeyGet As String = "WinCAAT\\Java"
                Dim MlineKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + KeyGet, True)
                If (MlineKey Is Nothing) Then 'Loading the First form for Registeration (USER TYPE FORM)
                    Dim Frm_usertype As New Frm_UserType
                    Frm_usertype.Navigating_From_Which_Form = LoadFormName
                    Frm_usertype.Tab_Selected = Frm_Update_GroupBox_Tab_Name
                    ' The first argument is the literal text "Nothing", not a null reference, and
                    ' marks the no-key case. The keyed branches below pass "0" or "1" to match the
                    ' decrypted user type.
                    Frm_usertype.Call_License_Renewal_request("Nothing", Frm_Update_GroupBox_Tab_Name)
                Else

                    TypeKey = MlineKey.GetValue("UType")
                    TypeKey = GlobalVariable1.DecryprJustMeBoth_Global(GlobalVariable1.gWinPwd, TypeKey)
                    If TypeKey = 0 Then
                        Dim Frm_usertype As New Frm_UserType
                        Frm_usertype.Navigating_From_Which_Form = LoadFormName
                        Frm_usertype.Tab_Selected = Frm_Update_GroupBox_Tab_Name
                        Frm_usertype.Call_License_Renewal_request("0", Frm_Update_GroupBox_Tab_Name)
                    ElseIf TypeKey = 1 Then
                        Dim Frm_usertype As New Frm_UserType
                        Frm_usertype.Navigating_From_Which_Form = LoadFormName
                        Frm_usertype.Tab_Selected = Frm_Update_GroupBox_Tab_Name
                        Frm_usertype.Call_License_Renewal_request("1", Frm_Update_GroupBox_Tab_Name)
                    End If
                End If
            End If
            Exit Do
        Loop
    End Sub
    ''' <summary>
    ''' Reports whether the registered license counts as paid. Only ClientLableId "1" is handled;
    ''' any other id skips the Select and returns False, the Boolean default.
    ''' </summary>
    Private Function Check_from_registry_for_Paid_or_Demo_License(ByVal ClientLableId As String) As Boolean
        Dim ret As Boolean
        Dim SystemKeyCheck As Microsoft.Win32.RegistryKey
        Dim RegisteredCheck As String = Nothing
        Select Case ClientLableId
            Case "1"
                Try
                    RegisteredCheck = Nothing
                    ' Feedback_serialkey is cleared and then refilled from the decrypted Digit16
                    ' value. A failure before that read leaves it Nothing, a side effect of this
                    ' check.
                    Feedback_serialkey = Nothing
                    ' This reads the Java_e subkey, not the Java subkey the menu handlers use for
                    ' the user type.
                    SystemKeyCheck = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\" + "WinCAAT\\Java_e", True)
                    RegisteredCheck = GlobalVariable1.DecryprJustMeBoth_Global(gWinPwd, SystemKeyCheck.GetValue("DPID"))
                    Feedback_serialkey = DecryprJustMeBoth_Global(gWinPwd, SystemKeyCheck.GetValue("Digit16"))
                    SystemKeyCheck.Close()
                    ' "PAID" returns True, "DEMO" returns False, and an empty or missing value
                    ' returns True, because under Option Compare Text Nothing equals "". Any other
                    ' decrypted text matches no branch and leaves ret False. Casing does not
                    ' matter, so "paid" also returns True.
                    If RegisteredCheck = "PAID" Then
                        ret = True
                    ElseIf RegisteredCheck = "DEMO" Then
                        ret = False
                    ElseIf RegisteredCheck = Nothing Then
                        ret = True
                    End If
                Catch ex As Exception
                    ' Any exception returns True. That includes OpenSubKey returning Nothing for a
                    ' missing subkey and GetValue then being called on it.
                    ret = True
                End Try
        End Select
        Return ret
    End Function
    ''' <summary>
    ''' Waits for any running WinCAAT process like the other handlers, then calls
    ''' Call_From_Add_Users. It shows no Excel-close prompt and reads nothing from the registry.
    ''' </summary>
    Private Sub Btn_Migrate_License_To_Loc_Mac_Click(sender As Object, e As RibbonControlEventArgs) Handles Btn_Migrate_License_To_Loc_Mac.Click
        Try
            If Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Else
                MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Dim cnt As Integer
        cnt = 0
        Do
            Dim wincaatApps() = System.Diagnostics.Process.GetProcessesByName("WinCAAT")
            If wincaatApps.Length > 0 Then
                System.Threading.Thread.Sleep(1000)
                cnt += 1
                If cnt > 3 Then
                    MessageBox.Show("Another instance is already open!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Continue Do
                End If
            Else
                Dim Frm_usertype As New Frm_UserType
                Frm_usertype.Call_From_Add_Users()
            End If
            Exit Do
        Loop
    End Sub
    ''' <summary>
    ''' Registration or update request: it routes by stored user type to the single-user or
    ''' multi-user registration flow, or to the user-type form when no key exists.
    ''' </summary>
    Private Sub Mnu_Register_Update_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Register_eCAAT.Click
        Try
            If Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Else
                MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Dim Frm_Register_Updated_From_Which_Tab As String = Nothing
        Dim cnt As Integer
        cnt = 0

        Do
            Dim wincaatApps() = System.Diagnostics.Process.GetProcessesByName("WinCAAT")
            If wincaatApps.Length > 0 Then
                Thread.Sleep(1000)
                cnt += 1
                If cnt > 3 Then
                    MessageBox.Show("Another instance is already open!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Continue Do
                End If
            Else
                EndPrb()
                Dim LoadFormName As String = Nothing
                Dim btn1 As Microsoft.Office.Tools.Ribbon.RibbonButton = TryCast(sender, Microsoft.Office.Tools.Ribbon.RibbonButton)
                ' The form name and tab are set only when the sender's Id is Mnu_Register_eCAAT;
                ' otherwise both stay Nothing.
                Select Case DirectCast(btn1, Microsoft.Office.Tools.Ribbon.RibbonControl).Id
                    Case "Mnu_Register_eCAAT"
                        LoadFormName = "Frm_New_Update_Registration"
                        Frm_Register_Updated_From_Which_Tab = "1"

                End Select
                Dim TypeKey As String = Nothing
                Dim KeyGet As String = "WinCAAT\\Java"
                Dim MlineKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + KeyGet, True)

                If (MlineKey Is Nothing) Then 'Loading the First form for Registeration (USER TYPE FORM)    

                    Dim Frm_usertype As New Frm_UserType
                    Frm_usertype.Navigating_From_Which_Form = LoadFormName
                    ' The no-key path passes the tab through surrender_From_Which_Tab, while the
                    ' keyed paths use Register_From_Which_Tab.
                    Frm_usertype.surrender_From_Which_Tab = Frm_Register_Updated_From_Which_Tab
                    Frm_usertype.ShowDialog()
                Else
                    TypeKey = MlineKey.GetValue("UType")
                    TypeKey = GlobalVariable1.DecryprJustMeBoth_Global(GlobalVariable1.gWinPwd, TypeKey)
                    ' A value of 0 runs single-user registration and 1 runs multi-user
                    ' registration; any other value does nothing.
                    If TypeKey = 0 Then
                        Dim Frm_usertype As New Frm_UserType
                        Frm_usertype.Register_From_Which_Tab = Frm_Register_Updated_From_Which_Tab
                        Frm_usertype.Call_From_License_for_Registration_SU()
                    ElseIf TypeKey = 1 Then
                        Dim Frm_usertype As New Frm_UserType
                        Frm_usertype.Register_From_Which_Tab = Frm_Register_Updated_From_Which_Tab
                        Frm_usertype.Call_From_License_for_Registration_MU()
                    End If
                End If
            End If

            Exit Do
        Loop
    End Sub
    ''' <summary>
    ''' Opens the tab-customisation dialog and acts on the value it leaves in
    ''' Returned_Value_From_Custom_Tab.
    ''' </summary>
    Private Sub Mnu_Customise_Tab_Click(sender As Object, e As RibbonControlEventArgs)
        Dim My_File_Opened_Path As String = Nothing
        Try
            Dim excelApps() = System.Diagnostics.Process.GetProcessesByName("EXCEL")
            ' Zero Excel processes, or two or more, show the message and exit. An exception from
            ' the process lookup is swallowed and the handler continues.
            If excelApps.Length = 1 Then
            Else
                MessageBox.Show("Only one instance of Excel must be open to perform this function. Please close all other instances of Excel.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        'Get File Path
        Try
            ' Under Option Compare Text an unsaved workbook's empty Path equals Nothing, so only a
            ' saved workbook's full name is kept. With no active workbook the access throws, which
            ' also yields Nothing.
            If Globals.ThisAddIn.Application.ActiveWorkbook.Path = Nothing Then
                My_File_Opened_Path = Nothing
            Else
                My_File_Opened_Path = Globals.ThisAddIn.Application.ActiveWorkbook.FullName.ToString
            End If
        Catch ex As Exception
            My_File_Opened_Path = Nothing
        End Try
        Try
            ' Resetting the shared value before the dialog keeps a value left by an earlier run
            ' from triggering the actions below.
            Returned_Value_From_Custom_Tab = 0
            Dim Frm_Cust As New Frm_Customize_Tabs
            Frm_Cust.My_File_opened_path = My_File_Opened_Path
            Frm_Cust.ShowDialog()
            ' A value of 2 calls the customise flow with the path, or with the literal "Nothing"
            ' for no path, then quits Excel. A value of 3 calls the remove flow. Any other value,
            ' including the reset 0, does nothing.
            If Returned_Value_From_Custom_Tab = 2 Then
                If My_File_Opened_Path = Nothing Then
                    Dim Frm_usertype As New Frm_UserType
                    Frm_usertype.Call_From_Customize_Tab("Nothing")
                Else
                    Dim Frm_usertype As New Frm_UserType
                    Frm_usertype.Call_From_Customize_Tab(My_File_Opened_Path)
                End If
                Globals.ThisAddIn.Application.Quit()

                System.GC.Collect()
            ElseIf Returned_Value_From_Custom_Tab = 3 Then
                Dim Frm_usertype As New Frm_UserType
                Frm_usertype.Call_From_Customize_Tab("Remove_WinCAAT_From_Excel")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the sCAAT download dialog modally, with no component check or instance wait.
    ''' </summary>
    Private Sub Btn_WinCAAT_Activate_sCAAT_Click(sender As Object, e As RibbonControlEventArgs)
        Dim Frm_SCAAT_Download = New Frm_Download_SCAAT_Setup
        Frm_SCAAT_Download.ShowDialog()
    End Sub

End Class
