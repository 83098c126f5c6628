' Declares the designer-generated half of a Windows Forms dialog: check boxes, buttons, group
' boxes and lists through which a user chooses statistics options for numeric, date and character
' fields and picks the fields themselves. Every control is a Friend WithEvents field, so handlers
' declared with Handles clauses can bind to its events, and other code in the same assembly can
' reach it. Two private fields, the selected-name list and Cp, hold form-wide state that persists
' across individual control events.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_AnalysisStatistics_Validate_New
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a different control instance to one of these fields moves any
    ''' Handles-bound handlers onto the new instance automatically.
    ''' </summary>
    Friend WithEvents cb_DNoRecords As System.Windows.Forms.CheckBox
    Friend WithEvents cb_DSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_DateFld As System.Windows.Forms.GroupBox
    Friend WithEvents btn_SetNumeric As System.Windows.Forms.Button
    ''' <summary>
    ''' The select-all box is a separate control from the option boxes, so nothing in these
    ''' declarations links its checked state to theirs.
    ''' </summary>
    Friend WithEvents cb_NSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NAveragePositive As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NNumberNegetive As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NSumNegetive As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NAverageNegetive As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NNetvalue As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NAbsolute As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NMaxValue As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NMinValue As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NNumberPositive As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NNumberZeroValue As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NRange As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NVariance As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NNullValues As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NSum As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NTotalRows As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_NumericFld As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The order of these declarations does not set layout or tab order; both come from properties
    ''' assigned where the controls are created.
    ''' </summary>
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_LoadDefaultSettings As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_AvgAllRecords As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum_PositiveRecords As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_DistinctRecords As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_InconsistentFormaula As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_InconsistentData As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_InconsistentDate As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    ''' <summary>
    ''' The short type name compiles only because System.Windows.Forms is imported for the whole
    ''' project, since this file has no Imports statement; it names the same type as the fully
    ''' qualified declarations above.
    ''' </summary>
    Friend WithEvents Chk_CharacterFld As CheckBox
    Friend WithEvents Chk_DateFld As CheckBox
    Friend WithEvents Chk_Numeric As CheckBox
    Friend WithEvents Grp_DateFlds As GroupBox
    Friend WithEvents Grp_CharFlds As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Chk_SelectAll_Char As CheckBox
    ''' <summary>
    ''' A CheckedListBox tracks checked entries in its CheckedItems collection, separately from
    ''' Items, so chosen field names are read from that collection.
    ''' </summary>
    Friend WithEvents Clb_CharFields As CheckedListBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Chk_SelectAll_Dates As CheckBox
    Friend WithEvents Clb_DateFields As CheckedListBox

    ''' <summary>
    ''' A class-level Dim is Private to this form. The list is created with the form, so OK can
    ''' clear and fill it. ArrayList stores
    ''' Object, so entries need a cast to their real type when read back.
    ''' </summary>
    Dim Ary_SelectedFldName As New ArrayList
    ''' <summary>
    ''' As an uninitialized String, Cp holds Nothing until code assigns it.
    ''' </summary>
    Dim Cp As String
End Class
