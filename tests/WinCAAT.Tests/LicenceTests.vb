Imports System.IO
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The offline licence rules the program's checks rest on (Class_exe_Loading's offline checks): what the
''' registry holds decides, and every case here ends refused. The registry values are written as the
''' program writes them after an activation (encrypted with its own key).
''' </summary>
Public Class LicenceTests

    Private Const AllFalse As String = "False,False,False,False,False,False,False,False,False,False,False,False,False"

    ''' <summary>
    ''' The licence key of a current-user activation with the given WPPS module flags; the day check
    ''' last ran on the given day. (WPPS is "MAC@flags": thirteen flags, one per module key.)
    ''' </summary>
    Friend Shared Sub Licence(flags As String, lastCheck As Date)
        Session.Put("Java", "UType", "0")
        Session.Put("Java", "WPPS", Global.cHardware.GetMACAddress().Trim() & "@" & flags)
        Session.Put("Java", "UserSettings", CStr(lastCheck.Day))
        Session.Put("Java", "operatingsystem", CStr(lastCheck.Month))
        Session.Put("Java", "GUID", CStr(lastCheck.Year))
    End Sub

    ''' <summary>A module key (Java_e, Java_GSC, ...) whose licence ends on the given day (LANG, stored ddMMyyyy).</summary>
    Friend Shared Sub ModuleExpiring(key As String, expiry As Date)
        Session.Put(key, "LANG", expiry.ToString("ddMMyyyy"))
    End Sub

    Private Shared Function Flags() As String
        Return Session.Read("Java", "WPPS").Split("@"c)(1)
    End Function

    <Fact>
    Public Sub OfflineCheckRefusesWithoutLicence()
        Dim s As New Session()
        Assert.False(WinCAAT.Class_exe_Loading.Offline_verification_for_exe_Logic())
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>
    ''' Expiry dates: a module whose date has passed is switched off in its own key (KLID 0 days,
    ''' its access value "..._Inactive") and in the WPPS flags; the first (Java_e, eCAAT) and the
    ''' thirteenth (Java_GSC, GST-CAAT) module keys map to their own values. With no module left
    ''' the offline check refuses.
    ''' </summary>
    <Fact>
    Public Sub ExpiredModulesAreSwitchedOff()
        Dim s As New Session()
        Licence("True,True,False,False,False,False,False,False,False,False,False,False,True", Date.Today.AddDays(-1))
        ModuleExpiring("Java_e", Date.Today.AddDays(-1))
        ModuleExpiring("Java_GSC", Date.Today.AddYears(-1))

        Assert.False(WinCAAT.Class_exe_Loading.Offline_verification_for_exe_Logic())

        Assert.Equal("0", Session.Read("Java_e", "KLID"))
        Assert.Equal("eCAAT_Inactive", Session.Read("Java_e", "MAINSID"))
        Assert.Equal("0", Session.Read("Java_GSC", "KLID"))
        Assert.Equal("GSTCAAT_Inactive", Session.Read("Java_GSC", "GSTID"))
        Assert.Equal(AllFalse, Flags())
    End Sub

    ''' <summary>When the last licensed module expires, the whole licence key and Tree_DB.mdb are removed.</summary>
    <Fact>
    Public Sub LastExpiredModuleRemovesTheLicence()
        Dim s As New Session()
        Licence("True,False,False,False,False,False,False,False,False,False,False,False,False", Date.Today.AddDays(-1))
        ModuleExpiring("Java_e", Date.Today.AddDays(-3))
        File.WriteAllText(Session.Folder & "\Tree_DB.mdb", "")

        Assert.False(WinCAAT.Class_exe_Loading.Offline_verification_for_exe_Logic())

        Assert.False(Session.LicenceKeyExists)
        Assert.False(File.Exists(Session.Folder & "\Tree_DB.mdb"))
    End Sub

    ''' <summary>The 13 module flags: all False, or no WPPS at all, removes the licence key.</summary>
    <Fact>
    Public Sub NoModuleFlagsRemoveTheLicence()
        Dim s As New Session()
        Licence(AllFalse, Date.Today.AddDays(-1))
        WinCAAT.Class_exe_Loading.Offline_verification_for_exe_Logic()
        Assert.False(Session.LicenceKeyExists)

        Licence(AllFalse, Date.Today.AddDays(-1))
        Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", True).DeleteValue("WPPS")
        WinCAAT.Class_exe_Loading.Offline_verification_for_exe_Logic()
        Assert.False(Session.LicenceKeyExists)
    End Sub

    ''' <summary>
    ''' Back-dating: when the day of the last check lies after today, the daily check
    ''' (Read_Registry_for_the_Day, which Excel runs) removes the licence and says so.
    ''' </summary>
    <Fact>
    Public Sub BackDatedSystemRemovesTheLicence()
        Dim s As New Session()
        Licence("True,True,False,False,False,False,False,False,False,False,False,False,False", Date.Today.AddDays(1))

        s.Dispatch("Read_Registry_for_the_Day", "25.05.27.01")

        Assert.Contains("WinCAAT: Back-dating of system date detected! Please re-activate your license using Same System function/ or WinCAAT Troubleshooter", s.Shown)
        Assert.False(Session.LicenceKeyExists)
    End Sub

End Class
