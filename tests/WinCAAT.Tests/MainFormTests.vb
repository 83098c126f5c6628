Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The main form Frm_WinCAAT_EXE ("WinCAAT Troubleshooter"), started as main() starts it without
''' arguments. Its Load checks the licence (refused here: no server, no licence) and what Windows
''' has installed, and shows the matching tab. The common functions (Open Excel, release notes, ...)
''' stand behind the licence; their tests call the function behind Btn_Run with the option chosen.
''' </summary>
Public Class MainFormTests

    Private Const NotInitialized As String = "The ConnectionString property has not been initialized."

    ''' <summary>What main() does without arguments: version check, server choice, then the main form (OnForm uses it).</summary>
    Private Shared Sub Start(s As Session)
        s.Run(Sub()
                  WinCAAT.frmactivation.Set_My_Version()
                  Assert.False(CBool(Session.Invoke(GetType(WinCAAT.Class_exe_Loading), Nothing, "Prechecking_Forms_Befor_opening_EXE", 25052701)))
                  Session.Invoke(GetType(WinCAAT.Class_exe_Loading), Nothing, "Check_for_Which_CRM_Connection_String_to_Use")
                  Dim main As New WinCAAT.Frm_WinCAAT_EXE()
                  main.ShowDialog()
              End Sub)
    End Sub

    ''' <summary>The registry of a Windows with .NET 4, the VSTO runtime and the add-in eCAAT (LoadBehavior as given).</summary>
    Private Shared Sub Installed(Optional loadBehavior As Integer = 3, Optional addIn As Boolean = True)
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full").Close()
        Registry.LocalMachine.CreateSubKey("SOFTWARE\WOW6432Node\Microsoft\VSTO Runtime Setup\v4R").Close()
        If Not addIn Then Return
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Uninstall\13D4A3A2165BD138DE6449D1E3FD15D71629657792906D79119D1108BC400454")
            k.SetValue("DisplayName", "eCAAT")
        End Using
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\Excel\Addins\eCAAT")
            k.SetValue("LoadBehavior", loadBehavior, RegistryValueKind.DWord)
        End Using
    End Sub

    ''' <summary>Runs the function behind Btn_Run for one option of the common functions, on the shown main form.</summary>
    Private Shared Sub Run(s As Session, [option] As String, Optional before As Action(Of Form) = Nothing, Optional other As Action(Of Form) = Nothing)
        Installed()
        Directory.CreateDirectory(Session.Folder & "\WNC_Files")
        s.OnForm = Sub(f)
                       If TypeOf f IsNot WinCAAT.Frm_WinCAAT_EXE Then
                           other?.Invoke(f)
                           Return
                       End If
                       before?.Invoke(f)
                       Session.Invoke(f.GetType(), f, "Check_For_Selected_options_in_All_Cases_Passed_Open_Normal_Window", [option])
                   End Sub
        Start(s)
    End Sub

    Private Shared Function Text(f As Form, control As String) As String
        Return Session.Field(f, control).Text
    End Function

    ''' <summary>A machine without .NET 4 and VSTO: the licence is pending, the server blocked, and the downloads are offered.</summary>
    <Fact>
    Public Sub FreshMachineOffersTheSupportingSoftware()
        Dim s As New Session()
        s.OnForm = Sub(f) Assert.True(CType(Session.Field(f, "Btn_Download_dotNet_VSTO_Both"), Button).Visible)
        Start(s)
        Assert.Empty(s.Errors)
        Dim main As Form = Assert.Single(s.Forms)
        Assert.Equal("WinCAAT Troubleshooter (Admin Mode) - 25.05.27.01", main.Text)
        Assert.Equal("Activation Pending...", Text(main, "Lbl_WinCAAT_Licensed"))
        Assert.Equal("Anti-virus/ firewall has blocked WinCAAT software / No internet", Text(main, "lbl_No_Internet_license"))
        Assert.Equal(".NET Framework not installed...", Text(main, "lbl_DotNet_Framework"))
        Assert.Equal("VSTO Tools not installed...", Text(main, "Lbl_Visual_studio_tools_for_office"))
        Assert.Equal("TabPage_DotNet_VSTO_Tools", Assert.Single(CType(Session.Field(main, "TabControl1"), TabControl).TabPages.Cast(Of TabPage)).Name)
        Assert.Equal({"Frm_WinCAAT_EXE"}, s.Shown)
    End Sub

    ''' <summary>Installers left in ProgramData: Install runs them (handed to Windows, which fails here).</summary>
    <Fact>
    Public Sub InstallRunsTheInstallersInProgramData()
        Dim s As New Session()
        File.WriteAllText(Session.Folder & "\dotNetFx40_Full_x86_x64.exe", "")
        File.WriteAllText(Session.Folder & "\vstor_redist.exe", "")
        s.OnForm = Sub(f)
                       Assert.True(CType(Session.Field(f, "Btn_Install"), Button).Visible)
                       Assert.False(CType(Session.Field(f, "Btn_Run"), Button).Enabled)
                       Session.Click(f, "Btn_Install")
                   End Sub
        Start(s)
        Assert.IsType(Of Win32Exception)(Assert.Single(s.Errors))
    End Sub

    ''' <summary>
    ''' Everything installed but no licence: only the activation tab. The serial lookup and the
    ''' activation (Verify serial no.) need the server, so no activation form opens.
    ''' </summary>
    <Fact>
    Public Sub WithoutLicenceOnlyActivationIsOffered()
        Dim s As New Session()
        Installed()
        s.OnForm = Sub(f)
                       Assert.Equal("TabPage_Activation_Logic", Assert.Single(CType(Session.Field(f, "TabControl1"), TabControl).TabPages.Cast(Of TabPage)).Name)
                       Assert.Equal("Verify serial no.", Text(f, "Btn_Run"))
                       Session.Field(f, "Rb_Current_User").Checked = True
                       Assert.True(CType(Session.Field(f, "Grp_Lic_Parameters"), Control).Enabled)
                       Session.Field(f, "Txt_ClientName").Text = "Client One"
                       Dim typed = Assert.Throws(Of InvalidOperationException)(Sub() Session.Field(f, "Txt_16DigitSerialNumber").Text = "0000-0000-0000-0000")
                       Assert.Equal(NotInitialized, typed.Message)
                       Session.Click(f, "Btn_Run")
                   End Sub
        Start(s)
        Assert.Equal({"Frm_WinCAAT_EXE"}, s.Shown)
        Assert.Empty(s.Errors)
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>Another Office solution registered, none named eCAAT: the version check finds nothing to remove and the main form opens.</summary>
    <Fact>
    Public Sub OtherOfficeSolutionStillOpensTheMainForm()
        Dim s As New Session()
        Installed()
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\VSTA\Solutions\Other")
            k.SetValue("ProductName", "Other")
        End Using
        Start(s)
        Assert.Equal({"Frm_WinCAAT_EXE"}, s.Shown)
    End Sub

    ''' <summary>The add-in disabled in Excel: Run (OK) writes the enabling script and hands it to cmd.</summary>
    <Fact>
    Public Sub DisabledAddInIsEnabledByItsScript()
        Dim s As New Session()
        Installed(loadBehavior:=2)
        s.OnForm = Sub(f)
                       Assert.Equal("Solution : Click run button to enable WinCAAT software", Text(f, "Label2"))
                       Session.Click(f, "Btn_Run")
                   End Sub
        Start(s)
        Assert.Equal(Session.Resource("Ena_eS"), File.ReadAllText(Session.Folder & "\WNC_Files\Ena_eS.bat"))
        Assert.Contains(s.Shown, Function(m) m.StartsWith("WinCAAT: The changes could not be applied."))
        Assert.Empty(s.Errors)
    End Sub

    ''' <summary>The add-in not added to Excel and no setup in ProgramData: Run says so and closes.</summary>
    <Fact>
    Public Sub MissingSetupOfTheAddInIsReported()
        Dim s As New Session()
        Installed(addIn:=False)
        s.OnForm = Sub(f)
                       Assert.Equal("Solution : Add WinCAAT Software to excel", Text(f, "Label2"))
                       Session.Click(f, "Btn_Run")
                   End Sub
        Start(s)
        Assert.Equal({"Frm_WinCAAT_EXE", "WinCAAT: One or more components are missing. Please re-install the setup."}, s.Shown)
    End Sub

    ''' <summary>Uninstall (offered while the licence is pending): the uninstall script is written and handed to cmd.</summary>
    <Fact>
    Public Sub UninstallWritesItsScript()
        Dim s As New Session()
        Installed()
        Directory.CreateDirectory(Session.Folder & "\WNC_Files")
        s.OnForm = Sub(f)
                       Assert.True(CType(Session.Field(f, "Btn_Uninstall"), Button).Visible)
                       Session.Click(f, "Btn_Uninstall")
                   End Sub
        Start(s)
        Assert.Equal(Session.Resource("UnI_WNS_64"), File.ReadAllText(Session.Folder & "\WNC_Files\UnI_WNS_64.bat"))
        Assert.Contains(s.Shown, Function(m) m.StartsWith("WinCAAT Troubleshooter: The uninstall could not be completed: "))
    End Sub

    ''' <summary>Escape presses Close (the form's KeyDown), which the blocked server leaves disabled.</summary>
    <Fact>
    Public Sub EscapePressesClose()
        Dim s As New Session()
        Dim stillOpen As Boolean
        s.OnForm = Sub(f)
                       Dim press = Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.Escape)})
                       press()
                       stillOpen = f.Visible
                       CType(Session.Field(f, "Btn_Close"), Button).Enabled = True
                       press()
                   End Sub
        Start(s)
        Assert.True(stillOpen)
        Assert.False(s.Forms(0).Visible)
    End Sub

    ' ---- The common functions (behind the licence check) ----

    <Fact>
    Public Sub OpenExcelWritesItsScript()
        Dim s As New Session()
        Run(s, "RB_Open_Excel")
        Assert.Equal(Session.Resource("Opn_XL"), File.ReadAllText(Session.Folder & "\WNC_Files\Opn_XL.bat"))
        ' The script is run from where it was written (Mono finds it but cannot run a .bat).
        Assert.Equal("Access denied", Assert.IsType(Of Win32Exception)(Assert.Single(s.Errors)).Message)
    End Sub

    <Fact>
    Public Sub ExcelInAdminModeStopsAtItsHandOver()
        Dim s As New Session()
        Run(s, "RB_Excel_Admin_Mode")
        Assert.True(File.Exists(Session.Folder & "\WNC_Files\Opn_XL.bat"))
        Assert.Empty(s.Errors)
        Assert.False(s.Forms(0).Visible)
    End Sub

    <Fact>
    Public Sub CheckForUpdatesStopsAtTheServer()
        Dim s As New Session()
        Run(s, "RB_Check_Updates")
        Assert.Equal(NotInitialized, Assert.Single(s.Errors).Message)
    End Sub

    ''' <summary>Release notes: none chosen is refused; a chosen module's notes are written from the resources and handed to the shell.</summary>
    <Fact>
    Public Sub ReleaseNotesAreWrittenFromTheResources()
        Dim s As New Session()
        Run(s, "RB_ViewRelNotes")
        Assert.Equal({"Frm_WinCAAT_EXE", "WinCAAT: Please select atleast one software to view release notes"}, s.Shown)

        s = New Session()
        Run(s, "RB_ViewRelNotes", Sub(f)
                                      Dim list As CheckedListBox = CType(Session.Field(f, "Chk_list_Modules"), CheckedListBox)
                                      list.Items.Add("eCAAT Ent", True)
                                  End Sub)
        Assert.Equal(Session.Resource("eCAAT_Ent_Release_Notes"), File.ReadAllText(Session.Folder & "\eCAAT_Ent_Release_Notes.txt"))
        Assert.IsType(Of Win32Exception)(Assert.Single(s.Errors))
    End Sub

    <Fact>
    Public Sub DisableInExcelWritesItsScript()
        Dim s As New Session()
        Run(s, "RB_Remove_Win_Software")
        Assert.Equal(Session.Resource("Dsbl_Rmv_WNS"), File.ReadAllText(Session.Folder & "\WNC_Files\Dsbl_Rmv_WNS.bat"))
        Assert.Contains(s.Shown, Function(m) m.StartsWith("WinCAAT: The software could not be disabled: "))
    End Sub

    ''' <summary>Enable/disable: the choice form shows no module (no licensed module in WPPS); saving none means disable, whose script runs.</summary>
    <Fact>
    Public Sub EnableDisableWithNoModuleDisables()
        Dim s As New Session()
        s.Reply = Function(text) DialogResult.Yes
        Run(s, "Show_Enable_Disable_Form", other:=Sub(f) Session.Click(f, "Btn_Save"))
        Assert.Contains("Frm_Customize_Tabs", s.Shown)
        Assert.Equal(Session.Resource("Dsbl_Rmv_WNS"), File.ReadAllText(Session.Folder & "\WNC_Files\Dsbl_Rmv_WNS.bat"))
        Assert.Contains(s.Shown, Function(m) m.StartsWith("WinCAAT: The changes could not be applied: "))
    End Sub

    <Fact>
    Public Sub UninstallOptionWritesItsScript()
        Dim s As New Session()
        Run(s, "RB_Uninstall_Win_Software")
        Assert.Equal(Session.Resource("UnI_WNS_64"), File.ReadAllText(Session.Folder & "\WNC_Files\UnI_WNS_64.bat"))
        Assert.Contains(s.Shown, Function(m) m.StartsWith("WinCAAT: The software could not be uninstalled: "))
    End Sub

    ''' <summary>Surrender and uninstall: demo keys cannot be surrendered, so with only a demo key it is refused.</summary>
    <Fact>
    Public Sub SurrenderAndUninstallRefusesDemoKeys()
        Dim s As New Session()
        Session.Put("Java_e", "DPID", "DEMO")
        Session.Put("Java_e", "Digit16", "0000-0000-0000-0000")
        WinCAAT.Identify_Loc_Current_User = "0"
        Run(s, "Surrender_Uninstall_software")
        Assert.Equal({"Frm_WinCAAT_EXE", "WinCAAT: You don't have access to this menu"}, s.Shown)
    End Sub

End Class
