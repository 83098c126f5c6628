' Declares the controls of a Windows Forms form as one part of a partial class, plus a private
' string Cp. Each control field is Friend WithEvents, so any code in the same assembly can reach
' it, and handlers written with Handles clauses follow whichever object the field currently holds.
' Every field holds Nothing until something assigns it, so touching a control before then raises a
' NullReferenceException.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_ClusterAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new object to one of these fields detaches the Handles-based
    ''' handlers from the old object and attaches them to the new one, and assigning Nothing
    ''' detaches them entirely.
    ''' </summary>
    Friend WithEvents Grp_TrendResultsOptions As System.Windows.Forms.GroupBox
    Friend WithEvents txt_Resultcondition As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Whether radio buttons exclude one another depends on the container each is added to at run
    ''' time, not on the order or grouping of these declarations.
    ''' </summary>
    Friend WithEvents rb_Chart As System.Windows.Forms.RadioButton
    Friend WithEvents rb_SparkLine As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_trendline As System.Windows.Forms.Label
    Friend WithEvents cbo_TrendLineValue As System.Windows.Forms.ComboBox
    Friend WithEvents txt_TrendCondtion As System.Windows.Forms.TextBox
    Friend WithEvents Grp_SelPos As System.Windows.Forms.GroupBox
    Friend WithEvents rb_BelowData As System.Windows.Forms.RadioButton
    Friend WithEvents rb_RightofData As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grp_Selworksheet As System.Windows.Forms.GroupBox
    Friend WithEvents rb_newsheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Activesheet As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_ChartOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_DisplayForm As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_WorkSheet As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Chk_SelectAll is a separate CheckBox, so the boxes below change along with it only if some
    ''' handler sets them.
    ''' </summary>
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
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
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_TempName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' FolderBrowserDialog is a component rather than a control, so it is never shown inside the
    ''' form, but like the controls it stays Nothing until assigned.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' From here on the types are written without the System.Windows.Forms prefix, so this file
    ''' compiles only while that namespace is imported at project or file level.
    ''' </summary>
    Friend WithEvents Btn_QuickTip As Button
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents Chk_AddFldsSelectAll As CheckBox
    Friend WithEvents Label18 As Label
    ''' <summary>
    ''' A CheckedListBox keeps its own checked state for each item, separate from
    ''' Chk_AddFldsSelectAll above, so the two agree only when code copies one state into the other.
    ''' </summary>
    Friend WithEvents Chk_AddFieldsToDisplay As CheckedListBox

    ''' <summary>
    ''' Dim at class level is Private, so only the parts of this partial class can reach Cp. It
    ''' starts as Nothing, not an empty string, so any code that reads it before assigning must
    ''' allow for Nothing.
    ''' </summary>
    Dim Cp As String
End Class
