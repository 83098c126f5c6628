Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports system.Management
Imports Microsoft.VisualBasic
Imports System.Diagnostics
Namespace SelveTec
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Visual Basic does not treat backslash as an escape, so this string contains two backslash
    ''' characters between the two names.
    ''' </summary>
    Dim kstrRegSubKeyName As String = "SelveTec\\Java"

    Dim mintTrialPeriod As Integer = 1
    ''' <summary>
    ''' A new form starts in the trial state and not as the full version.
    ''' </summary>
    Dim mblnInTrial As Boolean = True
    Dim mblnFullVersion As Boolean = False
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Dim Modules_Active As New ArrayList()
    Public UserType As String = Nothing
    Public Navigating_From_exe As Boolean = False

    Dim One_License_with_Multiple_User As Boolean = False
    Dim Days_Available_for_Activation As Integer = 0

    Dim strOldDayDBReg As String = Nothing
    Dim strOldMonthDBReg As String = Nothing
    Dim strOldYearDBReg As String = Nothing
    Dim strOldDayDB As String = Nothing
    Dim strOldMonthDB As String = Nothing
    Dim strOldYearDB As String = Nothing
    Dim strRegNameDB As String = Nothing
    Dim strRegCodeDB As String = Nothing
    Dim strTrialDoneDB As String = Nothing
    Dim strCompIDDB As String = Nothing
    Dim strYahooDB As String = Nothing
    Dim strUUIDDB As String = Nothing
    Dim RegProcessorIDDB As String = Nothing
    Dim RegVolumeSerialDB As String = Nothing
    ''' <summary>
    ''' Assigning Nothing to an Integer gives 0, so an unset count cannot be told apart from a real
    ''' zero.
    ''' </summary>
    Dim strNoOfLicDB As Integer = Nothing
    Dim strWpps As String = Nothing
    Dim StrNoOfLicences As Integer = Nothing

    ''' <summary>
    ''' The XML literal's .Value returns the CDATA text, so this field holds the HTML markup as a
    ''' plain string and the markup is never parsed as XML.
    ''' </summary>
    Dim WelcomeScreen As String = <a><![CDATA[<html>
        <body style="background-color:lightblue; ">
        <h2 style="font-family:verdana;font-size:25px;"><marquee>Welcome</marquee></h2>
        <p style="font-family:verdana;font-size:14px;">Thanks for using SelveTec Products.  </p>
        <p style="font-family:verdana;font-size:14px;">For Support Please contact us at <a href="mailto:support@vendor.example">support@vendor.example</a></p>
        <p style="font-family:verdana;font-size:14px;">Phone: +00-00-00000000 </p>
        <p style="font-family:verdana;font-size:14px;">For more details about us please visit.</p>
        <p style="font-family:verdana;font-size:14px;"><a href="https://vendor.example/Products/eCAAT.aspx">vendor.example/Products/eCAAT</a></p>
        </body>
        </html>]]></a>.Value

    Dim WelComeSurrenderLicense As String = <a><![CDATA[<html>
        <body style="background-color:lightblue; ">
        <h2 style="font-family:verdana;font-size:25px;"><marquee>Welcome to eCAAT Surrendered License Activation</marquee></h2>
        <p style="font-family:verdana;font-size:14px;">Thanks for using Surrender Options.  </p>
        <p style="font-family:verdana;font-size:14px;"></p>
        </body>
        </html>]]></a>.Value


    ''' <summary>
    ''' This is the per-user local application data folder, read once when the form is constructed.
    ''' </summary>
    Dim LicenseDirectory As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
    Dim Dig16SerialNo As String = Nothing
    Dim Serial8 As String = Nothing
    Dim DigitKey_16 As String = Nothing
    Dim Digit16SerialNumber As String = Nothing
    Dim Download_Help_Count As Integer = 0

    Dim txtFootPrintFile As String = Nothing
    Dim txtFootPrint As String = Nothing
    Dim DatFIleName As String = Nothing
    Dim txtActivationCodeEncrypted As String = Nothing
    Dim ActCLientName As String = Nothing
    Dim ActNoOfDays As String = Nothing
    Dim ActFootPrint As String = Nothing
    Dim ActSerialNo As String = Nothing
    Dim ActivationCode As String = Nothing
    Dim ActMotherBoard As String = Nothing
    Dim ActProcessorID As String = Nothing
    Dim ACtMAC As String = Nothing
    Dim ActVolume As String = Nothing
    Dim Reg_EmailID As String = Nothing
    Dim Reg_Password As String = Nothing
    Dim Reg_CustID As String = Nothing
    ''' <summary>
    ''' Like the other Integer fields here, this starts at 0 rather than a null value.
    ''' </summary>
    Dim Reg_SkeyID As Integer = Nothing
    Dim Order_ID As Integer = Nothing
End Class
End Namespace
