' Declares the controls and form-level fields of a Windows Forms dialog, as the designer-generated
' half of a partial class. Every part of the class shares the fields, so any state kept here is
' visible to all code in the form. Each form instance gets its own copy.
Imports System.Windows.Forms.DataVisualization.Charting
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Text.HTMLUtilities
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmASKeyField
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets Handles clauses in the class bind to each control's events. It also
    ''' makes the controls reachable from elsewhere in the same assembly. If one of these fields is
    ''' given a new control, its Handles clauses follow the new control.
    ''' </summary>
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Cbo_ComputeCond As System.Windows.Forms.ComboBox
    Friend WithEvents GrpBoxSelectMatchingFields As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lstDifferenceFlds As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Difference As System.Windows.Forms.Button
    Friend WithEvents Lbl_Sec_TotFld As System.Windows.Forms.Label
    Friend WithEvents Lbl_PriTotFld As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Rb_Enter As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Select As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnNumRemove As System.Windows.Forms.Button
    Friend WithEvents lstAuthMatchingNumFlds As System.Windows.Forms.ListBox
    Friend WithEvents CboInteger As System.Windows.Forms.ComboBox
    Friend WithEvents lstAuthNumPriFlds As System.Windows.Forms.ListBox
    Friend WithEvents Grp_Default As System.Windows.Forms.GroupBox
    Friend WithEvents lstAuthSecNumFlds As System.Windows.Forms.ListBox
    Friend WithEvents Grp_FrmEntered As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Entered As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Rb_Comp_FromResults As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Comp_Default As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_Between As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_To As System.Windows.Forms.Label
    Friend WithEvents Txt_EnteredTo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_From As System.Windows.Forms.Label
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' A class-level Dim is private to the form, so only this class's own parts can read or set
    ''' DiffQry. Like the other String fields, it holds Nothing until assigned.
    ''' </summary>
    Dim DiffQry As String
    ''' <summary>
    ''' Both are String, unlike the Object-typed SecColType and PriColType declared just before.
    ''' </summary>
    Public SColType, pColType As String
    ''' <summary>
    ''' GFAddr is private per-instance state, shared by all parts of the partial class, and kept for
    ''' the life of the form.
    ''' </summary>
    Dim GFAddr As String
    ''' <summary>
    ''' SelectedNumericFld is also private and holds Nothing until set, so code that reads it must
    ''' allow for no value yet.
    ''' </summary>
    Dim SelectedNumericFld As String
    ''' <summary>
    ''' The one As String applies to both names, so OrderFields is a String as well.
    ''' </summary>
    Dim OrderFields, FirFld As String
End Class
