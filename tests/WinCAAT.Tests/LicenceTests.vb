Imports Microsoft.Win32
Imports Xunit

Public Class LicenceTests

    <Fact>
    Public Sub OfflineCheckRefusesWithoutLicence()
        Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", False)
        Assert.False(WinCAAT.Class_exe_Loading.Offline_verification_for_exe_Logic())
    End Sub

End Class
