' Declares the controls of a Windows Forms dialog as designer-managed fields, plus a few private
' values the form's other code can share. Every control field is declared WithEvents, so methods
' elsewhere in the class can attach to its events through Handles clauses. The controls form
' option groups: paired radio buttons for high or low and for sending results to an Excel sheet or
' a result form, checkboxes for numeric ranges with a select-all box, an occurrence-count
' checkbox, a folder browser and a quick-tip button. The private fields hold file names, a
' grouping field name and an untyped count value across calls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_RSF
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_High As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Low As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Chk_RSF_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Rng100To200 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Rng75To100 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Rng50To75 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Rng25To50 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Rng0To25 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Rng200 As System.Windows.Forms.CheckBox

    Dim NewFileName As String
    Dim SheetFileName As String
    Dim Cp As String
    Dim GroupByFld As String
    Dim CntValue As Object
End Class
