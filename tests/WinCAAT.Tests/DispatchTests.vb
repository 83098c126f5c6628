Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The jobs main(args) dispatches by name (Pass_Arguments_and_Decide_The_functions_to_Use), run through that dispatch. No
''' licence server answers here: what needs it ends in the program's own refusal, or in the
''' SqlConnection error of a connection string that was never set (no server was ever reached).
''' </summary>
Public Class DispatchTests

    Private Const NotInitialized As String = "The ConnectionString property has not been initialized."

    Private Shared Sub Type(f As Form, box As String, text As String)
        Session.Field(f, box).Text = text
    End Sub

    ''' <summary>From the start, every job that opens a licence form first looks for the server, and stops with the firewall message when none answers.</summary>
    <Fact>
    Public Sub FormJobsFromTheStartStopWhenNoServerAnswers()
        Dim s As New Session()
        s.Run(Sub() Session.Invoke(GetType(WinCAAT.Class_exe_Loading), Nothing, "Validate_with_parametersName", "frmactivation_SU"))
        Assert.True(WinCAAT.Blocked_from_server)
        Assert.True(CBool(Session.Field(New WinCAAT.Class_exe_Loading(), "Internet")))
        Assert.Null(WinCAAT.CRM_Connection_String)
    End Sub

    ''' <summary>
    ''' The daily check Excel runs: an expired module is switched off, the update reminder is set
    ''' (UPDS "ddMMyyyy~14"), the
    ''' expiry is announced in a tray balloon and the licence value WPPS is written to Regenerate.ini.
    ''' </summary>
    <Fact>
    Public Sub DailyCheckWritesRegenerateIni()
        Dim s As New Session()
        LicenceTests.Licence("True,True,False,False,False,False,False,False,False,False,False,False,False", Date.Today.AddDays(-1))
        LicenceTests.ModuleExpiring("Java_e", Date.Today.AddDays(-1))

        s.Dispatch("Read_Registry_for_the_Day", "25.05.27.01")

        Dim ini As String = File.ReadAllText(Session.Folder & "\Regenerate.ini")
        Assert.EndsWith("@False,False,False,False,False,False,False,False,False,False,False,False,False", WinCAAT.DecryprJustMeBoth_Global(WinCAAT.gWinPwd, ini))
        Assert.Equal(Date.Today.ToString("ddMMyyyy") & "~14", Session.Read("Java", "UPDS"))
        Assert.False(File.Exists(Session.Folder & "\Trigger.bat"))
        Assert.Equal({"Balloon: WinCAAT Software: License expired, Please click here to send the feedback about the product"}, s.Shown)
    End Sub

    ''' <summary>An add-in newer than the program but with one-digit parts (25.12.1.1 after 25.05.27.01) needs no reinstall.</summary>
    <Fact>
    Public Sub DailyCheckOfANewerAddInAsksNoReinstall()
        Dim s As New Session()
        s.Dispatch("Read_Registry_for_the_Day", "25.12.1.1")
        Assert.DoesNotContain(s.Shown, Function(m) m.Contains("has not installed correctly"))
    End Sub

    ''' <summary>The scheduled verification falls back to the offline check, which removes a licence with no module.</summary>
    <Fact>
    Public Sub ScheduledVerificationFallsBackToTheOfflineCheck()
        Dim s As New Session()
        LicenceTests.Licence("False,False,False,False,False,False,False,False,False,False,False,False,False", Date.Today.AddDays(-1))
        s.Dispatch("WinCAAT_Sch_Verification")
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>A renewal from Excel that cannot reach the server resets the day of the last check (UserSettings).</summary>
    <Fact>
    Public Sub RenewalWithoutServerResetsTheDayCheck()
        Dim s As New Session()
        LicenceTests.Licence("True,False,False,False,False,False,False,False,False,False,False,False,False", Date.Today.AddDays(-1))
        s.Dispatch("Call_Renewal_From_WinCAAT_Exe", "x", "False")
        Assert.Equal("0000000000", Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java").GetValue("UserSettings"))
    End Sub

    ''' <summary>Paid activation: the serial lookup and the verification need the server.</summary>
    <Fact>
    Public Sub PaidActivationStopsAtTheServer()
        Dim s As New Session()
        s.OnForm = Sub(f)
                       Assert.Equal(1, Session.Field(f, "TabControl1").SelectedIndex)
                       Type(f, "txtGKClientName", "Client One")
                       Dim typed = Assert.Throws(Of InvalidOperationException)(Sub() Type(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000"))
                       Assert.Equal(NotInitialized, typed.Message)
                       Session.Click(f, "Btn_Verify_SerialNumber")
                   End Sub
        s.Dispatch("frmactivation_SU")
        Assert.Equal({"frmactivation", "WinCAAT: Please check your internet Connection."}, s.Shown)
        Assert.Equal("Activation -(Build No.25.05.27.01)", s.Forms(0).Text)
        Assert.Empty(s.Errors)
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>Forgotten password on the activation form: the registered address comes from the server, so none matches.</summary>
    <Fact>
    Public Sub ActivationForgotPasswordNeedsTheRegisteredAddress()
        Dim s As New Session()
        s.OnForm = Sub(f)
                       Type(f, "Txt_EmailID", "user@example.com")
                       Session.Invoke(f.GetType(), f, "Btn_Forgot_Password_LinkClicked", f, Nothing)
                   End Sub
        s.Dispatch("frmactivation_MU")
        Assert.Equal({"frmactivation", "WinCAAT: Please enter registered email id"}, s.Shown)
    End Sub

    ''' <summary>Demo key on the activation form: its verification queries the server.</summary>
    <Fact>
    Public Sub ActivationDemoKeyStopsAtTheServer()
        Dim s As New Session()
        s.OnForm = Sub(f)
                       Type(f, "txt_DemoSerialNumber", "0000-0000-0000-0000")
                       Type(f, "txt_Demo_EmailID", "user@example.com")
                       Session.Click(f, "Btn_DemoVerify_SerialNumber")
                   End Sub
        s.Dispatch("frmactivation_SU")
        Assert.Equal(NotInitialized, Assert.Single(s.Errors).Message)
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>Activation (Activate on the registration page, offline or online alike): it begins by checking the registered e-mail on the server.</summary>
    <Fact>
    Public Sub ActivationStopsAtTheServer()
        Dim s As New Session()
        s.OnForm = Sub(f)
                       Session.Field(f, "Radio_Offline").Checked = True
                       Type(f, "txtGKClientName", "Client One")
                       Type(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000")
                       Type(f, "Txt_EmailID", "user@example.com")
                       Type(f, "Txt_Password", "secret1")
                       Type(f, "txt_Reenter_Reg_Password", "secret1")
                       Session.Click(f, "Btn_Activate")
                   End Sub
        s.Dispatch("frmactivation_SU")
        Assert.Equal({"frmactivation"}, s.Shown)
        Assert.Equal(NotInitialized, Assert.Single(s.Errors).Message)
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>Demo licence activation: Verify && Activate looks the key up on the server.</summary>
    <Fact>
    Public Sub DemoLicenceFormStopsAtTheServer()
        Dim s As New Session()
        s.OnForm = Sub(f)
                       Type(f, "Txt_ClientName", "Client One")
                       Type(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000")
                       Type(f, "Txt_EmailID", "user@example.com")
                       Session.Click(f, "Btn_ActivateSurrender")
                   End Sub
        s.Dispatch("Frm_Activate_Demo_License")
        Assert.Equal({"Frm_Activate_Demo_License"}, s.Shown)
        Assert.Equal(NotInitialized, Assert.Single(s.Errors).Message)
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>Re-activation of a surrendered licence: verifying the serial needs the server.</summary>
    <Fact>
    Public Sub SurrenderedLicenceFormStopsAtTheServer()
        Dim s As New Session()
        s.OnForm = Sub(f)
                       Type(f, "Txt_ClientName", "Client One")
                       Session.Click(f, "Btn_Verify_serialNumber")
                   End Sub
        s.Dispatch("Frm_Activate_Surrendered_License", "0")
        Assert.Equal({"Frm_Activate_Surrendered_License", "WinCAAT: Please check your internet connection!"}, s.Shown)
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>Re-activation on the same system: the serial lookup and Validate need the server.</summary>
    <Fact>
    Public Sub FormattedSystemFormStopsAtTheServer()
        Dim s As New Session()
        s.OnForm = Sub(f)
                       Type(f, "Txt_ClientName", "Client One")
                       Dim typed = Assert.Throws(Of InvalidOperationException)(Sub() Type(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000"))
                       Assert.Equal(NotInitialized, typed.Message)
                       Type(f, "Txt_EmailID", "user@example.com")
                       Type(f, "Txt_Password", "secret1")
                       Session.Click(f, "Btn_ActivateSurrender")
                   End Sub
        s.Dispatch("Frm_ActivateFormattedSystem_SU", "0")
        Assert.Equal({"Frm_ActivateFormattedSystem"}, s.Shown)
        Assert.Equal(NotInitialized, Assert.Single(s.Errors).Message)
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>Surrender of a demo licence is refused by the registry check, before any form.</summary>
    <Fact>
    Public Sub SurrenderOfDemoLicenceIsRefused()
        Dim s As New Session()
        Session.Put("Java_e", "DPID", "DEMO")
        s.Dispatch("Frm_SurrenderLicense", "0", "1")
        Assert.Equal({"WinCAAT: You don't have access to this menu"}, s.Shown)
    End Sub

    ''' <summary>Surrender of a paid licence: the form shows the key it reads from the registry; the modules to surrender come from the server, so none can be chosen.</summary>
    <Fact>
    Public Sub SurrenderStopsAtTheServer()
        Dim s As New Session()
        Session.Put("Java_e", "DPID", "PAID")
        Session.Put("Java_e", "USERID", "Client One")
        Session.Put("Java_e", "Digit16", "0000-0000-0000-0000")
        s.OnForm = Sub(f)
                       Type(f, "Txt_EmailID", "user@example.com")
                       Type(f, "Txt_Password", "secret1")
                       Session.Click(f, "Btn_Validate")
                       Session.Click(f, "Btn_Surrender")
                   End Sub
        s.Dispatch("Frm_SurrenderLicense", "0", "1")
        Assert.Equal({"Frm_SurrenderLicense", "eCAAT: No modules selected to Surrender"}, s.Shown)
        Assert.Equal("Client One", Session.Field(s.Forms(0), "Txt_ClientName").Text)
        Assert.Equal("0000-0000-0000-0000", Session.Field(s.Forms(0), "Txt_16DigitSerialNumber").Text)
        Assert.Equal("PAID", Session.Read("Java_e", "DPID"))
    End Sub

    ''' <summary>The about box shows the licence it reads from the registry (here an expired one).</summary>
    <Fact>
    Public Sub AboutShowsTheLicenceItRead()
        Dim s As New Session()
        Session.Put("Java", "UType", "0")
        Session.Put("Java_e", "USERID", "Client One")
        Session.Put("Java_e", "Digit16", "0000-0000-0000-0000")
        Session.Put("Java_e", "LANG", "31122025")
        s.Dispatch("FrmUs", "1")
        Dim about As Form = Assert.Single(s.Forms)
        Assert.Equal("Licensed to : Client One", Session.Field(about, "lblLicencedTo").Text)
        Assert.Equal("Serial No. : 0000-0000-0000-0000", Session.Field(about, "lblSerial").Text)
        Assert.Equal("Expiry Date : 31-DEC-2025", Session.Field(about, "lbl_Expiry_Date").Text)
        Assert.Equal("Your eCAAT license expired.!", Session.Field(about, "Lbl_Demo").Text.Trim())
        Assert.Equal("Build : 25.05.27.01", Session.Field(about, "LabelBuild").Text)
    End Sub

    ''' <summary>Add License: the plans come from the server, so there is nothing to add.</summary>
    <Fact>
    Public Sub UpgradePlansHaveNothingToAdd()
        Dim s As New Session()
        s.OnForm = Sub(f) Session.Click(f, "btn_OK")
        s.Dispatch("Frm_UpgradePlans", "0", "1")
        Assert.Equal({"Frm_UpgradePlans", "WinCAAT: No modules available to add."}, s.Shown)
    End Sub

    ''' <summary>Renewal: the form reads the modules from Regenerate.ini, then the customer from the CRM server, where its Load stops.</summary>
    <Fact>
    Public Sub RenewalFormStopsAtTheServer()
        Dim s As New Session()
        File.WriteAllText(Session.Folder & "\Regenerate.ini", WinCAAT.EncryptJustMeBoth_Global(WinCAAT.gWinPwd, "x@True,False,False,False,False,False,False,False,False,False,False,False,False"))
        s.Dispatch("Frm_Renewal_Lic", "0", "1")
        Assert.Equal({"Frm_Renewal_Lic"}, s.Shown)
        Assert.True(Session.Field(s.Forms(0), "Chk_eCAAT").Checked)
        Assert.Equal(NotInitialized, Assert.Single(s.Errors).Message)
    End Sub

    ''' <summary>Registering an e-mail address for the licence writes it on the server.</summary>
    <Fact>
    Public Sub NewRegistrationStopsAtTheServer()
        Dim s As New Session()
        s.OnForm = Sub(f)
                       Type(f, "Txt_EmailID", "user@example.com")
                       Type(f, "Txt_Password", "secret1")
                       Type(f, "txt_Reenter_Reg_Password", "secret1")
                       Session.Click(f, "Btn_Register")
                   End Sub
        s.Dispatch("Frm_New_Update_Registration", "0", "1")
        Assert.Equal({"Frm_New_Update_Registration"}, s.Shown)
        Assert.Equal(NotInitialized, Assert.Single(s.Errors).Message)
    End Sub

    ''' <summary>Adding a user needs a multi-user (all users) licence; without one it is refused.</summary>
    <Fact>
    Public Sub AddUserAccountIsRefusedInSingleUserMode()
        Dim s As New Session()
        s.Dispatch("Frm_Add_User_Account")
        Assert.Equal({"WinCAAT: Access denied. WinCAAT software has been installed in single user mode"}, s.Shown)
    End Sub

    ''' <summary>Enable/disable from Excel: the scripts are written from the resources, then handed to cmd; a failed removal is told.</summary>
    <Fact>
    Public Sub CustomizeTabsJobsWriteTheirScripts()
        Dim s As New Session()
        Directory.CreateDirectory(Session.Folder & "\WNC_Files")
        s.Dispatch("Frm_Customize_Tabs", "Nothing")
        Assert.Equal(Session.Resource("WinCAAT"), File.ReadAllText(Session.Folder & "\WNC_Files\WinCAAT.bat"))
        s.Dispatch("Frm_Customize_Tabs", "Remove_WinCAAT_From_Excel")
        Assert.Equal(Session.Resource("Dsbl_Rmv_WNS"), File.ReadAllText(Session.Folder & "\WNC_Files\Dsbl_Rmv_WNS.bat"))
        Assert.Equal(1, s.Shown.Count)
        Assert.StartsWith("WinCAAT: WinCAAT could not be removed from Excel: ", s.Shown(0))
    End Sub

    ''' <summary>Version mismatch: Run writes the uninstall script of the old add-in and hands it to cmd; a failed hand-over is told.</summary>
    <Fact>
    Public Sub MismatchTroubleshooterWritesTheVstoScript()
        Dim s As New Session()
        Directory.CreateDirectory(Session.Folder & "\WNC_Files")
        s.OnForm = Sub(f) Session.Click(f, "Btn_Run")
        s.Dispatch("MisMatch_Trouble_shooter")
        Assert.Equal(2, s.Shown.Count)
        Assert.StartsWith(s.Forms(0).Text & ": ", s.Shown(1))
        Assert.Equal(Session.Resource("VSTO_64"), File.ReadAllText(Session.Folder & "\WNC_Files\VSTO_64.bat"))
    End Sub

    ''' <summary>Tally: the installed Tally is found in the registry, its tally.ini set to ODBC port 9000; Run hands regodbc64 over.</summary>
    <Fact>
    Public Sub TallyJobSetsTheOdbcPort()
        Dim s As New Session()
        Dim tally As String = Path.Combine(WinCAAT.pfFolderPath, "Tally")
        Directory.CreateDirectory(tally)
        File.WriteAllText(tally & "/tally.ini", "[Tally]" & vbCrLf & "Enable ODBC Server=No" & vbCrLf & "ServerPort=9999" & vbCrLf)
        File.WriteAllText(tally & "/tally.exe", "")
        File.WriteAllText(tally & "/regodbc64.exe", "")
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\WOW6432Node\Microsoft\Windows\CurrentVersion\Uninstall\{4AA1FE2E-373C-447E-9995-BAA7E4FD0E24}")
            k.SetValue("Publisher", "Tally Solutions Pvt. Ltd.")
            k.SetValue("DisplayName", "Tally.ERP 9")
            k.SetValue("InstallLocation", tally)
        End Using
        s.OnForm = Sub(f)
                       Assert.Equal(tally, Session.Field(f, "Txt_Selectedpath").Text)
                       Session.Click(f, "Btn_Run")
                   End Sub
        s.Dispatch("Tally_Bit_RegODBC_Issue", "64")
        Assert.Equal({"Frm_Tally_Check"}, s.Shown)
        Assert.Equal({"[Tally]", "Enable ODBC Server=Yes", "ServerPort=9000"}, File.ReadAllLines(tally & "/tally.ini"))
        Assert.IsType(Of FileNotFoundException)(Assert.Single(s.Errors))
    End Sub

    ''' <summary>Tally: Run with the ODBC tool of Excel's architecture missing says so.</summary>
    <Fact>
    Public Sub TallyJobTellsTheOdbcToolIsMissing()
        Dim s As New Session()
        Dim tally As String = Path.Combine(WinCAAT.pfFolderPath, "Tally")
        Directory.CreateDirectory(tally)
        File.WriteAllText(tally & "/tally.exe", "")
        s.OnForm = Sub(f)
                       Type(f, "Txt_Selectedpath", tally)
                       Session.Click(f, "Btn_Run")
                   End Sub
        s.Dispatch("Tally_Bit_RegODBC_Issue", "64")
        Assert.Equal({"Frm_Tally_Check", "WinCAAT: 64 bit File Not Found"}, s.Shown)
    End Sub

    ''' <summary>Update check from the ribbon: the newest versions come from the server; nothing is shown without it.</summary>
    <Fact>
    Public Sub UpdateCheckStopsAtTheServer()
        Dim s As New Session()
        s.Dispatch("Check_For_Updates_From_Ribbon")
        Assert.Empty(s.Shown)
        Assert.Empty(s.Errors)
    End Sub

    ''' <summary>
    ''' The WinCAAT Suite installer's jobs (From_WinCAATSuite_To_Activation_Form PAID and DEMO,
    ''' _ReactivateSurrender_Form, _ActivateFormatted_Form). They read their values from the command
    ''' line, so the test fills the form as the dispatch does and calls the same function: each stops
    ''' at the server (the dispatch ends silently there).
    ''' </summary>
    <Fact>
    Public Sub SuiteInstallerJobsStopAtTheServer()
        Dim s As New Session()
        Dim jobs As New List(Of Action) From {
            Sub()
                Dim f As New WinCAAT.frmactivation()
                Type(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000")
                Type(f, "txtGKClientName", "Client One")
                f.Activation_from_WinCAAT_Suite_Installer_comboPack_Logic()
            End Sub,
            Sub()
                Dim f As New WinCAAT.Frm_Activate_Demo_License()
                Type(f, "Txt_ClientName", "Client One")
                Type(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000")
                Type(f, "Txt_EmailID", "user@example.com")
                f.WinCAAT_Suite_Combo_Activation_for_Demo_License()
                f.Click_On_Activate_Formatted_System_Ok_Button()
            End Sub,
            Sub()
                Dim f As New WinCAAT.Frm_Activate_Surrendered_License()
                Type(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000")
                Type(f, "Txt_ClientName", "Client One")
                f.From_WinCAATSuite_To_ReactivateSurrender_Form()
            End Sub,
            Sub()
                Dim f As New WinCAAT.Frm_ActivateFormattedSystem()
                Type(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000")
                Type(f, "Txt_ClientName", "Client One")
                f.Migration_of_WinCAAT_To_eCAATSuite("0000-0000-0000-0000")
            End Sub}
        For Each job As Action In jobs
            Dim stopped = Assert.Throws(Of Reflection.TargetInvocationException)(Sub() s.Run(job))
            Assert.Equal(NotInitialized, stopped.InnerException.Message)
        Next
        Assert.Empty(s.Shown)
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>Adding a user with an all-users licence: after the prompt the form opens; adding needs the server.</summary>
    <Fact>
    Public Sub AddUserAccountStopsAtTheServer()
        Dim s As New Session()
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\WinCAAT\Java")
            k.SetValue("UType", WinCAAT.EncryptJustMeBoth_Global(WinCAAT.gWinPwd, "1"))
        End Using
        s.Reply = Function(text) DialogResult.Yes
        s.OnForm = Sub(f)
                       Type(f, "Txt_UserName", "User Two")
                       Type(f, "Txt_16DigitSerialNumber", "0000-0000-0000-0000")
                       Type(f, "Txt_EmailID", "user@example.com")
                       Type(f, "Txt_Password", "secret1")
                       Session.Click(f, "Btn_Add_Users")
                   End Sub
        s.Dispatch("Frm_Add_User_Account")
        Registry.LocalMachine.DeleteSubKeyTree("Software\WinCAAT")
        Assert.Equal({"WinCAAT: Please save your work and open a blank workbook before continuing. Clicking YES will close all open Excel instances. Do you want to continue?", "Frm_Add_User_Account"}, s.Shown)
        Assert.Equal(NotInitialized, Assert.Single(s.Errors).Message)
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>Serial numbers attached to this system (from the activation form): the list comes from the server, so it opens empty.</summary>
    <Fact>
    Public Sub AttachedSerialNumbersStopAtTheServer()
        Dim s As New Session()
        s.OnForm = Sub(f) If TypeOf f Is WinCAAT.frmactivation Then Session.Click(f, "Btn_Previous_Attached_SerialNumber")
        s.Dispatch("frmactivation_SU")
        Assert.Equal({"frmactivation", "Frm_Attached_SerialNumbers"}, s.Shown)
        Assert.Null(CType(Session.Field(s.Forms(1), "Dgv_Attached_SerialNumbers"), DataGridView).DataSource)
    End Sub

    ''' <summary>"Remind me later" on the list of updates (shown when the server offers updates): the reminder is saved (UPDS).</summary>
    <Fact>
    Public Sub UpdateReminderIsSaved()
        Dim s As New Session()
        s.OnForm = Sub(f)
                       Session.Field(f, "NumUpDwn_Days").Value = 7D
                       Session.Click(f, "Btn_Save_Notification_Settings")
                   End Sub
        s.Run(Sub() Call New WinCAAT.Frm_List_of_Updates().ShowDialog())
        Assert.Equal({"Frm_List_of_Updates", "WinCAAT: Notification settings updated"}, s.Shown)
        Assert.Equal(Date.Today.ToString("ddMMyyyy") & "~7", Session.Read("Java", "UPDS"))
    End Sub

End Class
