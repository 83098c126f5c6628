' Partial designer form class that declares the controls for choosing input fields (a checked list
' with select-all boxes), a single field versus a sum of two fields, and output to a new or
' existing workbook picked through a folder dialog. It also holds an OleDb connection and command,
' plus lists and strings for the rest of the class to share. The constructor builds the controls,
' and Dispose releases the designer's component container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers whenever a control is assigned to one
    ''' of these fields.
    ''' </summary>
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Grb_SelectLocation As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_TempName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Rb_ExistingWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NewWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Chk_IndexSheet As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Selectpath As System.Windows.Forms.Button
    Friend WithEvents Rb_Sum2Flds As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SingleFld As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SecondaryFld As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents tabDataTopLast As System.Windows.Forms.CustomTabControl
    Friend WithEvents TopLast As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox

    ''' <summary>
    ''' Nothing here opens, closes or disposes this connection or command; Dispose below does not
    ''' release them.
    ''' </summary>
    Public BenLawcon As OleDb.OleDbConnection
    Public GCommand As OleDb.OleDbCommand
    Private NewFileName As String = Nothing
    Private ActiveSheet As String = Nothing
    Private AryBenfordFld As New ArrayList
    Private AryBenfordFldDel As New ArrayList
    Public Checklistcount As Integer = 0 'Receives no of fields checked
    Private Cp As String = Nothing '  To be used for Structured query langauge

    ''' <summary>
    ''' InitializeComponent must run first, because the WithEvents control fields stay Nothing until
    ''' it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
