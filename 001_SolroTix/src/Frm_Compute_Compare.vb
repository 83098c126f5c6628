' Partial form class that declares the controls of a compute-and-compare dialog and the state it
' keeps between steps. That state is condition and query strings, column names and types for a
' primary and a secondary source, and one list per aggregate (count, sum, average, min, max). The
' constructor builds the controls, and Dispose releases the component container before handing off
' to the base form.
Imports VB = Microsoft.VisualBasic
Imports WinIDEA
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports System.Data.OleDb
Imports System.IO.File
Imports System.Deployment.Application
Imports Newtonsoft.Json
Imports Microsoft.Win32.TaskScheduler
Imports SolroTix.Frm_New_User_MailSetup
Imports SolroTix.Frm_ImportExcel75


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Compute_Compare
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls are declared WithEvents so that handlers can attach to them with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Txt_SelectedComputeCond As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Grp_Default As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_FrmEntered As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Entered As System.Windows.Forms.TextBox
    Friend WithEvents Rb_Enter As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Select As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Txt_EnteredTo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_From As System.Windows.Forms.Label
    Friend WithEvents Lbl_To As System.Windows.Forms.Label
    Friend WithEvents Chk_Between As System.Windows.Forms.CheckBox

    Private Cp As String = Nothing
    Private ComputeCondition As String = Nothing
    Private DiffQry As String = Nothing

    ''' <summary>
    ''' A class-level Dim is private, so this list behaves like the Private fields around it.
    ''' </summary>
    Dim Ary_Compute_Result As New ArrayList
    ''' <summary>
    ''' These four have no As clause, so they are typed Object and hold their ArrayList through late
    ''' binding; calls on them resolve only at run time.
    ''' </summary>
    Public SecColType = New ArrayList
    Public SecColName = New ArrayList
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList
    Public SColType As String = Nothing
    Public pColType As String = Nothing
    Private GroupByFld As String = Nothing
    ''' <summary>
    ''' With no type and no initializer, this is an Object that stays Nothing until something
    ''' assigns it.
    ''' </summary>
    Private CntValue
    ''' <summary>
    ''' Each condition and aggregate list starts empty, never Nothing, so it can be added to at
    ''' once.
    ''' </summary>
    Private Ary_Cond As New ArrayList
    Private Ary_Cond1 As New ArrayList
    Private Ary_Count As New ArrayList
    Private Ary_Sum As New ArrayList
    Private Ary_Avg As New ArrayList
    Private Ary_Min As New ArrayList
    Private Ary_Max As New ArrayList
    Private NewFileName As String = Nothing
    Public Sampling_BySelection_ByCharacter As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, because the WithEvents controls stay Nothing until it
    ''' creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form is disposed even if disposing the components
        ' throws.
        Try
            ' The components are released only on an explicit Dispose call, not during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
