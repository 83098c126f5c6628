' Partial form class that declares the window's controls, the constructor builds them through
' InitializeComponent, and Dispose frees the designer's component container before handing off to
' the base Form. The controls are declared WithEvents, so any event handlers in the class attach
' through Handles clauses, and the form also holds a few private working fields initialized per
' instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_StrataAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields stay Nothing until InitializeComponent assigns them, and assigning a new
    ''' control to one of them moves any Handles-bound handlers from the old control onto the new
    ''' one.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxAnalysisStratNumericConRange As System.Windows.Forms.GroupBox
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents buttonNumStratHelp As System.Windows.Forms.Button
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents tabCtrlNumericStrat As CustomTabControl
    Friend WithEvents GrpBoxNumericStratDummy As System.Windows.Forms.GroupBox
    Friend WithEvents dgIntervals As DataGridView
    Friend WithEvents LowerLimit As DataGridViewTextBoxColumn
    Friend WithEvents UpperLimit As DataGridViewTextBoxColumn
    Friend WithEvents buttonClear As Button
    Friend WithEvents buttonFill As Button
    Friend WithEvents radioFreeInterval As RadioButton
    Friend WithEvents radioAutoFill As RadioButton
    Friend WithEvents GrpBoxNumericStratDummyContent As GroupBox
    Friend WithEvents txtResultIncrementValue As TextBox
    Friend WithEvents txtResultMinValue As TextBox
    Friend WithEvents txtResultMaxValue As TextBox
    Friend WithEvents lblIncrementValue As Label
    Friend WithEvents lblMaxValue As Label
    Friend WithEvents lblMinValue As Label
    Friend WithEvents lblFieldtoStratify As Label
    Friend WithEvents cboFieldToStratify As CheckedListBox
    Friend WithEvents Rb_ColWise As RadioButton
    Friend WithEvents Rb_RowWise As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Btn_QuickTip As Button

    '*****Code variables*****
    Dim Org_SheetName As String = Nothing
    ''' <summary>
    ''' A fresh ArrayList is created for every form instance, so this list starts empty rather than
    ''' Nothing and is never shared between open forms.
    ''' </summary>
    Dim Ary_SheetName As New ArrayList
    ''' <summary>
    ''' Both integer fields start at zero for each new form instance.
    ''' </summary>
    Dim OrgVal As Integer = 0
    Dim OrgVal1 As Integer = 0
    ''' <summary>
    ''' Cp starts as Nothing, not an empty string, until some code assigns it.
    ''' </summary>
    Dim Cp As String = Nothing

    ''' <summary>
    ''' InitializeComponent has to run first, because until it does every control field above is
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so the managed components
            ' container is left alone and only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form then releases its own resources, such as its window handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
