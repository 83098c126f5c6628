' Declares the designer-managed part of a Windows Forms dialog: its labels, option buttons, check
' boxes, combo boxes, numeric spinners, text boxes and buttons, plus a component container and
' some working fields. The constructor builds the controls through InitializeComponent, and
' Dispose releases the container before handing off to the base form. Because every control is a
' Friend WithEvents field, handlers in the class can bind to them with Handles clauses, and the
' fields at the end are shared state for those handlers.
Imports System.Windows



<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Fuzzy_Near
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because each control field stays Nothing until it is
    ''' assigned and any earlier access would throw.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even when disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing True), not from a
            ' finalizer, and it is skipped when it was never created.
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
    ''' With WithEvents, a Handles clause on a method follows the field, so assigning another
    ''' control to it moves the handler to that control.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbtn_Time As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Number As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Date As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Character As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grp_TimeOptions As System.Windows.Forms.GroupBox
    Friend WithEvents rbtn_Second As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Minute As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_hour As System.Windows.Forms.RadioButton
    Friend WithEvents grp_Value As System.Windows.Forms.GroupBox
    Friend WithEvents lb_InputValue2 As System.Windows.Forms.Label
    Friend WithEvents lb_InputValue1 As System.Windows.Forms.Label
    Friend WithEvents lb_Interval As System.Windows.Forms.Label
    Friend WithEvents cbo_Value2 As System.Windows.Forms.ComboBox
    Friend WithEvents Nud_Interval As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbo_Value1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Duplicates_False As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Duplicates As System.Windows.Forms.CheckBox
    Friend WithEvents lb_Result As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tb_Interval As System.Windows.Forms.TextBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Rb_Negative As System.Windows.Forms.CheckBox
    Friend WithEvents Rb_Positive As System.Windows.Forms.CheckBox
    Friend WithEvents Rb_Percentage As System.Windows.Forms.CheckBox
    Friend WithEvents Rb_Difference As System.Windows.Forms.CheckBox
    Friend WithEvents Nud_IntervalPerc As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents Grp_Ignore As GroupBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Rb_SoundEx_Others As RadioButton
    Friend WithEvents Rb_SoundEx_Ignore As RadioButton
    Friend WithEvents Txt_Others As TextBox
    Friend WithEvents Chlb_IgnoreText As CheckedListBox

    ''' <summary>
    ''' Class-level Dim declares private fields that every method of this partial class reads and
    ''' writes.
    ''' </summary>
    Dim Cp As String = Nothing
    Dim store_CharValues As New ArrayList

    Dim val1 As String = Nothing
    Dim val2 As String = Nothing
    Dim res As Integer = 0
    Dim store_val As String = Nothing
    Dim PercColCount As Integer = 0
    Dim NewColName As String = Nothing
End Class
