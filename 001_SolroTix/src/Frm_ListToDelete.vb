' Declares the control fields and a few string state fields of a Windows Forms form, as one part
' of a partial class marked designer-generated. Each control is held in a Friend WithEvents field,
' so any Handles clause in the class can bind to that control's events, and the string fields stay
' Nothing until some code assigns them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ListToDelete
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because this field is WithEvents, assigning a different control to it moves every
    ''' Handles-bound handler from the old control to the new one, and assigning Nothing detaches
    ''' them all.
    ''' </summary>
    Friend WithEvents cbo_WB_NameCharacter As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents cbo_WS_NameCharacter As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Grp_Character_RadioUserInput As GroupBox
    Friend WithEvents Rb_CellContains As RadioButton
    Friend WithEvents Rb_EntireMatch As RadioButton
    Friend WithEvents Txt_CharacterValue As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Btn_CharacterAdd As Button
    Friend WithEvents Btn_CharacterPasteValues As Button
    Friend WithEvents Btn_CharacterDeleteValues As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents Radio_CharacterUserInput As RadioButton
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents Radio_CharacterFromWorkbooks As RadioButton
    Friend WithEvents Radio_CharacterFromLocations As RadioButton
    Friend WithEvents Cbo_CharacterField As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents NumericType As TabPage
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn6 As DataGridViewCheckBoxColumn
    Friend WithEvents SelFld As TabPage
    Friend WithEvents Chk_LstSelFldSelAll As CheckBox
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Label23 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Btn_QuickTip As Button

    ''' <summary>
    ''' These three Private strings can be reached only inside the class and are Nothing until set,
    ''' so calling a member such as Length on one before it is assigned throws a
    ''' NullReferenceException.
    ''' </summary>
    Private ActiveSheetName As String
    Private Sht2Activate As String
    Private Flag_CurrentTab As String

    ''' <summary>
    ''' A Public field rather than a property, so any code holding the form can read or overwrite it
    ''' at any time, with no validation or change notification.
    ''' </summary>
    Public FileLocation As String

    ''' <summary>
    ''' Also Public and Nothing until assigned, so code reading it must allow for Nothing.
    ''' </summary>
    Public SelWBFilePath As String
    Private CellMatch As String
    Private Cp As String

End Class
