' Declares, in the designer-marked half of a partial Windows Forms class, the fields for a form's
' controls: labels, text and combo boxes, group boxes with radio buttons and check boxes, a
' checked list box, a tab page, a folder browser dialog and a context menu. Each control field is
' Friend WithEvents, so other code in the same assembly can reach it and handlers can attach to it
' with Handles clauses. A few private fields at the end hold strings and numbers at form level.
Imports WINCER_GRD
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_PercAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every field declared WithEvents re-wires its Handles clauses when reassigned: handlers
    ''' detach from the old instance and attach to the new one.
    ''' </summary>
    Friend WithEvents lbl_trendline As System.Windows.Forms.Label
    Friend WithEvents cbo_TrendLineValue As System.Windows.Forms.ComboBox
    Friend WithEvents txt_TrendCondtion As System.Windows.Forms.TextBox
    Friend WithEvents Grp_SelPos As System.Windows.Forms.GroupBox
    Friend WithEvents rb_BelowData As System.Windows.Forms.RadioButton
    Friend WithEvents rb_RightofData As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grp_Selworksheet As System.Windows.Forms.GroupBox
    Friend WithEvents rb_newsheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Activesheet As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_ChartOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_DisplayForm As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_WorkSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Maximum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Minimum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Average As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_Sparklines As System.Windows.Forms.GroupBox
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This is a dialog component rather than a visible control, and it appears only when code
    ''' calls its ShowDialog method.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Txt_TempName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Btn_QuickTip As Button
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents Chk_AddFldsSelectAll As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Chk_AddFieldsToDisplay As CheckedListBox

    ''' <summary>
    ''' Class-level Dim fields are Private, so unlike the Friend controls above, these are reachable
    ''' only inside this class, across both partial files.
    ''' </summary>
    Dim sMsg As String
    Dim CellVal As String
    ''' <summary>
    ''' Both names take the Double type from the single As clause, and each holds zero until
    ''' assigned.
    ''' </summary>
    Dim PriAvgVal, SecAvgVal As Double
    Dim Cp As String
End Class
