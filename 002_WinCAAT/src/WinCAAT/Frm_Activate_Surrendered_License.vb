' Designer-side part of a Windows Forms form that declares its checkbox, label, combo box and text
' box controls, plus string, boolean and integer fields and one SQL Server connection, command and
' reader kept for the form's lifetime. The constructor runs InitializeComponent first, so the
' controls exist before other code uses them.
Imports System.Data.SqlClient

Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbl_eCTemplatePro_Days As System.Windows.Forms.Label
    Friend WithEvents Chk_ecTemplate_Pro As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_SCAAT_Template_Days As System.Windows.Forms.Label
    Friend WithEvents Chk_sCAAT_Template As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_GST_CAAT As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_GSTCAAT_Days As System.Windows.Forms.Label
    Friend WithEvents Chk_Open_Excel As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_Multiple_License_list As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_NameOfClient As System.Windows.Forms.Label
    Friend WithEvents Txt_ClientName As System.Windows.Forms.TextBox

    Dim Mother_board_2_enable As String = Nothing
    Dim FUID_2_enable As String = Nothing
    Dim MAC_2_Address_enable As String = Nothing
    Dim System_mother_Board As String = Nothing


    Public Reactivate_Type_of_user As String = Nothing
    Public Navigating_From_exe As Boolean = False
    Dim One_License_with_Multiple_User As Boolean = False
    Dim Master_serialNumber As String = Nothing

    Dim returned_error As Boolean = True

    ''' <summary>
    ''' Created once per form instance and shared by the form's methods; SQLDr stays Nothing until a
    ''' reader is assigned.
    ''' </summary>
    Dim SQLDBConn As New SqlConnection
    Dim SQLCmd As New SqlCommand
    Dim SQLDr As SqlDataReader
    Dim gWinUn_CRM As String = Nothing
    Dim gWinPwd_CRM As String = Nothing

    Dim Reg_EmailID As String = Nothing
    Dim Reg_Password As String = Nothing

    Dim Reg_CustID As String = Nothing
    Dim Reg_SkeyID As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched,
            ' so components are released only on an explicit Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is cleaned up even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
