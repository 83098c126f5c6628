' Holds the designer-managed half of a Windows Forms dialog. Its controls include a tab control,
' date pickers, a two-column interval grid, a free-text condition box with a helper button, a
' From/To numeric range with All/Range options, and a checked list of fields with a select-all
' box. The constructor builds the controls through InitializeComponent, and Dispose releases the
' components container before handing off to the base form. The plain fields after the control
' list hold state shared across the partial class.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ByPeriodAnalysis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's disposal run even if releasing the container throws.
        Try
            ' Managed components are released only on an explicit Dispose call (disposing True),
            ' not on the finalizer path; components stays Nothing when no designer component
            ' needed a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposal tears down the window handle and child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the partial class bind to these controls'
    ''' events, rebinding automatically if a field is reassigned.
    ''' </summary>
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The range bounds are NumericUpDown controls, so From and To arrive as Decimal values rather
    ''' than text to parse.
    ''' </summary>
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents tabCtrlAnalysisAging As System.Windows.Forms.CustomTabControl
    Friend WithEvents SelectAgingField As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisAging As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxNumericStratDummy As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Both interval columns are text-box columns, so cell values are typed as text and need
    ''' conversion before numeric or date use.
    ''' </summary>
    Friend WithEvents dgIntervals As System.Windows.Forms.DataGridView
    Friend WithEvents LowerLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UpperLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonFill As System.Windows.Forms.Button
    Friend WithEvents buttonClear As System.Windows.Forms.Button
    Friend WithEvents radioAutoFill As System.Windows.Forms.RadioButton
    Friend WithEvents cboAgingInt As System.Windows.Forms.ComboBox
    Friend WithEvents radioFreeInterval As System.Windows.Forms.RadioButton
    Friend WithEvents CboAgNumFlds As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumericFieldstoTotal As System.Windows.Forms.Label
    Friend WithEvents txtResultIncrementValue As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Despite the txt prefix, txtAgMax and txtAgMin are DateTimePickers and always hold a DateTime
    ''' value.
    ''' </summary>
    Friend WithEvents txtAgMax As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtResultMaxValue As System.Windows.Forms.TextBox
    Friend WithEvents txtAgMin As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtResultMinValue As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AgingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblMaxDate As System.Windows.Forms.Label
    Friend WithEvents lblMinDate As System.Windows.Forms.Label
    Friend WithEvents lblAgingField As System.Windows.Forms.Label
    Friend WithEvents lblAgingDate As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents radioAgingSummary As System.Windows.Forms.RadioButton
    Friend WithEvents cmbAgFld As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    Dim HeaderName As String = Nothing
    ''' <summary>
    ''' Ary_AddPeriod and Ary_SheetName are untyped ArrayLists created with the form, so they start
    ''' empty rather than Nothing and their items come back as Object.
    ''' </summary>
    Dim Ary_AddPeriod As New ArrayList
    Dim Org_SheetName As String = Nothing
    Dim Ary_SheetName As New ArrayList
    ''' <summary>
    ''' Assigning Nothing to an Integer in VB yields 0, so OrgVal and OrgVal1 start at zero and can
    ''' never be tested as unset.
    ''' </summary>
    Dim OrgVal As Integer = Nothing
    Dim OrgVal1 As Integer = Nothing
    Dim Cp As String = Nothing

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field above is Nothing
    ''' until it does.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

End Class
