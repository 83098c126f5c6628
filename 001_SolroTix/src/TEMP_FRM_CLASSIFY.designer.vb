Partial Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by Windows Form Designer
    'It can be modified using Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Temp_Frm_Classify))
        Me.txtTo = New System.Windows.Forms.NumericUpDown
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox
        Me.lvSelFlds = New System.Windows.Forms.CheckedListBox
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl
        Me.Input = New System.Windows.Forms.TabPage
        Me.GrpBoxAnalysisClassifyAccumulateDummy = New System.Windows.Forms.GroupBox
        Me.Chk_TopLastXRecords = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Chk_MaximumVariances = New System.Windows.Forms.CheckBox
        Me.Chk_Cal_Percentage = New System.Windows.Forms.CheckBox
        Me.Chk_Count_Percentage = New System.Windows.Forms.CheckBox
        Me.Chk_AvgMaxMin = New System.Windows.Forms.CheckBox
        Me.Chk_DisplayFlds = New System.Windows.Forms.CheckBox
        Me.Chk_IndexSheet = New System.Windows.Forms.CheckBox
        Me.Chk_DetailedResult = New System.Windows.Forms.CheckBox
        Me.Grp_SummarizedOn = New System.Windows.Forms.GroupBox
        Me.grp_DisplayOptions = New System.Windows.Forms.GroupBox
        Me.Rb_Ascending = New System.Windows.Forms.RadioButton
        Me.Rb_Descending = New System.Windows.Forms.RadioButton
        Me.Grp_NumFieldSort = New System.Windows.Forms.GroupBox
        Me.rb_TrColAsc = New System.Windows.Forms.RadioButton
        Me.rb_TrColDesc = New System.Windows.Forms.RadioButton
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton
        Me.cboAnalysisClassifyClassification2 = New System.Windows.Forms.ComboBox
        Me.GrpBoxAnalysisClassifyFileDummy = New System.Windows.Forms.GroupBox
        Me.Chk_ClassifyPercentange = New System.Windows.Forms.CheckBox
        Me.Chk_ClassifyCount = New System.Windows.Forms.CheckBox
        Me.Chk_SelectAllFld = New System.Windows.Forms.CheckBox
        Me.cboAnalysisClassifyClassification = New System.Windows.Forms.CheckedListBox
        Me.Grp_PriFieldSort = New System.Windows.Forms.GroupBox
        Me.rb_PriDescending = New System.Windows.Forms.RadioButton
        Me.rb_PriAscending = New System.Windows.Forms.RadioButton
        Me.grpBy = New System.Windows.Forms.TabPage
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Rb_ComputeFromResult = New System.Windows.Forms.RadioButton
        Me.Rb_ComputeDefault = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Btn_Add = New System.Windows.Forms.Button
        Me.Txt_SelectedComputeCond = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Cbo_ComputeCond = New System.Windows.Forms.ComboBox
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox
        Me.btnRemove = New System.Windows.Forms.Button
        Me.lstDifferenceFlds = New System.Windows.Forms.ListBox
        Me.Btn_Difference = New System.Windows.Forms.Button
        Me.Lbl_Sec_TotFld = New System.Windows.Forms.Label
        Me.Lbl_PriTotFld = New System.Windows.Forms.Label
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Rb_Comp_FromResults = New System.Windows.Forms.RadioButton
        Me.Rb_Comp_Default = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Chk_Between = New System.Windows.Forms.CheckBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Rb_Enter = New System.Windows.Forms.RadioButton
        Me.Rb_Select = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnNumRemove = New System.Windows.Forms.Button
        Me.CboInteger = New System.Windows.Forms.ComboBox
        Me.lstAuthNumPriFlds = New System.Windows.Forms.ListBox
        Me.lstAuthMatchingNumFlds = New System.Windows.Forms.ListBox
        Me.Grp_FrmEntered = New System.Windows.Forms.GroupBox
        Me.Lbl_From = New System.Windows.Forms.Label
        Me.Lbl_To = New System.Windows.Forms.Label
        Me.Txt_EnteredTo = New System.Windows.Forms.TextBox
        Me.Txt_Entered = New System.Windows.Forms.TextBox
        Me.Grp_Default = New System.Windows.Forms.GroupBox
        Me.lstAuthSecNumFlds = New System.Windows.Forms.ListBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Grp_SelPos = New System.Windows.Forms.GroupBox
        Me.rb_BelowData = New System.Windows.Forms.RadioButton
        Me.rb_RightofData = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rb_SparkLine = New System.Windows.Forms.RadioButton
        Me.rb_Chart = New System.Windows.Forms.RadioButton
        Me.grp_Selworksheet = New System.Windows.Forms.GroupBox
        Me.rb_newsheet = New System.Windows.Forms.RadioButton
        Me.rb_Activesheet = New System.Windows.Forms.RadioButton
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Chk_MVF = New System.Windows.Forms.CheckBox
        Me.Chk_Maximum = New System.Windows.Forms.CheckBox
        Me.Chk_Minimum = New System.Windows.Forms.CheckBox
        Me.Chk_Average = New System.Windows.Forms.CheckBox
        Me.Chk_Sum = New System.Windows.Forms.CheckBox
        Me.Chk_Count = New System.Windows.Forms.CheckBox
        Me.Grp_TrendCondition = New System.Windows.Forms.GroupBox
        Me.Chk_Variances = New System.Windows.Forms.CheckBox
        Me.Chk_Count_Occurrence = New System.Windows.Forms.CheckBox
        Me.txt_Resultcondition = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cb_SummaryCol = New System.Windows.Forms.ComboBox
        Me.rb_ResultsSummary = New System.Windows.Forms.RadioButton
        Me.rb_ResultDetails = New System.Windows.Forms.RadioButton
        Me.txt_TrConditionVal = New System.Windows.Forms.TextBox
        Me.Grp_Sparklines = New System.Windows.Forms.GroupBox
        Me.rb_winLoss = New System.Windows.Forms.RadioButton
        Me.rb_Column = New System.Windows.Forms.RadioButton
        Me.rb_Lines = New System.Windows.Forms.RadioButton
        Me.Grp_ChartOptions = New System.Windows.Forms.GroupBox
        Me.Rb_DisplayForm = New System.Windows.Forms.RadioButton
        Me.Rb_WorkSheet = New System.Windows.Forms.RadioButton
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox
        Me.ConditionRange = New System.Windows.Forms.TabPage
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Rb_ResultCondition = New System.Windows.Forms.RadioButton
        Me.Rb_DefaultCondition = New System.Windows.Forms.RadioButton
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox
        Me.txtFrom = New System.Windows.Forms.NumericUpDown
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.OptRange = New System.Windows.Forms.RadioButton
        Me.OptAll = New System.Windows.Forms.RadioButton
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblEnterQuery = New System.Windows.Forms.Label
        Me.txtCondition = New System.Windows.Forms.TextBox
        Me.CmdFX = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.DataSet11 = New SolroTix.DataSet1
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.Grp_SummarizedOn.SuspendLayout()
        Me.grp_DisplayOptions.SuspendLayout()
        Me.Grp_NumFieldSort.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.GrpBoxAnalysisClassifyFileDummy.SuspendLayout()
        Me.Grp_PriFieldSort.SuspendLayout()
        Me.grpBy.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Grp_FrmEntered.SuspendLayout()
        Me.Grp_Default.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Grp_SelPos.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grp_Selworksheet.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Grp_TrendCondition.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_Sparklines.SuspendLayout()
        Me.Grp_ChartOptions.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisClassifyConditionRngedummy.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(239, 81)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(77, 20)
        Me.txtTo.TabIndex = 5
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll.Location = New System.Drawing.Point(250, 92)
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkSelectAll.TabIndex = 18
        Me.ChkSelectAll.Text = "Select &All"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lvSelFlds
        '
        Me.lvSelFlds.CheckOnClick = True
        Me.lvSelFlds.FormattingEnabled = True
        Me.lvSelFlds.Location = New System.Drawing.Point(31, 19)
        Me.lvSelFlds.Name = "lvSelFlds"
        Me.lvSelFlds.Size = New System.Drawing.Size(289, 64)
        Me.lvSelFlds.TabIndex = 17
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.grpBy)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.TabControl1.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControl1.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabControl1.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabControl1.DisplayStyleProvider.FocusTrack = False
        Me.TabControl1.DisplayStyleProvider.HotTrack = True
        Me.TabControl1.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabControl1.DisplayStyleProvider.Opacity = 1.0!
        Me.TabControl1.DisplayStyleProvider.Overlap = 16
        Me.TabControl1.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabControl1.DisplayStyleProvider.Radius = 16
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(453, 449)
        Me.TabControl1.TabIndex = 4
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxAnalysisClassifyAccumulateDummy)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(445, 418)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GrpBoxAnalysisClassifyAccumulateDummy
        '
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_TopLastXRecords)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label13)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label12)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label11)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label10)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label9)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label8)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox8)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_SummarizedOn)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_ResultOption)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.cboAnalysisClassifyClassification2)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GrpBoxAnalysisClassifyFileDummy)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Name = "GrpBoxAnalysisClassifyAccumulateDummy"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Size = New System.Drawing.Size(439, 412)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabIndex = 2
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabStop = False
        '
        'Chk_TopLastXRecords
        '
        Me.Chk_TopLastXRecords.AutoSize = True
        Me.Chk_TopLastXRecords.Location = New System.Drawing.Point(278, 349)
        Me.Chk_TopLastXRecords.Name = "Chk_TopLastXRecords"
        Me.Chk_TopLastXRecords.Size = New System.Drawing.Size(127, 17)
        Me.Chk_TopLastXRecords.TabIndex = 58
        Me.Chk_TopLastXRecords.Text = "Top/Last 'X' Records"
        Me.Chk_TopLastXRecords.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(3, 167)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 57
        Me.Label13.Text = "STEP 2:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(3, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "STEP 1:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(448, 295)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(342, 26)
        Me.Label11.TabIndex = 55
        Me.Label11.Text = "Count/ Percentage - This option will display the Count and Percentage " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the selected Summarized Field(s)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(448, 273)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 13)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "Display Options:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(448, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(259, 13)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "Use the check box to select the field(s) to Classify on."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(448, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 13)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Select Classify Fields:"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Chk_MaximumVariances)
        Me.GroupBox8.Controls.Add(Me.Chk_Cal_Percentage)
        Me.GroupBox8.Controls.Add(Me.Chk_Count_Percentage)
        Me.GroupBox8.Controls.Add(Me.Chk_AvgMaxMin)
        Me.GroupBox8.Controls.Add(Me.Chk_DisplayFlds)
        Me.GroupBox8.Controls.Add(Me.Chk_IndexSheet)
        Me.GroupBox8.Controls.Add(Me.Chk_DetailedResult)
        Me.GroupBox8.Location = New System.Drawing.Point(53, 272)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(355, 71)
        Me.GroupBox8.TabIndex = 50
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Display Options"
        '
        'Chk_MaximumVariances
        '
        Me.Chk_MaximumVariances.AutoSize = True
        Me.Chk_MaximumVariances.Enabled = False
        Me.Chk_MaximumVariances.Location = New System.Drawing.Point(31, 51)
        Me.Chk_MaximumVariances.Name = "Chk_MaximumVariances"
        Me.Chk_MaximumVariances.Size = New System.Drawing.Size(148, 17)
        Me.Chk_MaximumVariances.TabIndex = 50
        Me.Chk_MaximumVariances.Text = "Maximum Variance Factor"
        Me.Chk_MaximumVariances.UseVisualStyleBackColor = True
        '
        'Chk_Cal_Percentage
        '
        Me.Chk_Cal_Percentage.AutoSize = True
        Me.Chk_Cal_Percentage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Cal_Percentage.Location = New System.Drawing.Point(31, 17)
        Me.Chk_Cal_Percentage.Name = "Chk_Cal_Percentage"
        Me.Chk_Cal_Percentage.Size = New System.Drawing.Size(81, 17)
        Me.Chk_Cal_Percentage.TabIndex = 49
        Me.Chk_Cal_Percentage.Text = "Percentage"
        Me.Chk_Cal_Percentage.UseVisualStyleBackColor = True
        '
        'Chk_Count_Percentage
        '
        Me.Chk_Count_Percentage.AutoSize = True
        Me.Chk_Count_Percentage.Checked = True
        Me.Chk_Count_Percentage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Count_Percentage.Location = New System.Drawing.Point(136, 17)
        Me.Chk_Count_Percentage.Name = "Chk_Count_Percentage"
        Me.Chk_Count_Percentage.Size = New System.Drawing.Size(54, 17)
        Me.Chk_Count_Percentage.TabIndex = 45
        Me.Chk_Count_Percentage.Text = "Count"
        Me.Chk_Count_Percentage.UseVisualStyleBackColor = True
        Me.Chk_Count_Percentage.Visible = False
        '
        'Chk_AvgMaxMin
        '
        Me.Chk_AvgMaxMin.AutoSize = True
        Me.Chk_AvgMaxMin.Location = New System.Drawing.Point(31, 34)
        Me.Chk_AvgMaxMin.Name = "Chk_AvgMaxMin"
        Me.Chk_AvgMaxMin.Size = New System.Drawing.Size(104, 17)
        Me.Chk_AvgMaxMin.TabIndex = 10
        Me.Chk_AvgMaxMin.Text = "Avg/ Min./ Max."
        Me.Chk_AvgMaxMin.UseVisualStyleBackColor = True
        '
        'Chk_DisplayFlds
        '
        Me.Chk_DisplayFlds.AutoSize = True
        Me.Chk_DisplayFlds.Location = New System.Drawing.Point(207, 34)
        Me.Chk_DisplayFlds.Name = "Chk_DisplayFlds"
        Me.Chk_DisplayFlds.Size = New System.Drawing.Size(90, 17)
        Me.Chk_DisplayFlds.TabIndex = 48
        Me.Chk_DisplayFlds.Text = "Display Fields"
        Me.Chk_DisplayFlds.UseVisualStyleBackColor = True
        '
        'Chk_IndexSheet
        '
        Me.Chk_IndexSheet.AutoSize = True
        Me.Chk_IndexSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_IndexSheet.Location = New System.Drawing.Point(207, 51)
        Me.Chk_IndexSheet.Name = "Chk_IndexSheet"
        Me.Chk_IndexSheet.Size = New System.Drawing.Size(83, 17)
        Me.Chk_IndexSheet.TabIndex = 32
        Me.Chk_IndexSheet.Text = "Index Sheet"
        Me.Chk_IndexSheet.UseVisualStyleBackColor = True
        Me.Chk_IndexSheet.Visible = False
        '
        'Chk_DetailedResult
        '
        Me.Chk_DetailedResult.AutoSize = True
        Me.Chk_DetailedResult.Enabled = False
        Me.Chk_DetailedResult.Location = New System.Drawing.Point(207, 17)
        Me.Chk_DetailedResult.Name = "Chk_DetailedResult"
        Me.Chk_DetailedResult.Size = New System.Drawing.Size(108, 17)
        Me.Chk_DetailedResult.TabIndex = 47
        Me.Chk_DetailedResult.Text = "Classify && Classify"
        Me.Chk_DetailedResult.UseVisualStyleBackColor = True
        '
        'Grp_SummarizedOn
        '
        Me.Grp_SummarizedOn.Controls.Add(Me.lvSelFlds)
        Me.Grp_SummarizedOn.Controls.Add(Me.ChkSelectAll)
        Me.Grp_SummarizedOn.Controls.Add(Me.grp_DisplayOptions)
        Me.Grp_SummarizedOn.Controls.Add(Me.Grp_NumFieldSort)
        Me.Grp_SummarizedOn.Location = New System.Drawing.Point(53, 149)
        Me.Grp_SummarizedOn.Name = "Grp_SummarizedOn"
        Me.Grp_SummarizedOn.Size = New System.Drawing.Size(355, 120)
        Me.Grp_SummarizedOn.TabIndex = 49
        Me.Grp_SummarizedOn.TabStop = False
        Me.Grp_SummarizedOn.Text = "Summarize On"
        '
        'grp_DisplayOptions
        '
        Me.grp_DisplayOptions.Controls.Add(Me.Rb_Ascending)
        Me.grp_DisplayOptions.Controls.Add(Me.Rb_Descending)
        Me.grp_DisplayOptions.Location = New System.Drawing.Point(31, 84)
        Me.grp_DisplayOptions.Name = "grp_DisplayOptions"
        Me.grp_DisplayOptions.Size = New System.Drawing.Size(179, 31)
        Me.grp_DisplayOptions.TabIndex = 22
        Me.grp_DisplayOptions.TabStop = False
        '
        'Rb_Ascending
        '
        Me.Rb_Ascending.AutoSize = True
        Me.Rb_Ascending.Checked = True
        Me.Rb_Ascending.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_Ascending.Location = New System.Drawing.Point(9, 9)
        Me.Rb_Ascending.Name = "Rb_Ascending"
        Me.Rb_Ascending.Size = New System.Drawing.Size(75, 17)
        Me.Rb_Ascending.TabIndex = 20
        Me.Rb_Ascending.TabStop = True
        Me.Rb_Ascending.Text = "Ascending"
        Me.Rb_Ascending.UseVisualStyleBackColor = True
        '
        'Rb_Descending
        '
        Me.Rb_Descending.AutoSize = True
        Me.Rb_Descending.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_Descending.Location = New System.Drawing.Point(88, 8)
        Me.Rb_Descending.Name = "Rb_Descending"
        Me.Rb_Descending.Size = New System.Drawing.Size(82, 17)
        Me.Rb_Descending.TabIndex = 21
        Me.Rb_Descending.Text = "Descending"
        Me.Rb_Descending.UseVisualStyleBackColor = True
        '
        'Grp_NumFieldSort
        '
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColAsc)
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColDesc)
        Me.Grp_NumFieldSort.Location = New System.Drawing.Point(31, 84)
        Me.Grp_NumFieldSort.Name = "Grp_NumFieldSort"
        Me.Grp_NumFieldSort.Size = New System.Drawing.Size(179, 31)
        Me.Grp_NumFieldSort.TabIndex = 44
        Me.Grp_NumFieldSort.TabStop = False
        Me.Grp_NumFieldSort.Visible = False
        '
        'rb_TrColAsc
        '
        Me.rb_TrColAsc.AutoSize = True
        Me.rb_TrColAsc.Location = New System.Drawing.Point(9, 8)
        Me.rb_TrColAsc.Name = "rb_TrColAsc"
        Me.rb_TrColAsc.Size = New System.Drawing.Size(75, 17)
        Me.rb_TrColAsc.TabIndex = 9
        Me.rb_TrColAsc.Text = "Ascending"
        Me.rb_TrColAsc.UseVisualStyleBackColor = True
        '
        'rb_TrColDesc
        '
        Me.rb_TrColDesc.AutoSize = True
        Me.rb_TrColDesc.Checked = True
        Me.rb_TrColDesc.Location = New System.Drawing.Point(88, 8)
        Me.rb_TrColDesc.Name = "rb_TrColDesc"
        Me.rb_TrColDesc.Size = New System.Drawing.Size(82, 17)
        Me.rb_TrColDesc.TabIndex = 10
        Me.rb_TrColDesc.TabStop = True
        Me.rb_TrColDesc.Text = "Descending"
        Me.rb_TrColDesc.UseVisualStyleBackColor = True
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(53, 367)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(355, 40)
        Me.Grp_ResultOption.TabIndex = 46
        Me.Grp_ResultOption.TabStop = False
        Me.Grp_ResultOption.Text = "Result Options"
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(173, 17)
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(82, 17)
        Me.Rb_ExcelSheet.TabIndex = 1
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.AutoSize = True
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.Location = New System.Drawing.Point(40, 17)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'cboAnalysisClassifyClassification2
        '
        Me.cboAnalysisClassifyClassification2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnalysisClassifyClassification2.FormattingEnabled = True
        Me.cboAnalysisClassifyClassification2.Location = New System.Drawing.Point(6, 252)
        Me.cboAnalysisClassifyClassification2.Name = "cboAnalysisClassifyClassification2"
        Me.cboAnalysisClassifyClassification2.Size = New System.Drawing.Size(25, 21)
        Me.cboAnalysisClassifyClassification2.TabIndex = 1
        Me.cboAnalysisClassifyClassification2.Visible = False
        '
        'GrpBoxAnalysisClassifyFileDummy
        '
        Me.GrpBoxAnalysisClassifyFileDummy.Controls.Add(Me.Chk_ClassifyPercentange)
        Me.GrpBoxAnalysisClassifyFileDummy.Controls.Add(Me.Chk_ClassifyCount)
        Me.GrpBoxAnalysisClassifyFileDummy.Controls.Add(Me.Chk_SelectAllFld)
        Me.GrpBoxAnalysisClassifyFileDummy.Controls.Add(Me.cboAnalysisClassifyClassification)
        Me.GrpBoxAnalysisClassifyFileDummy.Controls.Add(Me.Grp_PriFieldSort)
        Me.GrpBoxAnalysisClassifyFileDummy.Location = New System.Drawing.Point(53, 11)
        Me.GrpBoxAnalysisClassifyFileDummy.Name = "GrpBoxAnalysisClassifyFileDummy"
        Me.GrpBoxAnalysisClassifyFileDummy.Size = New System.Drawing.Size(355, 135)
        Me.GrpBoxAnalysisClassifyFileDummy.TabIndex = 0
        Me.GrpBoxAnalysisClassifyFileDummy.TabStop = False
        Me.GrpBoxAnalysisClassifyFileDummy.Text = "Select Classify Field"
        '
        'Chk_ClassifyPercentange
        '
        Me.Chk_ClassifyPercentange.AutoSize = True
        Me.Chk_ClassifyPercentange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_ClassifyPercentange.Location = New System.Drawing.Point(93, 86)
        Me.Chk_ClassifyPercentange.Name = "Chk_ClassifyPercentange"
        Me.Chk_ClassifyPercentange.Size = New System.Drawing.Size(81, 17)
        Me.Chk_ClassifyPercentange.TabIndex = 50
        Me.Chk_ClassifyPercentange.Text = "Percentage"
        Me.Chk_ClassifyPercentange.UseVisualStyleBackColor = True
        '
        'Chk_ClassifyCount
        '
        Me.Chk_ClassifyCount.AutoSize = True
        Me.Chk_ClassifyCount.Checked = True
        Me.Chk_ClassifyCount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ClassifyCount.Location = New System.Drawing.Point(31, 86)
        Me.Chk_ClassifyCount.Name = "Chk_ClassifyCount"
        Me.Chk_ClassifyCount.Size = New System.Drawing.Size(54, 17)
        Me.Chk_ClassifyCount.TabIndex = 46
        Me.Chk_ClassifyCount.Text = "Count"
        Me.Chk_ClassifyCount.UseVisualStyleBackColor = True
        '
        'Chk_SelectAllFld
        '
        Me.Chk_SelectAllFld.AutoSize = True
        Me.Chk_SelectAllFld.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_SelectAllFld.Location = New System.Drawing.Point(250, 87)
        Me.Chk_SelectAllFld.Name = "Chk_SelectAllFld"
        Me.Chk_SelectAllFld.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAllFld.TabIndex = 23
        Me.Chk_SelectAllFld.Text = "Select &All"
        Me.Chk_SelectAllFld.UseVisualStyleBackColor = True
        '
        'cboAnalysisClassifyClassification
        '
        Me.cboAnalysisClassifyClassification.CheckOnClick = True
        Me.cboAnalysisClassifyClassification.FormattingEnabled = True
        Me.cboAnalysisClassifyClassification.Location = New System.Drawing.Point(31, 17)
        Me.cboAnalysisClassifyClassification.Name = "cboAnalysisClassifyClassification"
        Me.cboAnalysisClassifyClassification.Size = New System.Drawing.Size(289, 64)
        Me.cboAnalysisClassifyClassification.TabIndex = 2
        '
        'Grp_PriFieldSort
        '
        Me.Grp_PriFieldSort.Controls.Add(Me.rb_PriDescending)
        Me.Grp_PriFieldSort.Controls.Add(Me.rb_PriAscending)
        Me.Grp_PriFieldSort.Location = New System.Drawing.Point(31, 98)
        Me.Grp_PriFieldSort.Name = "Grp_PriFieldSort"
        Me.Grp_PriFieldSort.Size = New System.Drawing.Size(179, 31)
        Me.Grp_PriFieldSort.TabIndex = 43
        Me.Grp_PriFieldSort.TabStop = False
        Me.Grp_PriFieldSort.Visible = False
        '
        'rb_PriDescending
        '
        Me.rb_PriDescending.AutoSize = True
        Me.rb_PriDescending.Location = New System.Drawing.Point(88, 10)
        Me.rb_PriDescending.Name = "rb_PriDescending"
        Me.rb_PriDescending.Size = New System.Drawing.Size(82, 17)
        Me.rb_PriDescending.TabIndex = 12
        Me.rb_PriDescending.Text = "Descending"
        Me.rb_PriDescending.UseVisualStyleBackColor = True
        '
        'rb_PriAscending
        '
        Me.rb_PriAscending.AutoSize = True
        Me.rb_PriAscending.Checked = True
        Me.rb_PriAscending.Location = New System.Drawing.Point(7, 10)
        Me.rb_PriAscending.Name = "rb_PriAscending"
        Me.rb_PriAscending.Size = New System.Drawing.Size(75, 17)
        Me.rb_PriAscending.TabIndex = 11
        Me.rb_PriAscending.TabStop = True
        Me.rb_PriAscending.Text = "Ascending"
        Me.rb_PriAscending.UseVisualStyleBackColor = True
        '
        'grpBy
        '
        Me.grpBy.BackColor = System.Drawing.SystemColors.Window
        Me.grpBy.Controls.Add(Me.GrpBoxGroupOn)
        Me.grpBy.Location = New System.Drawing.Point(4, 27)
        Me.grpBy.Name = "grpBy"
        Me.grpBy.Size = New System.Drawing.Size(445, 418)
        Me.grpBy.TabIndex = 2
        Me.grpBy.Text = "Group By"
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(445, 418)
        Me.GrpBoxGroupOn.TabIndex = 2
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(15, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Selected Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(18, 44)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(341, 214)
        Me.lstGrpSelFlds.TabIndex = 37
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Btn_Add)
        Me.TabPage3.Controls.Add(Me.Txt_SelectedComputeCond)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.Cbo_ComputeCond)
        Me.TabPage3.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.TabPage3.Controls.Add(Me.Btn_Difference)
        Me.TabPage3.Controls.Add(Me.Lbl_Sec_TotFld)
        Me.TabPage3.Controls.Add(Me.Lbl_PriTotFld)
        Me.TabPage3.Controls.Add(Me.ListBox2)
        Me.TabPage3.Controls.Add(Me.ListBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(445, 418)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "Compute"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.Rb_ComputeFromResult)
        Me.GroupBox7.Controls.Add(Me.Rb_ComputeDefault)
        Me.GroupBox7.Location = New System.Drawing.Point(16, 9)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox7.Size = New System.Drawing.Size(416, 41)
        Me.GroupBox7.TabIndex = 83
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Compute Condition :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(42, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(47, 13)
        Me.Label19.TabIndex = 37
        Me.Label19.Text = "STEP 1:"
        '
        'Rb_ComputeFromResult
        '
        Me.Rb_ComputeFromResult.AutoSize = True
        Me.Rb_ComputeFromResult.Location = New System.Drawing.Point(243, 17)
        Me.Rb_ComputeFromResult.Name = "Rb_ComputeFromResult"
        Me.Rb_ComputeFromResult.Size = New System.Drawing.Size(86, 17)
        Me.Rb_ComputeFromResult.TabIndex = 3
        Me.Rb_ComputeFromResult.TabStop = True
        Me.Rb_ComputeFromResult.Text = "From Results"
        Me.Rb_ComputeFromResult.UseVisualStyleBackColor = True
        '
        'Rb_ComputeDefault
        '
        Me.Rb_ComputeDefault.AutoSize = True
        Me.Rb_ComputeDefault.Checked = True
        Me.Rb_ComputeDefault.Location = New System.Drawing.Point(106, 17)
        Me.Rb_ComputeDefault.Name = "Rb_ComputeDefault"
        Me.Rb_ComputeDefault.Size = New System.Drawing.Size(59, 17)
        Me.Rb_ComputeDefault.TabIndex = 2
        Me.Rb_ComputeDefault.TabStop = True
        Me.Rb_ComputeDefault.Text = "Default"
        Me.Rb_ComputeDefault.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(314, 285)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "STEP 5:"
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(364, 283)
        Me.Btn_Add.Margin = New System.Windows.Forms.Padding(2)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(68, 20)
        Me.Btn_Add.TabIndex = 80
        Me.Btn_Add.Text = "Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'Txt_SelectedComputeCond
        '
        Me.Txt_SelectedComputeCond.Location = New System.Drawing.Point(16, 246)
        Me.Txt_SelectedComputeCond.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_SelectedComputeCond.Multiline = True
        Me.Txt_SelectedComputeCond.Name = "Txt_SelectedComputeCond"
        Me.Txt_SelectedComputeCond.Size = New System.Drawing.Size(417, 33)
        Me.Txt_SelectedComputeCond.TabIndex = 81
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(259, 57)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "STEP 4:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(16, 57)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 36
        Me.Label14.Text = "STEP 2:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(200, 127)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "STEP 3: "
        '
        'Cbo_ComputeCond
        '
        Me.Cbo_ComputeCond.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ComputeCond.FormattingEnabled = True
        Me.Cbo_ComputeCond.Location = New System.Drawing.Point(192, 145)
        Me.Cbo_ComputeCond.Name = "Cbo_ComputeCond"
        Me.Cbo_ComputeCond.Size = New System.Drawing.Size(66, 21)
        Me.Cbo_ComputeCond.TabIndex = 26
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstDifferenceFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(18, 310)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(415, 103)
        Me.GrpBoxSelectMatchingFields.TabIndex = 25
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Selected Computed Field(s):"
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(12, 73)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(73, 22)
        Me.btnRemove.TabIndex = 25
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstDifferenceFlds
        '
        Me.lstDifferenceFlds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDifferenceFlds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstDifferenceFlds.FormattingEnabled = True
        Me.lstDifferenceFlds.Location = New System.Drawing.Point(12, 24)
        Me.lstDifferenceFlds.Name = "lstDifferenceFlds"
        Me.lstDifferenceFlds.Size = New System.Drawing.Size(397, 43)
        Me.lstDifferenceFlds.TabIndex = 1
        '
        'Btn_Difference
        '
        Me.Btn_Difference.Location = New System.Drawing.Point(192, 171)
        Me.Btn_Difference.Name = "Btn_Difference"
        Me.Btn_Difference.Size = New System.Drawing.Size(66, 30)
        Me.Btn_Difference.TabIndex = 24
        Me.Btn_Difference.Text = "Difference"
        Me.Btn_Difference.UseVisualStyleBackColor = True
        Me.Btn_Difference.Visible = False
        '
        'Lbl_Sec_TotFld
        '
        Me.Lbl_Sec_TotFld.AutoSize = True
        Me.Lbl_Sec_TotFld.Location = New System.Drawing.Point(313, 57)
        Me.Lbl_Sec_TotFld.Name = "Lbl_Sec_TotFld"
        Me.Lbl_Sec_TotFld.Size = New System.Drawing.Size(115, 13)
        Me.Lbl_Sec_TotFld.TabIndex = 23
        Me.Lbl_Sec_TotFld.Text = "Select field to compute"
        '
        'Lbl_PriTotFld
        '
        Me.Lbl_PriTotFld.AutoSize = True
        Me.Lbl_PriTotFld.Location = New System.Drawing.Point(68, 57)
        Me.Lbl_PriTotFld.Name = "Lbl_PriTotFld"
        Me.Lbl_PriTotFld.Size = New System.Drawing.Size(115, 13)
        Me.Lbl_PriTotFld.TabIndex = 22
        Me.Lbl_PriTotFld.Text = "Select field to compute"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(261, 76)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(172, 160)
        Me.ListBox2.TabIndex = 21
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(16, 76)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(173, 160)
        Me.ListBox1.TabIndex = 20
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(445, 418)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Compare"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.Rb_Comp_FromResults)
        Me.GroupBox6.Controls.Add(Me.Rb_Comp_Default)
        Me.GroupBox6.Location = New System.Drawing.Point(18, 15)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(415, 53)
        Me.GroupBox6.TabIndex = 17
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Compare Condition :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(8, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "STEP 1:"
        '
        'Rb_Comp_FromResults
        '
        Me.Rb_Comp_FromResults.AutoSize = True
        Me.Rb_Comp_FromResults.Location = New System.Drawing.Point(225, 22)
        Me.Rb_Comp_FromResults.Name = "Rb_Comp_FromResults"
        Me.Rb_Comp_FromResults.Size = New System.Drawing.Size(86, 17)
        Me.Rb_Comp_FromResults.TabIndex = 1
        Me.Rb_Comp_FromResults.TabStop = True
        Me.Rb_Comp_FromResults.Text = "From Results"
        Me.Rb_Comp_FromResults.UseVisualStyleBackColor = True
        '
        'Rb_Comp_Default
        '
        Me.Rb_Comp_Default.AutoSize = True
        Me.Rb_Comp_Default.Checked = True
        Me.Rb_Comp_Default.Location = New System.Drawing.Point(104, 22)
        Me.Rb_Comp_Default.Name = "Rb_Comp_Default"
        Me.Rb_Comp_Default.Size = New System.Drawing.Size(59, 17)
        Me.Rb_Comp_Default.TabIndex = 0
        Me.Rb_Comp_Default.TabStop = True
        Me.Rb_Comp_Default.Text = "Default"
        Me.Rb_Comp_Default.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Chk_Between)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Rb_Enter)
        Me.GroupBox5.Controls.Add(Me.Rb_Select)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.btnNumRemove)
        Me.GroupBox5.Controls.Add(Me.CboInteger)
        Me.GroupBox5.Controls.Add(Me.lstAuthNumPriFlds)
        Me.GroupBox5.Controls.Add(Me.lstAuthMatchingNumFlds)
        Me.GroupBox5.Controls.Add(Me.Grp_FrmEntered)
        Me.GroupBox5.Controls.Add(Me.Grp_Default)
        Me.GroupBox5.Location = New System.Drawing.Point(18, 78)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(415, 329)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select Condition for Compare :"
        '
        'Chk_Between
        '
        Me.Chk_Between.AutoSize = True
        Me.Chk_Between.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Between.Location = New System.Drawing.Point(173, 75)
        Me.Chk_Between.Name = "Chk_Between"
        Me.Chk_Between.Size = New System.Drawing.Size(68, 17)
        Me.Chk_Between.TabIndex = 94
        Me.Chk_Between.Text = "Between"
        Me.Chk_Between.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(160, 13)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(81, 13)
        Me.Label18.TabIndex = 85
        Me.Label18.Text = "Compare From :"
        '
        'Rb_Enter
        '
        Me.Rb_Enter.AutoSize = True
        Me.Rb_Enter.Location = New System.Drawing.Point(321, 12)
        Me.Rb_Enter.Margin = New System.Windows.Forms.Padding(2)
        Me.Rb_Enter.Name = "Rb_Enter"
        Me.Rb_Enter.Size = New System.Drawing.Size(92, 17)
        Me.Rb_Enter.TabIndex = 84
        Me.Rb_Enter.Text = "Entered Value"
        Me.Rb_Enter.UseVisualStyleBackColor = True
        '
        'Rb_Select
        '
        Me.Rb_Select.AutoSize = True
        Me.Rb_Select.Checked = True
        Me.Rb_Select.Location = New System.Drawing.Point(246, 12)
        Me.Rb_Select.Margin = New System.Windows.Forms.Padding(2)
        Me.Rb_Select.Name = "Rb_Select"
        Me.Rb_Select.Size = New System.Drawing.Size(69, 17)
        Me.Rb_Select.TabIndex = 83
        Me.Rb_Select.TabStop = True
        Me.Rb_Select.Text = "Selection"
        Me.Rb_Select.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(173, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "STEP 4:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(280, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "STEP 3:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(46, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "STEP 2:"
        '
        'btnNumRemove
        '
        Me.btnNumRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNumRemove.Location = New System.Drawing.Point(7, 299)
        Me.btnNumRemove.Name = "btnNumRemove"
        Me.btnNumRemove.Size = New System.Drawing.Size(66, 22)
        Me.btnNumRemove.TabIndex = 2
        Me.btnNumRemove.Text = "Remove"
        Me.btnNumRemove.UseVisualStyleBackColor = True
        '
        'CboInteger
        '
        Me.CboInteger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboInteger.FormattingEnabled = True
        Me.CboInteger.Items.AddRange(New Object() {"=", "<", ">", "<=", ">=", "<>"})
        Me.CboInteger.Location = New System.Drawing.Point(173, 128)
        Me.CboInteger.Name = "CboInteger"
        Me.CboInteger.Size = New System.Drawing.Size(70, 21)
        Me.CboInteger.TabIndex = 10
        '
        'lstAuthNumPriFlds
        '
        Me.lstAuthNumPriFlds.FormattingEnabled = True
        Me.lstAuthNumPriFlds.Location = New System.Drawing.Point(7, 59)
        Me.lstAuthNumPriFlds.Name = "lstAuthNumPriFlds"
        Me.lstAuthNumPriFlds.Size = New System.Drawing.Size(160, 160)
        Me.lstAuthNumPriFlds.TabIndex = 18
        '
        'lstAuthMatchingNumFlds
        '
        Me.lstAuthMatchingNumFlds.FormattingEnabled = True
        Me.lstAuthMatchingNumFlds.Location = New System.Drawing.Point(8, 238)
        Me.lstAuthMatchingNumFlds.Name = "lstAuthMatchingNumFlds"
        Me.lstAuthMatchingNumFlds.Size = New System.Drawing.Size(401, 56)
        Me.lstAuthMatchingNumFlds.TabIndex = 1
        '
        'Grp_FrmEntered
        '
        Me.Grp_FrmEntered.Controls.Add(Me.Lbl_From)
        Me.Grp_FrmEntered.Controls.Add(Me.Lbl_To)
        Me.Grp_FrmEntered.Controls.Add(Me.Txt_EnteredTo)
        Me.Grp_FrmEntered.Controls.Add(Me.Txt_Entered)
        Me.Grp_FrmEntered.Location = New System.Drawing.Point(246, 57)
        Me.Grp_FrmEntered.Margin = New System.Windows.Forms.Padding(2)
        Me.Grp_FrmEntered.Name = "Grp_FrmEntered"
        Me.Grp_FrmEntered.Padding = New System.Windows.Forms.Padding(2)
        Me.Grp_FrmEntered.Size = New System.Drawing.Size(162, 176)
        Me.Grp_FrmEntered.TabIndex = 87
        Me.Grp_FrmEntered.TabStop = False
        '
        'Lbl_From
        '
        Me.Lbl_From.AutoSize = True
        Me.Lbl_From.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_From.Location = New System.Drawing.Point(4, 36)
        Me.Lbl_From.Name = "Lbl_From"
        Me.Lbl_From.Size = New System.Drawing.Size(36, 13)
        Me.Lbl_From.TabIndex = 9
        Me.Lbl_From.Text = "From :"
        Me.Lbl_From.Visible = False
        '
        'Lbl_To
        '
        Me.Lbl_To.AutoSize = True
        Me.Lbl_To.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_To.Location = New System.Drawing.Point(4, 96)
        Me.Lbl_To.Name = "Lbl_To"
        Me.Lbl_To.Size = New System.Drawing.Size(26, 13)
        Me.Lbl_To.TabIndex = 8
        Me.Lbl_To.Text = "To :"
        Me.Lbl_To.Visible = False
        '
        'Txt_EnteredTo
        '
        Me.Txt_EnteredTo.Location = New System.Drawing.Point(4, 115)
        Me.Txt_EnteredTo.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_EnteredTo.Multiline = True
        Me.Txt_EnteredTo.Name = "Txt_EnteredTo"
        Me.Txt_EnteredTo.Size = New System.Drawing.Size(154, 20)
        Me.Txt_EnteredTo.TabIndex = 7
        Me.Txt_EnteredTo.Visible = False
        '
        'Txt_Entered
        '
        Me.Txt_Entered.Location = New System.Drawing.Point(4, 57)
        Me.Txt_Entered.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_Entered.Multiline = True
        Me.Txt_Entered.Name = "Txt_Entered"
        Me.Txt_Entered.Size = New System.Drawing.Size(154, 20)
        Me.Txt_Entered.TabIndex = 0
        '
        'Grp_Default
        '
        Me.Grp_Default.Controls.Add(Me.lstAuthSecNumFlds)
        Me.Grp_Default.Location = New System.Drawing.Point(246, 47)
        Me.Grp_Default.Margin = New System.Windows.Forms.Padding(2)
        Me.Grp_Default.Name = "Grp_Default"
        Me.Grp_Default.Padding = New System.Windows.Forms.Padding(2)
        Me.Grp_Default.Size = New System.Drawing.Size(162, 185)
        Me.Grp_Default.TabIndex = 86
        Me.Grp_Default.TabStop = False
        '
        'lstAuthSecNumFlds
        '
        Me.lstAuthSecNumFlds.FormattingEnabled = True
        Me.lstAuthSecNumFlds.Location = New System.Drawing.Point(2, 12)
        Me.lstAuthSecNumFlds.Name = "lstAuthSecNumFlds"
        Me.lstAuthSecNumFlds.Size = New System.Drawing.Size(160, 160)
        Me.lstAuthSecNumFlds.TabIndex = 19
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Grp_SelPos)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.grp_Selworksheet)
        Me.TabPage2.Controls.Add(Me.Chk_SelectAll)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.Grp_TrendCondition)
        Me.TabPage2.Controls.Add(Me.Grp_Sparklines)
        Me.TabPage2.Controls.Add(Me.Grp_ChartOptions)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(445, 418)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Options"
        '
        'Grp_SelPos
        '
        Me.Grp_SelPos.Controls.Add(Me.rb_BelowData)
        Me.Grp_SelPos.Controls.Add(Me.rb_RightofData)
        Me.Grp_SelPos.Location = New System.Drawing.Point(15, 318)
        Me.Grp_SelPos.Name = "Grp_SelPos"
        Me.Grp_SelPos.Size = New System.Drawing.Size(417, 45)
        Me.Grp_SelPos.TabIndex = 92
        Me.Grp_SelPos.TabStop = False
        Me.Grp_SelPos.Text = "Chart Position :"
        Me.Grp_SelPos.Visible = False
        '
        'rb_BelowData
        '
        Me.rb_BelowData.AutoSize = True
        Me.rb_BelowData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_BelowData.Location = New System.Drawing.Point(229, 16)
        Me.rb_BelowData.Name = "rb_BelowData"
        Me.rb_BelowData.Size = New System.Drawing.Size(80, 17)
        Me.rb_BelowData.TabIndex = 1
        Me.rb_BelowData.Text = "Below Data"
        Me.rb_BelowData.UseVisualStyleBackColor = True
        '
        'rb_RightofData
        '
        Me.rb_RightofData.AutoSize = True
        Me.rb_RightofData.Checked = True
        Me.rb_RightofData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_RightofData.Location = New System.Drawing.Point(126, 16)
        Me.rb_RightofData.Name = "rb_RightofData"
        Me.rb_RightofData.Size = New System.Drawing.Size(88, 17)
        Me.rb_RightofData.TabIndex = 0
        Me.rb_RightofData.TabStop = True
        Me.rb_RightofData.Text = "Right of Data"
        Me.rb_RightofData.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rb_SparkLine)
        Me.GroupBox2.Controls.Add(Me.rb_Chart)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 178)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(314, 32)
        Me.GroupBox2.TabIndex = 96
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Options :"
        '
        'rb_SparkLine
        '
        Me.rb_SparkLine.AutoSize = True
        Me.rb_SparkLine.Checked = True
        Me.rb_SparkLine.Location = New System.Drawing.Point(126, 10)
        Me.rb_SparkLine.Name = "rb_SparkLine"
        Me.rb_SparkLine.Size = New System.Drawing.Size(74, 17)
        Me.rb_SparkLine.TabIndex = 43
        Me.rb_SparkLine.TabStop = True
        Me.rb_SparkLine.Text = "Sparklines"
        Me.rb_SparkLine.UseVisualStyleBackColor = True
        '
        'rb_Chart
        '
        Me.rb_Chart.AutoSize = True
        Me.rb_Chart.Location = New System.Drawing.Point(229, 10)
        Me.rb_Chart.Name = "rb_Chart"
        Me.rb_Chart.Size = New System.Drawing.Size(50, 17)
        Me.rb_Chart.TabIndex = 44
        Me.rb_Chart.Text = "Chart"
        Me.rb_Chart.UseVisualStyleBackColor = True
        '
        'grp_Selworksheet
        '
        Me.grp_Selworksheet.Controls.Add(Me.rb_newsheet)
        Me.grp_Selworksheet.Controls.Add(Me.rb_Activesheet)
        Me.grp_Selworksheet.Location = New System.Drawing.Point(15, 268)
        Me.grp_Selworksheet.Name = "grp_Selworksheet"
        Me.grp_Selworksheet.Size = New System.Drawing.Size(417, 44)
        Me.grp_Selworksheet.TabIndex = 91
        Me.grp_Selworksheet.TabStop = False
        Me.grp_Selworksheet.Text = "Select Worksheet :"
        Me.grp_Selworksheet.Visible = False
        '
        'rb_newsheet
        '
        Me.rb_newsheet.AutoSize = True
        Me.rb_newsheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_newsheet.Location = New System.Drawing.Point(229, 17)
        Me.rb_newsheet.Name = "rb_newsheet"
        Me.rb_newsheet.Size = New System.Drawing.Size(78, 17)
        Me.rb_newsheet.TabIndex = 1
        Me.rb_newsheet.Text = "New Sheet"
        Me.rb_newsheet.UseVisualStyleBackColor = True
        '
        'rb_Activesheet
        '
        Me.rb_Activesheet.AutoSize = True
        Me.rb_Activesheet.Checked = True
        Me.rb_Activesheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_Activesheet.Location = New System.Drawing.Point(126, 17)
        Me.rb_Activesheet.Name = "rb_Activesheet"
        Me.rb_Activesheet.Size = New System.Drawing.Size(86, 17)
        Me.rb_Activesheet.TabIndex = 0
        Me.rb_Activesheet.TabStop = True
        Me.rb_Activesheet.Text = "Active Sheet"
        Me.rb_Activesheet.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_SelectAll.Location = New System.Drawing.Point(361, 177)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 94
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Chk_MVF)
        Me.GroupBox4.Controls.Add(Me.Chk_Maximum)
        Me.GroupBox4.Controls.Add(Me.Chk_Minimum)
        Me.GroupBox4.Controls.Add(Me.Chk_Average)
        Me.GroupBox4.Controls.Add(Me.Chk_Sum)
        Me.GroupBox4.Controls.Add(Me.Chk_Count)
        Me.GroupBox4.Location = New System.Drawing.Point(15, 123)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(418, 48)
        Me.GroupBox4.TabIndex = 93
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Statistics :"
        '
        'Chk_MVF
        '
        Me.Chk_MVF.AutoSize = True
        Me.Chk_MVF.Location = New System.Drawing.Point(364, 19)
        Me.Chk_MVF.Name = "Chk_MVF"
        Me.Chk_MVF.Size = New System.Drawing.Size(48, 17)
        Me.Chk_MVF.TabIndex = 6
        Me.Chk_MVF.Text = "MVF"
        Me.Chk_MVF.UseVisualStyleBackColor = True
        '
        'Chk_Maximum
        '
        Me.Chk_Maximum.AutoSize = True
        Me.Chk_Maximum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Maximum.Location = New System.Drawing.Point(308, 19)
        Me.Chk_Maximum.Name = "Chk_Maximum"
        Me.Chk_Maximum.Size = New System.Drawing.Size(49, 17)
        Me.Chk_Maximum.TabIndex = 4
        Me.Chk_Maximum.Text = "Max."
        Me.Chk_Maximum.UseVisualStyleBackColor = True
        '
        'Chk_Minimum
        '
        Me.Chk_Minimum.AutoSize = True
        Me.Chk_Minimum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Minimum.Location = New System.Drawing.Point(243, 19)
        Me.Chk_Minimum.Name = "Chk_Minimum"
        Me.Chk_Minimum.Size = New System.Drawing.Size(46, 17)
        Me.Chk_Minimum.TabIndex = 3
        Me.Chk_Minimum.Text = "Min."
        Me.Chk_Minimum.UseVisualStyleBackColor = True
        '
        'Chk_Average
        '
        Me.Chk_Average.AutoSize = True
        Me.Chk_Average.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Average.Location = New System.Drawing.Point(162, 19)
        Me.Chk_Average.Name = "Chk_Average"
        Me.Chk_Average.Size = New System.Drawing.Size(66, 17)
        Me.Chk_Average.TabIndex = 2
        Me.Chk_Average.Text = "Average"
        Me.Chk_Average.UseVisualStyleBackColor = True
        '
        'Chk_Sum
        '
        Me.Chk_Sum.AutoSize = True
        Me.Chk_Sum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Sum.Location = New System.Drawing.Point(100, 19)
        Me.Chk_Sum.Name = "Chk_Sum"
        Me.Chk_Sum.Size = New System.Drawing.Size(47, 17)
        Me.Chk_Sum.TabIndex = 1
        Me.Chk_Sum.Text = "Sum"
        Me.Chk_Sum.UseVisualStyleBackColor = True
        '
        'Chk_Count
        '
        Me.Chk_Count.AutoSize = True
        Me.Chk_Count.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Count.Location = New System.Drawing.Point(32, 19)
        Me.Chk_Count.Name = "Chk_Count"
        Me.Chk_Count.Size = New System.Drawing.Size(54, 17)
        Me.Chk_Count.TabIndex = 0
        Me.Chk_Count.Text = "Count"
        Me.Chk_Count.UseVisualStyleBackColor = True
        '
        'Grp_TrendCondition
        '
        Me.Grp_TrendCondition.Controls.Add(Me.Chk_Variances)
        Me.Grp_TrendCondition.Controls.Add(Me.Chk_Count_Occurrence)
        Me.Grp_TrendCondition.Controls.Add(Me.txt_Resultcondition)
        Me.Grp_TrendCondition.Controls.Add(Me.GroupBox3)
        Me.Grp_TrendCondition.Controls.Add(Me.txt_TrConditionVal)
        Me.Grp_TrendCondition.Location = New System.Drawing.Point(15, 13)
        Me.Grp_TrendCondition.Name = "Grp_TrendCondition"
        Me.Grp_TrendCondition.Size = New System.Drawing.Size(418, 104)
        Me.Grp_TrendCondition.TabIndex = 9
        Me.Grp_TrendCondition.TabStop = False
        Me.Grp_TrendCondition.Text = "Result Conditions/Options : "
        Me.Grp_TrendCondition.Visible = False
        '
        'Chk_Variances
        '
        Me.Chk_Variances.AutoSize = True
        Me.Chk_Variances.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Variances.Location = New System.Drawing.Point(17, 70)
        Me.Chk_Variances.Name = "Chk_Variances"
        Me.Chk_Variances.Size = New System.Drawing.Size(135, 17)
        Me.Chk_Variances.TabIndex = 55
        Me.Chk_Variances.Text = "Values (Variance %) > :"
        Me.Chk_Variances.UseVisualStyleBackColor = True
        '
        'Chk_Count_Occurrence
        '
        Me.Chk_Count_Occurrence.AutoSize = True
        Me.Chk_Count_Occurrence.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Count_Occurrence.Location = New System.Drawing.Point(17, 33)
        Me.Chk_Count_Occurrence.Name = "Chk_Count_Occurrence"
        Me.Chk_Count_Occurrence.Size = New System.Drawing.Size(134, 17)
        Me.Chk_Count_Occurrence.TabIndex = 54
        Me.Chk_Count_Occurrence.Text = "Count (Occurrence) > :"
        Me.Chk_Count_Occurrence.UseVisualStyleBackColor = True
        '
        'txt_Resultcondition
        '
        Me.txt_Resultcondition.Location = New System.Drawing.Point(162, 69)
        Me.txt_Resultcondition.Name = "txt_Resultcondition"
        Me.txt_Resultcondition.Size = New System.Drawing.Size(50, 20)
        Me.txt_Resultcondition.TabIndex = 51
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cb_SummaryCol)
        Me.GroupBox3.Controls.Add(Me.rb_ResultsSummary)
        Me.GroupBox3.Controls.Add(Me.rb_ResultDetails)
        Me.GroupBox3.Location = New System.Drawing.Point(224, 27)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(186, 68)
        Me.GroupBox3.TabIndex = 49
        Me.GroupBox3.TabStop = False
        '
        'cb_SummaryCol
        '
        Me.cb_SummaryCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SummaryCol.FormattingEnabled = True
        Me.cb_SummaryCol.Location = New System.Drawing.Point(7, 38)
        Me.cb_SummaryCol.Name = "cb_SummaryCol"
        Me.cb_SummaryCol.Size = New System.Drawing.Size(165, 21)
        Me.cb_SummaryCol.TabIndex = 47
        Me.cb_SummaryCol.Visible = False
        '
        'rb_ResultsSummary
        '
        Me.rb_ResultsSummary.AutoSize = True
        Me.rb_ResultsSummary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_ResultsSummary.Location = New System.Drawing.Point(99, 11)
        Me.rb_ResultsSummary.Name = "rb_ResultsSummary"
        Me.rb_ResultsSummary.Size = New System.Drawing.Size(68, 17)
        Me.rb_ResultsSummary.TabIndex = 45
        Me.rb_ResultsSummary.Text = "Summary"
        Me.rb_ResultsSummary.UseVisualStyleBackColor = True
        '
        'rb_ResultDetails
        '
        Me.rb_ResultDetails.AutoSize = True
        Me.rb_ResultDetails.Checked = True
        Me.rb_ResultDetails.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_ResultDetails.Location = New System.Drawing.Point(19, 11)
        Me.rb_ResultDetails.Name = "rb_ResultDetails"
        Me.rb_ResultDetails.Size = New System.Drawing.Size(57, 17)
        Me.rb_ResultDetails.TabIndex = 46
        Me.rb_ResultDetails.TabStop = True
        Me.rb_ResultDetails.Text = "Details"
        Me.rb_ResultDetails.UseVisualStyleBackColor = True
        '
        'txt_TrConditionVal
        '
        Me.txt_TrConditionVal.Location = New System.Drawing.Point(162, 33)
        Me.txt_TrConditionVal.Name = "txt_TrConditionVal"
        Me.txt_TrConditionVal.Size = New System.Drawing.Size(50, 20)
        Me.txt_TrConditionVal.TabIndex = 1
        '
        'Grp_Sparklines
        '
        Me.Grp_Sparklines.Controls.Add(Me.rb_winLoss)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Column)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Lines)
        Me.Grp_Sparklines.Location = New System.Drawing.Point(14, 216)
        Me.Grp_Sparklines.Name = "Grp_Sparklines"
        Me.Grp_Sparklines.Size = New System.Drawing.Size(418, 46)
        Me.Grp_Sparklines.TabIndex = 80
        Me.Grp_Sparklines.TabStop = False
        Me.Grp_Sparklines.Text = "Select Type :"
        '
        'rb_winLoss
        '
        Me.rb_winLoss.AutoSize = True
        Me.rb_winLoss.Location = New System.Drawing.Point(256, 21)
        Me.rb_winLoss.Name = "rb_winLoss"
        Me.rb_winLoss.Size = New System.Drawing.Size(77, 17)
        Me.rb_winLoss.TabIndex = 2
        Me.rb_winLoss.TabStop = True
        Me.rb_winLoss.Text = "Win / Loss"
        Me.rb_winLoss.UseVisualStyleBackColor = True
        '
        'rb_Column
        '
        Me.rb_Column.AutoSize = True
        Me.rb_Column.Location = New System.Drawing.Point(155, 21)
        Me.rb_Column.Name = "rb_Column"
        Me.rb_Column.Size = New System.Drawing.Size(60, 17)
        Me.rb_Column.TabIndex = 1
        Me.rb_Column.TabStop = True
        Me.rb_Column.Text = "Column"
        Me.rb_Column.UseVisualStyleBackColor = True
        '
        'rb_Lines
        '
        Me.rb_Lines.AutoSize = True
        Me.rb_Lines.Checked = True
        Me.rb_Lines.Location = New System.Drawing.Point(61, 21)
        Me.rb_Lines.Name = "rb_Lines"
        Me.rb_Lines.Size = New System.Drawing.Size(45, 17)
        Me.rb_Lines.TabIndex = 0
        Me.rb_Lines.TabStop = True
        Me.rb_Lines.Text = "Line"
        Me.rb_Lines.UseVisualStyleBackColor = True
        '
        'Grp_ChartOptions
        '
        Me.Grp_ChartOptions.Controls.Add(Me.Rb_DisplayForm)
        Me.Grp_ChartOptions.Controls.Add(Me.Rb_WorkSheet)
        Me.Grp_ChartOptions.Location = New System.Drawing.Point(15, 216)
        Me.Grp_ChartOptions.Name = "Grp_ChartOptions"
        Me.Grp_ChartOptions.Size = New System.Drawing.Size(418, 46)
        Me.Grp_ChartOptions.TabIndex = 95
        Me.Grp_ChartOptions.TabStop = False
        Me.Grp_ChartOptions.Text = "Chart Options :"
        Me.Grp_ChartOptions.Visible = False
        '
        'Rb_DisplayForm
        '
        Me.Rb_DisplayForm.AutoSize = True
        Me.Rb_DisplayForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_DisplayForm.Location = New System.Drawing.Point(229, 19)
        Me.Rb_DisplayForm.Name = "Rb_DisplayForm"
        Me.Rb_DisplayForm.Size = New System.Drawing.Size(85, 17)
        Me.Rb_DisplayForm.TabIndex = 1
        Me.Rb_DisplayForm.Text = "Display Form"
        Me.Rb_DisplayForm.UseVisualStyleBackColor = True
        '
        'Rb_WorkSheet
        '
        Me.Rb_WorkSheet.AutoSize = True
        Me.Rb_WorkSheet.Checked = True
        Me.Rb_WorkSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_WorkSheet.Location = New System.Drawing.Point(126, 19)
        Me.Rb_WorkSheet.Name = "Rb_WorkSheet"
        Me.Rb_WorkSheet.Size = New System.Drawing.Size(77, 17)
        Me.Rb_WorkSheet.TabIndex = 0
        Me.Rb_WorkSheet.TabStop = True
        Me.Rb_WorkSheet.Text = "Worksheet"
        Me.Rb_WorkSheet.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage4.Location = New System.Drawing.Point(4, 27)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(445, 418)
        Me.TabPage4.TabIndex = 6
        Me.TabPage4.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(46, 286)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 50
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(43, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(82, 13)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(46, 49)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 214)
        Me.Lst_SelInputFld.TabIndex = 48
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlClassifyConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(445, 418)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GroupBox1)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Location = New System.Drawing.Point(7, 7)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Size = New System.Drawing.Size(380, 314)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabIndex = 0
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_ResultCondition)
        Me.GroupBox1.Controls.Add(Me.Rb_DefaultCondition)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(322, 47)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Condition Options :"
        '
        'Rb_ResultCondition
        '
        Me.Rb_ResultCondition.AutoSize = True
        Me.Rb_ResultCondition.Location = New System.Drawing.Point(176, 20)
        Me.Rb_ResultCondition.Name = "Rb_ResultCondition"
        Me.Rb_ResultCondition.Size = New System.Drawing.Size(86, 17)
        Me.Rb_ResultCondition.TabIndex = 1
        Me.Rb_ResultCondition.TabStop = True
        Me.Rb_ResultCondition.Text = "From Results"
        Me.Rb_ResultCondition.UseVisualStyleBackColor = True
        '
        'Rb_DefaultCondition
        '
        Me.Rb_DefaultCondition.AutoSize = True
        Me.Rb_DefaultCondition.Checked = True
        Me.Rb_DefaultCondition.Location = New System.Drawing.Point(73, 20)
        Me.Rb_DefaultCondition.Name = "Rb_DefaultCondition"
        Me.Rb_DefaultCondition.Size = New System.Drawing.Size(59, 17)
        Me.Rb_DefaultCondition.TabIndex = 0
        Me.Rb_DefaultCondition.TabStop = True
        Me.Rb_DefaultCondition.Text = "Default"
        Me.Rb_DefaultCondition.UseVisualStyleBackColor = True
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(15, 172)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(322, 130)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(138, 81)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(66, 20)
        Me.txtFrom.TabIndex = 4
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(210, 83)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(23, 13)
        Me.lblTo.TabIndex = 3
        Me.lblTo.Text = "&To:"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(99, 83)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(33, 13)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "Fro&m:"
        '
        'OptRange
        '
        Me.OptRange.AutoSize = True
        Me.OptRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptRange.Location = New System.Drawing.Point(19, 81)
        Me.OptRange.Name = "OptRange"
        Me.OptRange.Size = New System.Drawing.Size(57, 17)
        Me.OptRange.TabIndex = 1
        Me.OptRange.Text = "Range"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'OptAll
        '
        Me.OptAll.AutoSize = True
        Me.OptAll.Checked = True
        Me.OptAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAll.Location = New System.Drawing.Point(19, 45)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(36, 17)
        Me.OptAll.TabIndex = 0
        Me.OptAll.TabStop = True
        Me.OptAll.Text = "All"
        Me.OptAll.UseVisualStyleBackColor = True
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label7)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(15, 82)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(322, 84)
        Me.GrpBoxConditionDummy.TabIndex = 8
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition (Filter) :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(6, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 13)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(247, 53)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(69, 13)
        Me.lblEnterQuery.TabIndex = 40
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(49, 22)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(267, 25)
        Me.txtCondition.TabIndex = 1
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(9, 19)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(35, 30)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(376, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(74, 29)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdOK, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 458)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(453, 35)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cmdHelp
        '
        Me.cmdHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp.Location = New System.Drawing.Point(3, 3)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(74, 29)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(296, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(74, 29)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(76, 29)
        Me.Btn_QuickTip.TabIndex = 8
        Me.Btn_QuickTip.Text = "&QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(459, 496)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'DataSet11
        '
        Me.DataSet11.DataSetName = "DataSet1"
        Me.DataSet11.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Temp_Frm_Classify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(459, 496)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Temp_Frm_Classify"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Classify"
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.Grp_SummarizedOn.ResumeLayout(False)
        Me.Grp_SummarizedOn.PerformLayout()
        Me.grp_DisplayOptions.ResumeLayout(False)
        Me.grp_DisplayOptions.PerformLayout()
        Me.Grp_NumFieldSort.ResumeLayout(False)
        Me.Grp_NumFieldSort.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.GrpBoxAnalysisClassifyFileDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyFileDummy.PerformLayout()
        Me.Grp_PriFieldSort.ResumeLayout(False)
        Me.Grp_PriFieldSort.PerformLayout()
        Me.grpBy.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Grp_FrmEntered.ResumeLayout(False)
        Me.Grp_FrmEntered.PerformLayout()
        Me.Grp_Default.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Grp_SelPos.ResumeLayout(False)
        Me.Grp_SelPos.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grp_Selworksheet.ResumeLayout(False)
        Me.grp_Selworksheet.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Grp_TrendCondition.ResumeLayout(False)
        Me.Grp_TrendCondition.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_Sparklines.ResumeLayout(False)
        Me.Grp_Sparklines.PerformLayout()
        Me.Grp_ChartOptions.ResumeLayout(False)
        Me.Grp_ChartOptions.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
