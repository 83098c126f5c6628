' Sets up and tears down the Ribbon1 ribbon. On load it runs the macro-unblock license check,
' clears two GlobalVariable1 settings and shows the duplicate-remove menu. It then applies labels,
' screen tips and tool tips in turn. On close it hides and disposes niMain. The WithEvents fields
' hold ribbon buttons and menus whose events the class can handle.
Imports System.Net.Mail
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Win32.TaskScheduler
Imports MYSHEET = Microsoft.Office.Interop.Excel
Imports System.ServiceProcess
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Management

Partial Public Class Ribbon1

    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "Designer Ribbon "
    ''' <summary>
    ''' Declaring these controls WithEvents lets Handles clauses in Ribbon1 bind directly to their
    ''' events.
    ''' </summary>
    Friend WithEvents Mnu_eC_ReleaseNote As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ValidateMobileNumber As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Compute4Conditions As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ValidateMenu As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_ComputeAndCompareCalculator As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_EC_TestData As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Renewal_Add_License_eCAAT As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ECE_ListToFilter As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ECE_FilterAndExtract As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sheets As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_Range As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_forPivotColumns As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_for_Sparklines As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_OneClick As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_WinCAAT_NewActivate As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Btn_WinCAAT_NewLicense As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_WinCAAT_Demo_License As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_WincAAT_Renew_Add As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_WinCAAT_ReActivate As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Btn_WinCAAT_Reactivate_Surrender_License As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Btn_WinCAAT_Reactivate_Formatted_License As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Btn_Migrate_License_To_Loc_Mac As Microsoft.Office.Tools.Ribbon.RibbonButton

#End Region
    ''' <summary>
    ''' Runs when the ribbon closes and releases niMain, making it invisible before Dispose is
    ''' called.
    ''' </summary>
    Private Sub Ribbon1_Close(sender As Object, e As EventArgs) Handles Me.Close
        niMain.Visible = False
        niMain.Dispose()
    End Sub

    Public Sub Ribbon1_Load(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonUIEventArgs) Handles MyBase.Load
        ' Any exception from the license check is caught and ignored, so the rest of Load runs
        ' whether or not the check succeeds.
        Try
            Validate_license_on_Macro_Unblock()
        Catch ex As Exception
        End Try

        ' Both settings are set to Nothing on every ribbon load, so no earlier value is still in
        ' place when the ribbon opens.
        GlobalVariable1.ClassifyOrGroupBy = Nothing
        GlobalVariable1.DateSequence = Nothing
        Mnu_DuplicateRemove.Visible = True
        Dim mHelpProvider As New HelpProvider
        mHelpProvider.HelpNamespace = Nothing

        ' These four calls run last, after the state reset and the menu visibility change.
        Ribbon_Labels()
        Ribbon_ScreenTip()
        Ribbon_ToolTip()
        Ribbon_ToolTip_WinCAAT()

    End Sub

    ''' <summary>
    ''' Has no body, as does Ribbon_ScreenTip, so both calls from Load leave the ribbon unchanged.
    ''' </summary>
    Private Sub Ribbon_Labels()
    End Sub

    Private Sub Ribbon_ScreenTip()
    End Sub

End Class
