' A Windows Forms form class that holds classification options: check boxes, radio buttons, group
' boxes and text boxes, including From and To fields, plus private and public string fields for
' working state. The DesignerGenerated attribute marks it for the Windows Forms designer.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause attach to these controls' events, and
    ''' assigning a new object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Chk_ClassifyPercentange As CheckBox
    Friend WithEvents Chk_ClassifyCount As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Btn_Add As Button
    Friend WithEvents Txt_SelectedComputeCond As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Rb_Enter As RadioButton
    Friend WithEvents Rb_Select As RadioButton
    Friend WithEvents Grp_Default As GroupBox
    Friend WithEvents lstAuthSecNumFlds As ListBox
    Friend WithEvents Grp_FrmEntered As GroupBox
    Friend WithEvents Txt_Entered As TextBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Rb_ComputeFromResult As RadioButton
    Friend WithEvents Rb_ComputeDefault As RadioButton
    Friend WithEvents Chk_Between As CheckBox
    Friend WithEvents Lbl_To As Label
    Friend WithEvents Txt_EnteredTo As TextBox
    Friend WithEvents Lbl_From As Label
    Friend WithEvents Chk_MaximumVariances As CheckBox

    ''' <summary>
    ''' Dim at class level declares a private field, the same as Private.
    ''' </summary>
    Dim ComputeCondition As String '@  161230
    Dim DiffQry As String
    ''' <summary>
    ''' Unlike the Object fields above, these two hold strings only.
    ''' </summary>
    Public SColType As String
    ''' <summary>
    ''' Public, so code outside the form can read or set it directly.
    ''' </summary>
    Public pColType As String
    Private GroupByFld As String
    ''' <summary>
    ''' Declared As Object, so it can hold a value of any type or Nothing.
    ''' </summary>
    Private CntValue As Object
    Private NewFileName As String
    '@220608
    Private Cp As String
End Class
