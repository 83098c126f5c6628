' Declares the controls and form-level state of a Windows Forms dialog and manages its disposal.
' The controls include a field combo box, min/max/increment text boxes, an interval grid,
' auto-fill and free-interval radio buttons, a grid of checkbox columns, and count, pivot and
' total check boxes. The constructor must run InitializeComponent before any control field is
' used. Dispose releases the designer's component container and then always hands off to the base
' Form.
Imports WINCER_PF.CommonConstant

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmStatifyNumeric
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form disposal run even if releasing the component
        ' container throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed objects are
            ' left alone. The components container may also be Nothing if no designer component
            ' needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so any handler with a Handles clause is attached when
    ''' InitializeComponent assigns the field. Until then these fields are Nothing.
    ''' </summary>
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonNumStratHelp As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents buttonClear As System.Windows.Forms.Button
    Friend WithEvents buttonFill As System.Windows.Forms.Button
    Friend WithEvents radioFreeInterval As System.Windows.Forms.RadioButton
    Friend WithEvents radioAutoFill As System.Windows.Forms.RadioButton
    Friend WithEvents UpperLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LowerLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgIntervals As System.Windows.Forms.DataGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GrpBoxNumericStratDummyContent As System.Windows.Forms.GroupBox
    Friend WithEvents txtResultIncrementValue As System.Windows.Forms.TextBox
    Friend WithEvents txtResultMinValue As System.Windows.Forms.TextBox
    Friend WithEvents txtResultMaxValue As System.Windows.Forms.TextBox
    Friend WithEvents cboFieldToStratify As System.Windows.Forms.ComboBox
    Friend WithEvents lblIncrementValue As System.Windows.Forms.Label
    Friend WithEvents lblMaxValue As System.Windows.Forms.Label
    Friend WithEvents lblMinValue As System.Windows.Forms.Label
    Friend WithEvents lblFieldtoStratify As System.Windows.Forms.Label
    Friend WithEvents NumericStratiDummyGrpBox As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxNumericStratDummy As System.Windows.Forms.GroupBox
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents tabCtrlNumericStrat As System.Windows.Forms.CustomTabControl
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cbo_DateFld As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents FieldName As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The columns named Count, Sum, Percentage, Avg, Min and Max are checkbox columns, so their
    ''' cell values are Boolean check states rather than computed figures.
    ''' </summary>
    Friend WithEvents Count As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Sum As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Percentage As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Avg As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Min As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Max As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Chk_DisplayCount As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_PivotResults As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ColumnTotal As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RowTotal As System.Windows.Forms.CheckBox

#Region "Global_Variables"
    ''' <summary>
    ''' These string fields start as Nothing rather than empty strings, so code that reads them
    ''' before assignment must handle Nothing.
    ''' </summary>
    Dim StrataCond As String = Nothing
    Dim StrataCond1 As String = Nothing : Dim StrataCond2 As String = Nothing
    Dim ExtraColCount As Integer = 0
    Dim ASheetName As String = Nothing
    Dim PSheetName As String = Nothing
    ''' <summary>
    ''' Ary_GrpByFld is created with the form, so items can be added without a Nothing check. Being
    ''' an ArrayList, it holds untyped Object items that need casting when read.
    ''' </summary>
    Dim Ary_GrpByFld As New ArrayList
    Dim SheetFileName As String = Nothing
    Dim ResultShtName As String = Nothing
    Dim Cp As String = Nothing
#End Region

    ''' <summary>
    ''' InitializeComponent must come first, because every control field stays Nothing until it
    ''' runs.
    ''' </summary>
    Public Sub New()
        'This call is required by the designer.
        InitializeComponent()
    End Sub

End Class
