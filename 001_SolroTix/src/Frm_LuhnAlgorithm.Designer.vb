<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_LuhnAlgorithm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SelectFields As System.Windows.Forms.ComboBox
    Friend WithEvents Grp_Uniform As System.Windows.Forms.GroupBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Rb_ValidPattern As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_InvalidPattern As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Both As System.Windows.Forms.RadioButton
    Friend WithEvents tabDataTopLast As System.Windows.Forms.CustomTabControl
    Friend WithEvents LuhnAlgorithm As System.Windows.Forms.TabPage
    Friend WithEvents SelectFlds As System.Windows.Forms.TabPage
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_SelectNoofDigit As System.Windows.Forms.ComboBox
    Friend WithEvents Rb_Multiple As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Uniform As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_MultipleCol As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SingleCol As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_Multiple As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Mul_ColName As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_Mul_NoofDigits As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Chlb_Mul_UniCol As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_Mul_Uniform_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Mul_MulSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chlb_Mul_MulColname As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As Button

    Dim k, Val1, Val2 As Integer
    Dim sMsg As String = Nothing
    Dim pan As String = Nothing
    Dim CaseCheck As String = Nothing
    Dim Validation As Integer
    Dim Length As Integer = 0
    Dim LuhmAlgorithm As String = Nothing
    Dim Cp As String = Nothing
    Dim MainAryLst As New ArrayList()
    Dim EvenAryLst As New ArrayList()
    Dim OddAryLst As New ArrayList()
    Dim EvenMulAryLst As New ArrayList()
    Dim OddMulAryLst As New ArrayList()


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
