' Declares the controls and per-instance state of a Windows Forms form whose layout holds a
' two-page tab control, text boxes, check boxes, a combo box, an error provider and a background
' worker. The form also keeps SQL Server connection objects, strings for machine identifiers and
' credentials, and a set of Boolean flags. The constructor hands control setup to
' InitializeComponent, and Dispose releases the designer's component container before the base
' form is torn down.
Imports System.Data.Odbc
Imports System.Management
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.XML

Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets event handlers attach to them through Handles clauses
    ''' in other parts of this partial class.
    ''' </summary>
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Btn_ActivateSurrender As System.Windows.Forms.Button
    Friend WithEvents Txt_16DigitSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txt_ClientName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_NameOfClient As System.Windows.Forms.Label
    Friend WithEvents Lbl_SerialNumber As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents TabPage_Validate As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Register As System.Windows.Forms.TabPage
    Friend WithEvents Txt_Password As System.Windows.Forms.TextBox
    Friend WithEvents Txt_EmailID As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Password As System.Windows.Forms.Label
    Friend WithEvents lbl_Email_ID As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Chk_Show_Hide_password As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Forgot_Password As System.Windows.Forms.LinkLabel
    Friend WithEvents Chk_Open_Excel As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_Multiple_License_list As System.Windows.Forms.ComboBox

    Dim gQrySQL As String = Nothing
    ''' <summary>
    ''' This is a relative registry subkey path with a backslash separator, so it only makes sense
    ''' when combined with a root key chosen by the code that opens it.
    ''' </summary>
    Dim kstrRegSubKeyName As String = "WinCAAT\Java"
    ''' <summary>
    ''' These four identifier strings start as Nothing, so any reader must treat Nothing as not yet
    ''' filled in.
    ''' </summary>
    Dim System_Mother_Board As String = Nothing
    Dim System_Processor_ID As String = Nothing
    Dim System_VolumeSerial As String = Nothing
    Dim System_MAC_Address As String = Nothing

    Dim Primary_Key_SC_No As String = Nothing
    Dim Cust_ID As String = Nothing
    ''' <summary>
    ''' All fourteen availability flags start False, so a new form instance reports nothing as
    ''' available until code sets them.
    ''' </summary>
    Dim Java_Registry_Available As Boolean = False
    Dim Java_e_Registry_Available As Boolean = False
    Dim Java_T_Registry_Available As Boolean = False
    Dim Java_CE_Registry_Available As Boolean = False
    Dim Java_IB_Registry_Available As Boolean = False
    Dim Java_ST_Registry_Available As Boolean = False
    Dim Java_CT_Registry_Available As Boolean = False
    Dim Java_S_Registry_Available As Boolean = False

    Dim Java_eP_Registry_Available As Boolean = False
    Dim Java_TP_Registry_Available As Boolean = False
    Dim Java_CEP_Registry_Available As Boolean = False
    Dim Java_CTP_Registry_Available As Boolean = False
    Dim Java_SCT_Registry_Available As Boolean = False
    Dim Java_GSC_Registry_Available As Boolean = False

    ''' <summary>
    ''' Public fields such as this one can be set by the caller after construction and before the
    ''' form is shown.
    ''' </summary>
    Public UserType As String = Nothing
    Dim Reg_EmailID As String = Nothing
    Dim Reg_Password As String = Nothing
    Dim Reg_CustID As String = Nothing
    Dim Reg_SkeyID As Integer = 0
    Public Navigating_From_exe As Boolean = False

    Dim One_License_with_Multiple_User As Boolean = False
    Public Nav_Combobox_value As String = Nothing
    Dim Master_SerialNumber As String = Nothing

    ''' <summary>
    ''' The connection and command are created with the form and shared by all its members, while
    ''' the reader stays Nothing until a command runs. None of them are entries in components, so
    ''' the cleanup in Dispose does not reach them.
    ''' </summary>
    Dim SQLDBConn As New SqlClient.SqlConnection
    Dim SQLCmd As New SqlClient.SqlCommand
    Dim SQLDr As SqlClient.SqlDataReader
    Dim gWinUn_CRM As String = Nothing
    Dim gWinPwd_CRM As String = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if disposing the components throws.
        Try
            ' The disposing check keeps the finalizer path from touching managed objects, and
            ' components is Nothing when no container-owned components were added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
