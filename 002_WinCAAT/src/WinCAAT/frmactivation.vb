' Declares the state of a Windows Forms dialog as one part of a partial class: the
' designer-created controls it shows and the private fields for license, registration, trial and
' activation values. No method appears here, so these members are only declared and initialised,
' and other parts of the class read and write them. The controls are declared WithEvents so that
' handler methods in the class can bind to their events through Handles clauses.
Imports System.ComponentModel
Imports System.Net.Mail
Imports Microsoft.Win32
Imports eWinCAATS.CAATTools
Imports System.Security.AccessControl
Imports WINCER_PF.Classes
Imports WINCER_Tab

Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls. Each one stays
    ''' Nothing until it is assigned, and assigning a new instance through its WithEvents field
    ''' moves any Handles-bound handlers to that instance.
    ''' </summary>
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txt_Demo_EmailID As TextBox
    Friend WithEvents Chk_Activate_TCTemplates As CheckBox
    Friend WithEvents Chk_Demo_TC_Template As CheckBox
    Friend WithEvents TabPage_Registration As TabPage
    Friend WithEvents Grp_Registration As GroupBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Grp_Reg As GroupBox
    Friend WithEvents lbl_Email_ID As Label
    Friend WithEvents Lbl_Password As Label
    Friend WithEvents Txt_EmailID As TextBox
    Friend WithEvents Txt_Password As TextBox
    Friend WithEvents Btn_Activate As Button
    Friend WithEvents Btn_Next As Button
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents Rb_Existing_Registration As RadioButton
    Friend WithEvents Rb_New_Registration As RadioButton
    Friend WithEvents Chk_Show_Hide_password As CheckBox
    Friend WithEvents Chk_Activate_sCAAT As CheckBox
    Friend WithEvents Btn_Forgot_Password As LinkLabel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Chk_Activate_TCAAT_Pro As CheckBox
    Friend WithEvents Chk_Activate_eCAAT_Pro As CheckBox
    Friend WithEvents Chk_Activate_TCTemplatesPro As CheckBox
    Friend WithEvents Chk_Activate_eCTemplatesPro As CheckBox
    Friend WithEvents Chk_Activate_SCTemplate As CheckBox
    Friend WithEvents Chk_Activate_GSTCAAT As CheckBox
    Friend WithEvents Btn_Act_Demo_Lic As Button
    Friend WithEvents Lbl_Reenter_Pwd As Label
    Friend WithEvents txt_Reenter_Reg_Password As TextBox
    Friend WithEvents Chk_Open_Excel As CheckBox
    Friend WithEvents Chk_Add_softwares_to_excel As CheckBox
    Friend WithEvents Cbo_Multiple_License_list As ComboBox

    ''' <summary>
    ''' Holds a backslash-separated relative path. It is an instance field, not a constant, so each
    ''' form carries its own copy.
    ''' </summary>
    Private kstrRegSubKeyName As String = "WinCAAT\Java"
    Private mintUsedTrialDays As Integer
    ''' <summary>
    ''' A new form starts with a trial period of 1 and the in-trial flag set. The full-version flag
    ''' defaults to False and the used-day count to 0.
    ''' </summary>
    Private mintTrialPeriod As Integer = 1
    Private mblnInTrial As Boolean = True
    Private mblnFullVersion As Boolean
    ''' <summary>
    ''' Created empty with the form. Elements come back as Object
    ''' and need a cast when read.
    ''' </summary>
    Private Modules_Active As New ArrayList()
    ''' <summary>
    ''' These are public fields, so code holding the form can set them before showing it. The
    ''' Boolean defaults to False.
    ''' </summary>
    Public UserType As String
    Public Navigating_From_exe As Boolean

    Private One_License_with_Multiple_User As Boolean

    ''' <summary>
    ''' DateTime is a value type, so until it is assigned this field holds DateTime.MinValue, not
    ''' Nothing.
    ''' </summary>
    Private Serial_Key_Generated_in_CRM As DateTime
    Private Days_Available_for_Activation As Integer
    Private pUserSettings As String
    Private poperatingsystem As String
    Private pGUID As String


    ''' <summary>
    ''' Date parts are kept as three separate strings rather than a DateTime, so they must be parsed
    ''' before any comparison or arithmetic.
    ''' </summary>
    Private strOldDayDBReg As String
    Private strOldMonthDBReg As String
    Private strOldYearDBReg As String

    ''' <summary>
    ''' This group and the next declare the same set of values twice, once with a DB suffix and once
    ''' without, so the class can hold two copies side by side.
    ''' </summary>
    Private strOldDayDB As String
    Private strOldMonthDB As String
    Private strOldYearDB As String
    Private strRegNameDB As String
    Private strRegCodeDB As String
    Private strTrialDoneDB As String
    Private strCompIDDB As String
    Private strYahooDB As String
    Private strUUIDDB As String
    Private RegProcessorIDDB As String
    Private RegVolumeSerialDB As String
    ''' <summary>
    ''' This field is typed Integer despite its str prefix, so it defaults to 0, not Nothing.
    ''' </summary>
    Private strNoOfLicDB As Integer
    Private strWpps As String

    Private strOldDay As String
    Private strOldMonth As String
    Private strOldYear As String
    Private strRegName As String
    Private strRegCode As String
    Private strTrialDone As String
    Private strCompID As String
    Private strYahoo As String
    Private strUUID As String
    Private RegProcessorID As String
    Private RegVolumeSerial As String
    ''' <summary>
    ''' Like strNoOfLicDB, this field is an Integer despite its Str prefix and starts at 0.
    ''' </summary>
    Private StrNoOfLicences As Integer



    ''' <summary>
    ''' The path is resolved once per form instance from the current user's local application data
    ''' folder, so it follows the signed-in account.
    ''' </summary>
    Private LicenseDirectory As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
    Private Dig16SerialNo As String
    Private Serial8 As String
    Private DigitKey_16 As String

    Private Digit16SerialNumber As String

    Private ptxtActivationCode As String

    Private ptxtActivationCLientName As String
    Private ptxtActSerialNo As String
    Private pCboActivationDays As String
    Private strFile As String
    Private FileToDelete As String
    Private myCOn As String
    Private Download_Help_Count As Integer
    Private txtFootPrintFile As String
    Private txtFootPrint As String
    Private DatFIleName As String
    Private txtActivationCodeEncrypted As String
    Private ActCLientName As String
    Private ActNoOfDays As String
    Private ActFootPrint As String
    Private ActSerialNo As String
    Private ActivationCode As String
    Private ActMotherBoard As String
    Private ActProcessorID As String
    Private ACtMAC As String
    Private ActVolume As String

    ''' <summary>
    ''' The string fields here start as Nothing. Reg_SkeyID and Order_ID start at 0, so a stored 0
    ''' looks the same as an unset value.
    ''' </summary>
    Private Reg_EmailID As String
    Private Reg_Password As String
    Private Reg_CustID As String
    Private Reg_SkeyID As Integer
    Private Order_ID As Integer
End Class
End Namespace
