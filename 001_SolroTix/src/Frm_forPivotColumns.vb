' Designer-side half of a Windows Forms dialog: it declares the dialog's controls, a few
' per-instance lists and strings, and the construction and disposal logic. The constructor builds
' the controls, and Dispose releases the component container.
Imports System.Data.OleDb
Imports WINCER_GRD

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_forPivotColumns
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being WithEvents lets methods of this class bind to each control's events with Handles
    ''' clauses, and Friend exposes the controls to the rest of the assembly.
    ''' </summary>
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Maximum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Minimum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Average As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_TrendCondtion As System.Windows.Forms.TextBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents txt_Resultcondition As System.Windows.Forms.TextBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_TrendCondition As System.Windows.Forms.GroupBox
    Friend WithEvents rb_newsheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Activesheet As System.Windows.Forms.RadioButton
    Friend WithEvents grp_Selworksheet As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents rb_Chart As System.Windows.Forms.RadioButton
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cb_BaseColumn As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_TransposeColumn1 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents tabCtrlNumericStrat As CustomTabControl
    Friend WithEvents Options As TabPage
    Friend WithEvents Grp_SelPos As GroupBox
    Friend WithEvents rb_BelowData As RadioButton
    Friend WithEvents rb_RightofData As RadioButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents btn_ok As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents btn_Help As Button
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents Label5 As Label
    Friend WithEvents Cbo_PivotColum As ComboBox
    Friend WithEvents Label3 As Label
    ''' <summary>
    ''' Despite the cb prefix, this one is a CheckedListBox, while cb_TransposeColumn1 above is a
    ''' ComboBox.
    ''' </summary>
    Friend WithEvents cb_TransposeColumn As CheckedListBox
    Friend WithEvents Chk_PC_SelectAll As CheckBox

    ''' <summary>
    ''' Dim at class level makes these fields Private, and each form instance starts with its own
    ''' empty, non-null list.
    ''' </summary>
    Dim Ary_Count As New ArrayList 'To hold the output columns of Pivot Option
    Dim Ary_Sum As New ArrayList
    Dim Ary_Average As New ArrayList
    Dim Ary_Minimum As New ArrayList
    Dim Ary_Maximum As New ArrayList
    Dim Ary_MVF As New ArrayList

    ''' <summary>
    ''' Both names stay Nothing until assigned, so any reader must allow for Nothing.
    ''' </summary>
    Dim PSheetName As String = Nothing
    Dim ResultShtName As String = Nothing
    Dim Ary_Header As New ArrayList
    Dim Ary_TotColumns As New ArrayList
    Dim CalculatedCount As Integer = 0

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so the lists above already exist while
    ''' the controls are being built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The disposing check means components are released only on an explicit Dispose, not
            ' from the finalizer. The Nothing check covers a form that has no designer components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally makes the base form still dispose even if components.Dispose
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
