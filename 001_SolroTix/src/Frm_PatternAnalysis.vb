' Declares a Windows Forms form together with its control fields: check boxes, radio buttons,
' combo boxes, text boxes, group boxes, labels, a button, a tab page, a checked list box and a
' folder browser dialog. Every control field is Friend and WithEvents, so other code in the
' assembly can read the controls and event handlers can bind to them through Handles clauses. Two
' private string fields sit after the controls as form-level state.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, reassigning one to a new control instance moves any
    ''' Handles-clause handlers onto the new instance, and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents Chk_Maximum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Minimum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Average As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_TrendResultsOptions As System.Windows.Forms.GroupBox
    Friend WithEvents txt_Resultcondition As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_SummaryCol As System.Windows.Forms.ComboBox
    Friend WithEvents rb_ResultsSummary As System.Windows.Forms.RadioButton
    Friend WithEvents rb_ResultDetails As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_trendline As System.Windows.Forms.Label
    Friend WithEvents cbo_TrendLineValue As System.Windows.Forms.ComboBox
    Friend WithEvents txt_TrendCondtion As System.Windows.Forms.TextBox
    Friend WithEvents Grp_Sparklines As System.Windows.Forms.GroupBox
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A FolderBrowserDialog is a component rather than a control, so it shows nothing on the form
    ''' until ShowDialog is called, and the chosen path is read from SelectedPath afterwards.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_AddFldsSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' A CheckedListBox reports ticked entries through CheckedItems and CheckedIndices, which are
    ''' separate from the highlighted SelectedItem, so reading the selection does not give the
    ''' ticked list.
    ''' </summary>
    Friend WithEvents Chk_AddFieldsToDisplay As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_GrowthFactor As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label

    ''' <summary>
    ''' This is Nothing until it is assigned, so code that reads it before a field is chosen must
    ''' allow for that.
    ''' </summary>
    Private GroupByFld As String
    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the fields above it.
    ''' </summary>
    Dim Cp As String
End Class
