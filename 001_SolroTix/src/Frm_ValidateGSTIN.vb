' Partial class declaring a dialog's controls, three string fields, the constructor and the
' disposal logic. The constructor builds the controls through InitializeComponent. Dispose
' releases the component container before handing off to the base form. The controls are declared
' WithEvents so that handlers in the same class can attach to them with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ValidateGSTIN
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields rebind their Handles-declared event handlers whenever a new control
    ''' instance is assigned. They are Nothing until InitializeComponent sets them.
    ''' </summary>
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Rb_Single As RadioButton
    Friend WithEvents Rb_Multiple As RadioButton
    Friend WithEvents Rb_Details As RadioButton
    Friend WithEvents Grp_GSTIN As GroupBox
    Friend WithEvents Chk_ShowStateCode As CheckBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Rb_All_Assess_Type As RadioButton
    Friend WithEvents Rb_Select_Assess_Type As RadioButton
    Friend WithEvents Rb_Select_StateCode As RadioButton
    Friend WithEvents Rb_All_StateCode As RadioButton
    Friend WithEvents Chk_SelectAll As CheckBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Chk_TemporaryID As CheckBox
    Friend WithEvents Chk_TaxReturnPreparer As CheckBox
    Friend WithEvents Chk_OtherNotofiedPersons As CheckBox
    Friend WithEvents Chk_UnBodies As CheckBox
    Friend WithEvents Chk_NonResidentForeigntaxpayers As CheckBox
    Friend WithEvents Chk_TaxDeductor As CheckBox
    Friend WithEvents Chk_TaxCollector As CheckBox
    Friend WithEvents Chk_InputServiceDistributor As CheckBox
    Friend WithEvents Chk_Normal As CheckBox
    Friend WithEvents Cbo_StateCode As ComboBox
    Friend WithEvents Label28 As Label
    Friend WithEvents Cbo_GSTINField As ComboBox
    Friend WithEvents Label31 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Txt_GSTINValue As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Cbo_SelectColumn As ComboBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Rb_Valid As RadioButton
    Friend WithEvents Rb_Invalid As RadioButton
    Friend WithEvents Rb_Both As RadioButton
    Friend WithEvents Btn_Help As Button
    Friend WithEvents Btn_OK As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Lst_SelInputFld As CheckedListBox
    Friend WithEvents Chk_LstSelFldSelAll As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Btn_QuickTip As Button
    Friend WithEvents Grp_ResultOption As GroupBox
    Friend WithEvents Rb_ExcelSheet As RadioButton
    Friend WithEvents Rb_ResultForm As RadioButton

    ''' <summary>
    ''' These three strings start as Nothing, so code that reads them before assigning them gets
    ''' Nothing, not an empty string.
    ''' </summary>
    Dim Org_ShtName As String = Nothing
    Dim Created_ShtName As String = Nothing
    Dim Cp As String = Nothing

    ''' <summary>
    ''' InitializeComponent must run first, before any member touches a control, because until then
    ''' every WithEvents field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call. The IsNot Nothing check
            ' covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
