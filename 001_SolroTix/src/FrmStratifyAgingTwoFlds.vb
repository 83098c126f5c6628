' The DesignerGenerated attribute marks this partial class as produced by the Windows Forms
' designer. Control fields and their setup are normally changed through the designer rather than
' by hand.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmStratifyAgingTwoFlds
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets Handles clauses elsewhere in the partial class attach
    ''' event handlers. Assigning a new object to one of these fields moves those handlers to the
    ''' new control automatically.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents tabCtrlAnalysisAging As System.Windows.Forms.CustomTabControl
    Friend WithEvents SelectAgingField As System.Windows.Forms.TabPage
    Friend WithEvents Grp_TwoFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents dgIntervals11 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cbo_Pri_DateFld As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_Sec_DateFld As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dgIntervals1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonFill1 As System.Windows.Forms.Button
    Friend WithEvents buttonClear1 As System.Windows.Forms.Button
    Friend WithEvents radioAutoFill1 As System.Windows.Forms.RadioButton
    Friend WithEvents cboAgingInt1 As System.Windows.Forms.ComboBox
    Friend WithEvents radioFreeInterval1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Txt_TF_IncVal As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TF_MaxVal As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TF_MinVal As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisCount As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents ErrorProvider2 As System.Windows.Forms.ErrorProvider
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_DisplayCount As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_PivotResults As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ColumnTotal As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RowTotal As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' GroupByFld starts as Nothing, so any code that reads it before a value is assigned must cope
    ''' with Nothing.
    ''' </summary>
    Private GroupByFld As String = Nothing
    Private CntValue As Object
    ''' <summary>
    ''' Every ArrayList field here is created by its initializer, so each exists and is empty before
    ''' the constructor body runs. ArrayList stores entries as Object, so values read back need
    ''' casting to their real type.
    ''' </summary>
    Private Ary_Cond As New ArrayList
    Private Ary_Cond1 As New ArrayList
    Private Ary_Count As New ArrayList
    Private Ary_Sum As New ArrayList
    Private Ary_Avg As New ArrayList
    Private Ary_Min As New ArrayList
    Private Ary_Max As New ArrayList
    ''' <summary>
    ''' These String fields are explicitly set to Nothing. That is also the default for an
    ''' unassigned String field.
    ''' </summary>
    Private Cp As String = Nothing
    Private RngToConvert As String = Nothing
    Private RngToConvert1 As String = Nothing
    Private ASheetName As String = Nothing
    Private PSheetName As String = Nothing
    Private Ary_GrpByFld As New ArrayList
    Private SheetFileName As String = Nothing
    Private ResultShtName As String = Nothing
    ''' <summary>
    ''' DMin through DMaxTot have no initializer, so they also begin as Nothing, the same as the
    ''' strings above that are set to Nothing explicitly.
    ''' </summary>
    Private DMin As String
    Private DMax As String
    Private DMin1 As String
    Private DMax1 As String
    Private DMinTot As String
    Private DMaxTot As String

    ''' <summary>
    ''' Field initializers run before this body, so the lists are ready when InitializeComponent
    ''' builds the controls. The control fields stay Nothing until InitializeComponent returns, so
    ''' any extra setup must come after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger treat this method as non-user code, so stepping
    ''' passes over it when Just My Code is on.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, and managed objects must
            ' not be touched. The components container can also be Nothing if no component was
            ' ever added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
