' Declares part of a Windows Forms dialog class, with fields for query text, a registry subkey
' path, SQL connection, command and reader objects, and user and registration values, plus the
' form's constructor and the disposal of its designer components.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.Win32
Imports System.Management
Imports WINCER_PF

Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_SurrenderLicense
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim gQrySQL As String = Nothing
    ''' <summary>
    ''' A relative registry subkey path, where the backslash separates the nested key names.
    ''' </summary>
    Dim kstrRegSubKeyName As String = "WinCAAT\Java"
    Public Surrender_From_Which_Tab As Integer
    Dim Primary_Key_SC_No As Integer = 0
    Public Type_of_user As String = Nothing
    Dim Reg_EmailID As String = Nothing
    Dim Reg_Password As String = Nothing
    Dim Reg_CustID As String = Nothing
    Dim Reg_Skey As String = Nothing
    ''' <summary>
    ''' Assigning Nothing to an Integer gives 0, so these fields start at zero.
    ''' </summary>
    Dim Reg_CustomersCount As Integer = Nothing
    Dim Modules_Available_for_Skey As Integer = Nothing
    Public Surrender_and_Uninstall_function As Boolean = False
    Dim Global_serialNumber As String = Nothing
    ''' <summary>
    ''' The connection and command objects are created with each form instance, but the reader is
    ''' only declared.
    ''' </summary>
    Dim SQLDBConn As New SqlConnection
    Dim SQLCmd As New SqlCommand
    Dim SQLDr As SqlDataReader
    Dim gWinUn_CRM As String = Nothing
    Dim gWinPwd_CRM As String = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
