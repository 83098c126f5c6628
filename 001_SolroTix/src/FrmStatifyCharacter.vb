' Declares the controls of a Windows Forms dialog and the per-instance working state that goes
' with them. The controls are two data grids (one with a name column and six check-box columns), a
' checked list box, combo boxes, text boxes, radio buttons, check boxes and buttons, laid out in
' group boxes and tab pages. Each control field is declared WithEvents, so any handler with a
' matching Handles clause is attached when a control is assigned to that field. Scalar and
' ArrayList fields hold values shared by the form's other members for as long as the instance
' lives. The constructor runs InitializeComponent, and Dispose releases the component container
' before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmStatifyCharacter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These control fields are Nothing until assigned. Because they are Friend, other code in the
    ''' same assembly can read or replace them, and replacing one moves its WithEvents handlers to
    ''' the new control.
    ''' </summary>
    Friend WithEvents GrpBoxGroupOn As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonClear As System.Windows.Forms.Button
    Friend WithEvents UpperLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LowerLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgIntervals As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GrpCharStratDummy As System.Windows.Forms.GroupBox
    Friend WithEvents buttonFill As System.Windows.Forms.Button
    Friend WithEvents radioFreeIntervals As System.Windows.Forms.RadioButton
    Friend WithEvents radioAutoFill As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxCharStratDummy As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxCharStratDummmy As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtResultCharStratIncrementValue As System.Windows.Forms.TextBox
    Friend WithEvents txtResultCharStratMinValue As System.Windows.Forms.TextBox
    Friend WithEvents txtResultCharStratMaxValue As System.Windows.Forms.TextBox
    Friend WithEvents cboCharStratFieldToStrat As System.Windows.Forms.ComboBox
    Friend WithEvents cboCharStratFieldToTotal As System.Windows.Forms.ComboBox
    Friend WithEvents lblIncrementValue As System.Windows.Forms.Label
    Friend WithEvents lblFieldtoStratify As System.Windows.Forms.Label
    Friend WithEvents lblMaxValue As System.Windows.Forms.Label
    Friend WithEvents lblFieldtoTotal As System.Windows.Forms.Label
    Friend WithEvents lblMinValue As System.Windows.Forms.Label
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' From here the control types are written without the System.Windows.Forms prefix, so they
    ''' resolve only through the project's imports.
    ''' </summary>
    Friend WithEvents Cbo_DateFld As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents FieldName As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Count, Sum, Percentage, Avg, Min and Max are all check-box columns, so each row of
    ''' DataGridView1 carries six independent on/off choices next to its FieldName text cell.
    ''' </summary>
    Friend WithEvents Count As DataGridViewCheckBoxColumn
    Friend WithEvents Sum As DataGridViewCheckBoxColumn
    Friend WithEvents Percentage As DataGridViewCheckBoxColumn
    Friend WithEvents Avg As DataGridViewCheckBoxColumn
    Friend WithEvents Min As DataGridViewCheckBoxColumn
    Friend WithEvents Max As DataGridViewCheckBoxColumn
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Chk_DisplayCount As CheckBox
    Friend WithEvents Chk_PivotResults As CheckBox
    Friend WithEvents Chk_ColumnTotal As CheckBox
    Friend WithEvents Chk_RowTotal As CheckBox

    ''' <summary>
    ''' A class-level Dim is Private. Each string field starts as Nothing and ExtraColCount starts
    ''' at 0 for every new form instance.
    ''' </summary>
    Dim StrataCond As String = Nothing
    Dim StrataCond1 As String = Nothing
    Dim StrataCond2 As String = Nothing
    Dim ExtraColCount As Integer = 0
    Dim ASheetName As String = Nothing
    Dim PSheetName As String = Nothing
    ''' <summary>
    ''' These ArrayLists are created together with the form, so they are never Nothing at first.
    ''' Their contents persist between calls on the same instance unless some code clears them.
    ''' </summary>
    Dim Ary_GrpByFld As New ArrayList
    Dim SheetFileName As String = Nothing
    Dim ResultShtName As String = Nothing
    Dim GroupByFld As String = Nothing
    ''' <summary>
    ''' With no As clause, CntValue is typed Object. It can hold any value and is used through late
    ''' binding.
    ''' </summary>
    Dim CntValue
    Dim Ary_Cond As New ArrayList
    Dim Ary_Cond1 As New ArrayList
    Dim Ary_Count As New ArrayList
    Dim Ary_Sum As New ArrayList
    Dim Ary_Avg As New ArrayList
    Dim Ary_Min As New ArrayList
    Dim Ary_Max As New ArrayList
    Dim LAlphaLst As New ArrayList
    Dim UAlphaLst As New ArrayList
    Dim Cp As String = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose runs even if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose call, where disposing is True.
            ' It is skipped when components was never assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
