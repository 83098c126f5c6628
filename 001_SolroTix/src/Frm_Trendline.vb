' Declares the controls and form-level fields of a Windows Forms form, and Option Explicit On
' makes every variable need a declaration. The WithEvents controls let handler methods attach
' through Handles clauses, and the plain fields hold values that persist across calls on one form
' instance.
Option Explicit On
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_Trendline
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable anywhere in the assembly, and assigning a new instance
    ''' to a WithEvents field moves any Handles-bound handlers to that instance.
    ''' </summary>
    Friend WithEvents Btn_SelectPath As System.Windows.Forms.Button
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TempName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Btn_Save As System.Windows.Forms.Button
    Friend WithEvents Grp_Combine_Column As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_DebitColumn As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_minuscredit As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_minusdebit As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmb_CreditColumn As System.Windows.Forms.ComboBox
    Friend WithEvents lb_CreditColumn As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents rad_OptionCombine As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_Sparklines As System.Windows.Forms.GroupBox
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_TL_PrimaryGroup As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_TL_Parent As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' A class-level Dim is Private, so these fields are shared by every member of this form
    ''' instance and keep their values between event calls.
    ''' </summary>
    Dim GroupByFld As String
    Dim CntValue As Object
    ''' <summary>
    ''' In VB.NET one As clause types every name in the list, so all three are Integer; d_n and c_n
    ''' below are likewise both Integer.
    ''' </summary>
    Dim column, MinusCol, OtherCol As Integer
    ''' <summary>
    ''' Long is 64-bit, wider than the Integer column fields.
    ''' </summary>
    Dim row As Long
    Dim d_n, c_n As Integer
    Dim FldName As String
    Dim msoffice As String
End Class
