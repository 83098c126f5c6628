' Partial form class holding a dialog's control fields, its disposal logic, its constructor and a
' set of private working fields. The constructor runs InitializeComponent, so the WithEvents
' control fields are meant to be used only after construction. Dispose releases the components
' container before the base form cleans up. The private fields live as long as the form instance
' and keep their values between calls of the class's methods.
Imports PRISAREX_PF
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_DebitCreditColumns
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose still runs even if disposing the
        ' components container throws.
        Try
            ' When disposing is False the call comes from finalization, where managed objects must
            ' not be touched. Components can also be Nothing when no component was ever added to
            ' the container.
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
    ''' WithEvents lets Handles clauses attach handlers to these controls. Assigning a different
    ''' control to one of these fields moves the handlers to the new control.
    ''' </summary>
    Friend WithEvents tlp_DebitCredit1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grp_DebitCredit2 As System.Windows.Forms.GroupBox
    Friend WithEvents lb_DebitColumn As System.Windows.Forms.GroupBox
    Friend WithEvents rad_OptionSplit As System.Windows.Forms.RadioButton
    Friend WithEvents lb_AmountColumn As System.Windows.Forms.Label
    Friend WithEvents cmb_AmountColumn As System.Windows.Forms.ComboBox
    Friend WithEvents chk_RetainNeagtiveSign As System.Windows.Forms.CheckBox
    Friend WithEvents rad_OptionCombine As System.Windows.Forms.RadioButton
    Friend WithEvents lb_CreditColumn As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmb_CreditColumn As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_DebitColumn As System.Windows.Forms.ComboBox
    Friend WithEvents tlp_DebitCredit2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_Credit As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Debit As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Dr_Debit As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Cr_Credit As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_NumberFormat As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Symbol As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_minuscredit As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_minusdebit As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Split_Column As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Combine_Column As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_CombineMultipleDrCr As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_Combine_MultipleCol As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_minuscredit1 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_minusdebit1 As System.Windows.Forms.RadioButton
    Friend WithEvents txt_selectRange As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Rep_DrCr As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Rep_DrCr1 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Rep_DrCr2 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RemoveNegSign As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_RemoveEmptyRowsColumns As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These fields are instance state shared by all methods of the class. None is reset between
    ''' uses, so a value left by one call is still there for the next.
    ''' </summary>
    Dim row As Long
    Dim column As Integer
    Dim column_Name As String
    Dim n As Integer
    Dim d_n As Integer
    Dim c_n As Integer
    ''' <summary>
    ''' The ArrayList is created together with the form, so each form instance gets its own list and
    ''' the field is never Nothing at start.
    ''' </summary>
    Dim new_array As New ArrayList
    Dim TotColCnt As Integer = 0

    Dim debitCol1 As String = Nothing
    Dim creditCol1 As String = Nothing
    ''' <summary>
    ''' Assigning Nothing to an Integer gives 0, the same value as an uninitialised Integer field.
    ''' </summary>
    Dim totalCol1 As Integer = Nothing
    Dim MinusCol1 As Integer

    Dim OtherCol1 As Integer

    Dim row1 As Long
    Dim column1 As Integer
    Dim column_Name1 As String
    Dim n1 As Integer

    Dim d_n1 As Integer
    Dim c_n1 As Integer
    Dim Cp As String = Nothing

    ''' <summary>
    ''' Field initialisers such as new_array and TotColCnt run before this constructor body, so they
    ''' already hold their values when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
