' Designer-managed Windows Forms window declaring twenty check boxes and one text box, all
' WithEvents so handlers can attach to them through Handles clauses, plus four integers shared
' across the form instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_RemoveSpecifiedCharacters
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing until something assigns it, so any code that disposes through it must check
    ''' for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The numbering runs out of order, but field order has no effect on layout or behaviour.
    ''' </summary>
    Friend WithEvents Chk_Wrd8 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd7 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd6 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd5 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd4 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd10 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd9 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd14 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd13 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd12 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd11 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd22 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd19 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd21 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd18 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd20 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd17 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd16 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Wrd15 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SpecificText As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_SpecificText As System.Windows.Forms.TextBox

    ''' <summary>
    ''' These form-level integers start at 0 and keep their values between calls, so each loop using
    ''' them must reset them first.
    ''' </summary>
    Dim i As Integer
    Dim j As Integer
    Dim intRows As Integer
    Dim intCols As Integer

End Class
