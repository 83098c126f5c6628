' Declares the form's controls as WithEvents fields, so event handlers in the partial class can
' bind to them with Handles clauses, and adds a few private working fields that any member of the
' class can read and set.
Imports System.Data.OleDb
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ACL
Imports Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_TransposeSpecial
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause receive this control's events; assigning a new
    ''' control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents rad_OptionCombine As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_Combine_Column As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_DebitColumn As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_minuscredit As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_minusdebit As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmb_CreditColumn As System.Windows.Forms.ComboBox
    Friend WithEvents lb_CreditColumn As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows an icon and message beside any control passed to its SetError method.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Grp_Sparklines As System.Windows.Forms.GroupBox
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents rb_PriDontSort As System.Windows.Forms.RadioButton
    Friend WithEvents rb_TrColDontSort As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_NumericFldType As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_DateFldtype As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CharacterFldType As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level makes these Private instance fields, each starting at zero for every new
    ''' form.
    ''' </summary>
    Dim column, MinusCol, OtherCol As Integer
    ''' <summary>
    ''' Long holds values beyond Integer's limit of 2,147,483,647.
    ''' </summary>
    Dim row As Long
    Dim d_n, c_n As Integer
    ''' <summary>
    ''' With no As clause this field is typed Object and starts as Nothing, so arithmetic on it
    ''' relies on late binding unless it is cast.
    ''' </summary>
    Dim CntValue

End Class
