Partial Class FrmASKeyField
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Summarise As System.Windows.Forms.TabPage
    Friend WithEvents Accumulate As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisSummariseKeyFldAccumulateOn As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents chkBoxAverage As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxCount As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxTotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxFirst As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxMax As System.Windows.Forms.CheckBox
    Friend WithEvents chkBocLast As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxMin As System.Windows.Forms.CheckBox
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisSummariseConditionRange As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisCount As System.Windows.Forms.GroupBox
    Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lstAccuSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents buttonNewIndex As Button
    Friend WithEvents cboAvailIndex As ComboBox
    Friend WithEvents lblAvailableIndex As Label
    Friend WithEvents Grp_ResultOption As GroupBox
    Friend WithEvents Rb_ExcelSheet As RadioButton
    Friend WithEvents Rb_ResultForm As RadioButton
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lstKeySelFlds As CheckedListBox
    Friend WithEvents Btn_QuickTip As Button
    Friend WithEvents Chk_GrowthFactor As CheckBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Rb_ComputeFromResult As RadioButton
    Friend WithEvents Rb_ComputeDefault As RadioButton
    Friend WithEvents Label3 As Label
    Friend WithEvents Btn_Add As Button
    Friend WithEvents Txt_SelectedComputeCond As TextBox
#End Region
End Class
