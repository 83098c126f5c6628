Partial Class Frm_ParatoAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ParatoAnalysis))
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl
        Me.Input = New System.Windows.Forms.TabPage
        Me.Chk_GrowthFactor = New System.Windows.Forms.CheckBox
        Me.Chk_Statistics = New System.Windows.Forms.CheckBox
        Me.GrpBoxAnalysisClassifyAccumulateDummy = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Grp_PriFieldSort = New System.Windows.Forms.GroupBox
        Me.rb_PriDescending = New System.Windows.Forms.RadioButton
        Me.rb_PriAscending = New System.Windows.Forms.RadioButton
        Me.Grp_NumFieldSort = New System.Windows.Forms.GroupBox
        Me.rb_TrColAsc = New System.Windows.Forms.RadioButton
        Me.rb_TrColDesc = New System.Windows.Forms.RadioButton
        Me.Cbo_SecondaryFld = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Rb_Sum2Flds = New System.Windows.Forms.RadioButton
        Me.Rb_SingleFld = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblEnterQuery = New System.Windows.Forms.Label
        Me.txtCondition = New System.Windows.Forms.TextBox
        Me.CmdFX = New System.Windows.Forms.Button
        Me.grp_DisplayOptions = New System.Windows.Forms.GroupBox
        Me.Rb_Details = New System.Windows.Forms.RadioButton
        Me.Rb_Summary = New System.Windows.Forms.RadioButton
        Me.Cbo_SummaryField = New System.Windows.Forms.ComboBox
        Me.Lbl_SummaryField = New System.Windows.Forms.Label
        Me.Cbo_ParatoRule = New System.Windows.Forms.ComboBox
        Me.Lbl_ParetoRule = New System.Windows.Forms.Label
        Me.Lbl_AnalysisField = New System.Windows.Forms.Label
        Me.cboAnalysisField = New System.Windows.Forms.ComboBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Grp_SelPos = New System.Windows.Forms.GroupBox
        Me.rb_BelowData = New System.Windows.Forms.RadioButton
        Me.rb_RightofData = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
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
        Me.Grp_TrendResultsOptions = New System.Windows.Forms.GroupBox
        Me.Chk_Variances = New System.Windows.Forms.CheckBox
        Me.Chk_Count_Occurrence = New System.Windows.Forms.CheckBox
        Me.txt_Resultcondition = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cb_SummaryCol = New System.Windows.Forms.ComboBox
        Me.rb_ResultsSummary = New System.Windows.Forms.RadioButton
        Me.rb_ResultDetails = New System.Windows.Forms.RadioButton
        Me.lbl_trendline = New System.Windows.Forms.Label
        Me.cbo_TrendLineValue = New System.Windows.Forms.ComboBox
        Me.txt_TrendCondtion = New System.Windows.Forms.TextBox
        Me.Grp_ChartOptions = New System.Windows.Forms.GroupBox
        Me.Rb_DisplayForm = New System.Windows.Forms.RadioButton
        Me.Rb_WorkSheet = New System.Windows.Forms.RadioButton
        Me.Grp_Sparklines = New System.Windows.Forms.GroupBox
        Me.rb_winLoss = New System.Windows.Forms.RadioButton
        Me.rb_Column = New System.Windows.Forms.RadioButton
        Me.rb_Lines = New System.Windows.Forms.RadioButton
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Chk_AddFldsSelectAll = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Chk_AddFieldsToDisplay = New System.Windows.Forms.CheckedListBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox
        Me.Btn_Help = New System.Windows.Forms.Button
        Me.Btn_OK = New System.Windows.Forms.Button
        Me.Btn_Cancel = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.SuspendLayout()
        Me.Grp_PriFieldSort.SuspendLayout()
        Me.Grp_NumFieldSort.SuspendLayout()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.grp_DisplayOptions.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Grp_SelPos.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grp_Selworksheet.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Grp_TrendResultsOptions.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_ChartOptions.SuspendLayout()
        Me.Grp_Sparklines.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.VS2005
        '
        '
        '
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
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 6)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(756, 638)
        Me.TabControl1.TabIndex = 5
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Chk_GrowthFactor)
        Me.Input.Controls.Add(Me.Chk_Statistics)
        Me.Input.Controls.Add(Me.GrpBoxAnalysisClassifyAccumulateDummy)
        Me.Input.Location = New System.Drawing.Point(4, 34)
        Me.Input.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Input.Size = New System.Drawing.Size(748, 600)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Chk_GrowthFactor
        '
        Me.Chk_GrowthFactor.AutoSize = True
        Me.Chk_GrowthFactor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_GrowthFactor.Location = New System.Drawing.Point(158, 560)
        Me.Chk_GrowthFactor.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_GrowthFactor.Name = "Chk_GrowthFactor"
        Me.Chk_GrowthFactor.Size = New System.Drawing.Size(254, 24)
        Me.Chk_GrowthFactor.TabIndex = 68
        Me.Chk_GrowthFactor.Text = "Growth Factor / Growth Rate%"
        Me.Chk_GrowthFactor.UseVisualStyleBackColor = True
        '
        'Chk_Statistics
        '
        Me.Chk_Statistics.AutoSize = True
        Me.Chk_Statistics.Location = New System.Drawing.Point(10, 560)
        Me.Chk_Statistics.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Statistics.Name = "Chk_Statistics"
        Me.Chk_Statistics.Size = New System.Drawing.Size(100, 24)
        Me.Chk_Statistics.TabIndex = 3
        Me.Chk_Statistics.Text = "Statistics"
        Me.Chk_Statistics.UseVisualStyleBackColor = True
        '
        'GrpBoxAnalysisClassifyAccumulateDummy
        '
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label13)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label12)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label11)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label9)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label8)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label7)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label5)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_PriFieldSort)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_NumFieldSort)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Cbo_SecondaryFld)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label1)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Rb_Sum2Flds)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Rb_SingleFld)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label6)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.grp_DisplayOptions)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Cbo_SummaryField)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Lbl_SummaryField)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Cbo_ParatoRule)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Lbl_ParetoRule)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Lbl_AnalysisField)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.cboAnalysisField)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Location = New System.Drawing.Point(10, 3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Name = "GrpBoxAnalysisClassifyAccumulateDummy"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Size = New System.Drawing.Size(724, 552)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabIndex = 2
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(10, 22)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 20)
        Me.Label11.TabIndex = 47
        Me.Label11.Text = "STEP 1:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(10, 66)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 20)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "STEP 2:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(10, 252)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 20)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "STEP 4:"
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(10, 157)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 20)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "STEP 3:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(10, 311)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 20)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "STEP 4:"
        '
        'Grp_PriFieldSort
        '
        Me.Grp_PriFieldSort.Controls.Add(Me.rb_PriDescending)
        Me.Grp_PriFieldSort.Controls.Add(Me.rb_PriAscending)
        Me.Grp_PriFieldSort.Location = New System.Drawing.Point(294, 97)
        Me.Grp_PriFieldSort.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_PriFieldSort.Name = "Grp_PriFieldSort"
        Me.Grp_PriFieldSort.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_PriFieldSort.Size = New System.Drawing.Size(297, 48)
        Me.Grp_PriFieldSort.TabIndex = 42
        Me.Grp_PriFieldSort.TabStop = False
        Me.Grp_PriFieldSort.Visible = False
        '
        'rb_PriDescending
        '
        Me.rb_PriDescending.AutoSize = True
        Me.rb_PriDescending.Location = New System.Drawing.Point(166, 15)
        Me.rb_PriDescending.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_PriDescending.Name = "rb_PriDescending"
        Me.rb_PriDescending.Size = New System.Drawing.Size(119, 24)
        Me.rb_PriDescending.TabIndex = 12
        Me.rb_PriDescending.Text = "Descending"
        Me.rb_PriDescending.UseVisualStyleBackColor = True
        '
        'rb_PriAscending
        '
        Me.rb_PriAscending.AutoSize = True
        Me.rb_PriAscending.Checked = True
        Me.rb_PriAscending.Location = New System.Drawing.Point(10, 15)
        Me.rb_PriAscending.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_PriAscending.Name = "rb_PriAscending"
        Me.rb_PriAscending.Size = New System.Drawing.Size(109, 24)
        Me.rb_PriAscending.TabIndex = 11
        Me.rb_PriAscending.TabStop = True
        Me.rb_PriAscending.Text = "Ascending"
        Me.rb_PriAscending.UseVisualStyleBackColor = True
        '
        'Grp_NumFieldSort
        '
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColAsc)
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColDesc)
        Me.Grp_NumFieldSort.Location = New System.Drawing.Point(292, 192)
        Me.Grp_NumFieldSort.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_NumFieldSort.Name = "Grp_NumFieldSort"
        Me.Grp_NumFieldSort.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_NumFieldSort.Size = New System.Drawing.Size(297, 48)
        Me.Grp_NumFieldSort.TabIndex = 41
        Me.Grp_NumFieldSort.TabStop = False
        Me.Grp_NumFieldSort.Visible = False
        '
        'rb_TrColAsc
        '
        Me.rb_TrColAsc.AutoSize = True
        Me.rb_TrColAsc.Location = New System.Drawing.Point(14, 12)
        Me.rb_TrColAsc.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_TrColAsc.Name = "rb_TrColAsc"
        Me.rb_TrColAsc.Size = New System.Drawing.Size(109, 24)
        Me.rb_TrColAsc.TabIndex = 9
        Me.rb_TrColAsc.Text = "Ascending"
        Me.rb_TrColAsc.UseVisualStyleBackColor = True
        '
        'rb_TrColDesc
        '
        Me.rb_TrColDesc.AutoSize = True
        Me.rb_TrColDesc.Checked = True
        Me.rb_TrColDesc.Location = New System.Drawing.Point(170, 12)
        Me.rb_TrColDesc.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_TrColDesc.Name = "rb_TrColDesc"
        Me.rb_TrColDesc.Size = New System.Drawing.Size(119, 24)
        Me.rb_TrColDesc.TabIndex = 10
        Me.rb_TrColDesc.TabStop = True
        Me.rb_TrColDesc.Text = "Descending"
        Me.rb_TrColDesc.UseVisualStyleBackColor = True
        '
        'Cbo_SecondaryFld
        '
        Me.Cbo_SecondaryFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecondaryFld.FormattingEnabled = True
        Me.Cbo_SecondaryFld.Location = New System.Drawing.Point(291, 252)
        Me.Cbo_SecondaryFld.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Cbo_SecondaryFld.Name = "Cbo_SecondaryFld"
        Me.Cbo_SecondaryFld.Size = New System.Drawing.Size(367, 28)
        Me.Cbo_SecondaryFld.TabIndex = 31
        Me.Cbo_SecondaryFld.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(82, 252)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 20)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Select Secondary Field :"
        Me.Label1.Visible = False
        '
        'Rb_Sum2Flds
        '
        Me.Rb_Sum2Flds.AutoSize = True
        Me.Rb_Sum2Flds.Location = New System.Drawing.Point(441, 22)
        Me.Rb_Sum2Flds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_Sum2Flds.Name = "Rb_Sum2Flds"
        Me.Rb_Sum2Flds.Size = New System.Drawing.Size(185, 24)
        Me.Rb_Sum2Flds.TabIndex = 29
        Me.Rb_Sum2Flds.Text = "Sum of Pri/Sec Fields"
        Me.Rb_Sum2Flds.UseVisualStyleBackColor = True
        '
        'Rb_SingleFld
        '
        Me.Rb_SingleFld.AutoSize = True
        Me.Rb_SingleFld.Checked = True
        Me.Rb_SingleFld.Location = New System.Drawing.Point(291, 22)
        Me.Rb_SingleFld.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_SingleFld.Name = "Rb_SingleFld"
        Me.Rb_SingleFld.Size = New System.Drawing.Size(116, 24)
        Me.Rb_SingleFld.TabIndex = 28
        Me.Rb_SingleFld.TabStop = True
        Me.Rb_SingleFld.Text = "Single Field"
        Me.Rb_SingleFld.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(150, 25)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 20)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Select Option :"
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(15, 437)
        Me.GrpBoxConditionDummy.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(700, 108)
        Me.GrpBoxConditionDummy.TabIndex = 16
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(76, 78)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(187, 20)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(540, 40)
        Me.lblEnterQuery.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(104, 20)
        Me.lblEnterQuery.TabIndex = 1
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(141, 31)
        Me.txtCondition.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(389, 40)
        Me.txtCondition.TabIndex = 1
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(81, 26)
        Me.CmdFX.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(52, 46)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'grp_DisplayOptions
        '
        Me.grp_DisplayOptions.Controls.Add(Me.Rb_Details)
        Me.grp_DisplayOptions.Controls.Add(Me.Rb_Summary)
        Me.grp_DisplayOptions.Location = New System.Drawing.Point(15, 357)
        Me.grp_DisplayOptions.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grp_DisplayOptions.Name = "grp_DisplayOptions"
        Me.grp_DisplayOptions.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grp_DisplayOptions.Size = New System.Drawing.Size(700, 63)
        Me.grp_DisplayOptions.TabIndex = 15
        Me.grp_DisplayOptions.TabStop = False
        Me.grp_DisplayOptions.Text = "Display Options:"
        '
        'Rb_Details
        '
        Me.Rb_Details.AutoSize = True
        Me.Rb_Details.Enabled = False
        Me.Rb_Details.Location = New System.Drawing.Point(208, 23)
        Me.Rb_Details.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_Details.Name = "Rb_Details"
        Me.Rb_Details.Size = New System.Drawing.Size(83, 24)
        Me.Rb_Details.TabIndex = 1
        Me.Rb_Details.TabStop = True
        Me.Rb_Details.Text = "Details"
        Me.Rb_Details.UseVisualStyleBackColor = True
        '
        'Rb_Summary
        '
        Me.Rb_Summary.AutoSize = True
        Me.Rb_Summary.Enabled = False
        Me.Rb_Summary.Location = New System.Drawing.Point(351, 23)
        Me.Rb_Summary.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_Summary.Name = "Rb_Summary"
        Me.Rb_Summary.Size = New System.Drawing.Size(101, 24)
        Me.Rb_Summary.TabIndex = 0
        Me.Rb_Summary.TabStop = True
        Me.Rb_Summary.Text = "Summary"
        Me.Rb_Summary.UseVisualStyleBackColor = True
        '
        'Cbo_SummaryField
        '
        Me.Cbo_SummaryField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SummaryField.FormattingEnabled = True
        Me.Cbo_SummaryField.Location = New System.Drawing.Point(291, 157)
        Me.Cbo_SummaryField.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Cbo_SummaryField.Name = "Cbo_SummaryField"
        Me.Cbo_SummaryField.Size = New System.Drawing.Size(367, 28)
        Me.Cbo_SummaryField.TabIndex = 14
        '
        'Lbl_SummaryField
        '
        Me.Lbl_SummaryField.AutoSize = True
        Me.Lbl_SummaryField.Location = New System.Drawing.Point(102, 162)
        Me.Lbl_SummaryField.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_SummaryField.Name = "Lbl_SummaryField"
        Me.Lbl_SummaryField.Size = New System.Drawing.Size(156, 20)
        Me.Lbl_SummaryField.TabIndex = 13
        Me.Lbl_SummaryField.Text = "Select Primary Field :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Cbo_ParatoRule
        '
        Me.Cbo_ParatoRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ParatoRule.FormattingEnabled = True
        Me.Cbo_ParatoRule.Items.AddRange(New Object() {"90 - 10", "80 - 20", "70 - 30", "60 - 40", "50 - 50", "40 - 60", "30 - 70", "20 - 80", "10 - 90"})
        Me.Cbo_ParatoRule.Location = New System.Drawing.Point(291, 306)
        Me.Cbo_ParatoRule.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Cbo_ParatoRule.Name = "Cbo_ParatoRule"
        Me.Cbo_ParatoRule.Size = New System.Drawing.Size(367, 28)
        Me.Cbo_ParatoRule.TabIndex = 12
        '
        'Lbl_ParetoRule
        '
        Me.Lbl_ParetoRule.AutoSize = True
        Me.Lbl_ParetoRule.Location = New System.Drawing.Point(112, 311)
        Me.Lbl_ParetoRule.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_ParetoRule.Name = "Lbl_ParetoRule"
        Me.Lbl_ParetoRule.Size = New System.Drawing.Size(150, 20)
        Me.Lbl_ParetoRule.TabIndex = 11
        Me.Lbl_ParetoRule.Text = "Select Pareto Rule :"
        '
        'Lbl_AnalysisField
        '
        Me.Lbl_AnalysisField.AutoSize = True
        Me.Lbl_AnalysisField.Location = New System.Drawing.Point(107, 66)
        Me.Lbl_AnalysisField.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_AnalysisField.Name = "Lbl_AnalysisField"
        Me.Lbl_AnalysisField.Size = New System.Drawing.Size(151, 20)
        Me.Lbl_AnalysisField.TabIndex = 10
        Me.Lbl_AnalysisField.Text = "Select Pareto Field :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cboAnalysisField
        '
        Me.cboAnalysisField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnalysisField.FormattingEnabled = True
        Me.cboAnalysisField.Location = New System.Drawing.Point(291, 62)
        Me.cboAnalysisField.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboAnalysisField.Name = "cboAnalysisField"
        Me.cboAnalysisField.Size = New System.Drawing.Size(367, 28)
        Me.cboAnalysisField.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Grp_SelPos)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.grp_Selworksheet)
        Me.TabPage3.Controls.Add(Me.Chk_SelectAll)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.Grp_TrendResultsOptions)
        Me.TabPage3.Controls.Add(Me.Grp_ChartOptions)
        Me.TabPage3.Controls.Add(Me.Grp_Sparklines)
        Me.TabPage3.Location = New System.Drawing.Point(4, 34)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(748, 600)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Options"
        '
        'Grp_SelPos
        '
        Me.Grp_SelPos.Controls.Add(Me.rb_BelowData)
        Me.Grp_SelPos.Controls.Add(Me.rb_RightofData)
        Me.Grp_SelPos.Location = New System.Drawing.Point(22, 509)
        Me.Grp_SelPos.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_SelPos.Name = "Grp_SelPos"
        Me.Grp_SelPos.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_SelPos.Size = New System.Drawing.Size(710, 69)
        Me.Grp_SelPos.TabIndex = 73
        Me.Grp_SelPos.TabStop = False
        Me.Grp_SelPos.Text = "Chart Position :"
        Me.Grp_SelPos.Visible = False
        '
        'rb_BelowData
        '
        Me.rb_BelowData.AutoSize = True
        Me.rb_BelowData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_BelowData.Location = New System.Drawing.Point(344, 25)
        Me.rb_BelowData.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_BelowData.Name = "rb_BelowData"
        Me.rb_BelowData.Size = New System.Drawing.Size(116, 24)
        Me.rb_BelowData.TabIndex = 1
        Me.rb_BelowData.Text = "Below Data"
        Me.rb_BelowData.UseVisualStyleBackColor = True
        '
        'rb_RightofData
        '
        Me.rb_RightofData.AutoSize = True
        Me.rb_RightofData.Checked = True
        Me.rb_RightofData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_RightofData.Location = New System.Drawing.Point(189, 25)
        Me.rb_RightofData.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_RightofData.Name = "rb_RightofData"
        Me.rb_RightofData.Size = New System.Drawing.Size(129, 24)
        Me.rb_RightofData.TabIndex = 0
        Me.rb_RightofData.TabStop = True
        Me.rb_RightofData.Text = "Right of Data"
        Me.rb_RightofData.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb_SparkLine)
        Me.GroupBox1.Controls.Add(Me.rb_Chart)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 294)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(561, 49)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Options :"
        '
        'rb_SparkLine
        '
        Me.rb_SparkLine.AutoSize = True
        Me.rb_SparkLine.Checked = True
        Me.rb_SparkLine.Location = New System.Drawing.Point(189, 15)
        Me.rb_SparkLine.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_SparkLine.Name = "rb_SparkLine"
        Me.rb_SparkLine.Size = New System.Drawing.Size(108, 24)
        Me.rb_SparkLine.TabIndex = 41
        Me.rb_SparkLine.TabStop = True
        Me.rb_SparkLine.Text = "Sparklines"
        Me.rb_SparkLine.UseVisualStyleBackColor = True
        '
        'rb_Chart
        '
        Me.rb_Chart.AutoSize = True
        Me.rb_Chart.Location = New System.Drawing.Point(344, 15)
        Me.rb_Chart.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_Chart.Name = "rb_Chart"
        Me.rb_Chart.Size = New System.Drawing.Size(73, 24)
        Me.rb_Chart.TabIndex = 42
        Me.rb_Chart.Text = "Chart"
        Me.rb_Chart.UseVisualStyleBackColor = True
        '
        'grp_Selworksheet
        '
        Me.grp_Selworksheet.Controls.Add(Me.rb_newsheet)
        Me.grp_Selworksheet.Controls.Add(Me.rb_Activesheet)
        Me.grp_Selworksheet.Location = New System.Drawing.Point(22, 432)
        Me.grp_Selworksheet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grp_Selworksheet.Name = "grp_Selworksheet"
        Me.grp_Selworksheet.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grp_Selworksheet.Size = New System.Drawing.Size(710, 68)
        Me.grp_Selworksheet.TabIndex = 72
        Me.grp_Selworksheet.TabStop = False
        Me.grp_Selworksheet.Text = "Select Worksheet :"
        Me.grp_Selworksheet.Visible = False
        '
        'rb_newsheet
        '
        Me.rb_newsheet.AutoSize = True
        Me.rb_newsheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_newsheet.Location = New System.Drawing.Point(344, 26)
        Me.rb_newsheet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_newsheet.Name = "rb_newsheet"
        Me.rb_newsheet.Size = New System.Drawing.Size(112, 24)
        Me.rb_newsheet.TabIndex = 1
        Me.rb_newsheet.Text = "New Sheet"
        Me.rb_newsheet.UseVisualStyleBackColor = True
        '
        'rb_Activesheet
        '
        Me.rb_Activesheet.AutoSize = True
        Me.rb_Activesheet.Checked = True
        Me.rb_Activesheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_Activesheet.Location = New System.Drawing.Point(189, 26)
        Me.rb_Activesheet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_Activesheet.Name = "rb_Activesheet"
        Me.rb_Activesheet.Size = New System.Drawing.Size(124, 24)
        Me.rb_Activesheet.TabIndex = 0
        Me.rb_Activesheet.TabStop = True
        Me.rb_Activesheet.Text = "Active Sheet"
        Me.rb_Activesheet.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_SelectAll.Location = New System.Drawing.Point(627, 292)
        Me.Chk_SelectAll.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(101, 24)
        Me.Chk_SelectAll.TabIndex = 75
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
        Me.GroupBox4.Location = New System.Drawing.Point(22, 209)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox4.Size = New System.Drawing.Size(710, 74)
        Me.GroupBox4.TabIndex = 74
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Statistics :"
        '
        'Chk_MVF
        '
        Me.Chk_MVF.AutoSize = True
        Me.Chk_MVF.Location = New System.Drawing.Point(574, 31)
        Me.Chk_MVF.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_MVF.Name = "Chk_MVF"
        Me.Chk_MVF.Size = New System.Drawing.Size(69, 24)
        Me.Chk_MVF.TabIndex = 6
        Me.Chk_MVF.Text = "MVF"
        Me.Chk_MVF.UseVisualStyleBackColor = True
        '
        'Chk_Maximum
        '
        Me.Chk_Maximum.AutoSize = True
        Me.Chk_Maximum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Maximum.Location = New System.Drawing.Point(480, 31)
        Me.Chk_Maximum.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Maximum.Name = "Chk_Maximum"
        Me.Chk_Maximum.Size = New System.Drawing.Size(68, 24)
        Me.Chk_Maximum.TabIndex = 4
        Me.Chk_Maximum.Text = "Max."
        Me.Chk_Maximum.UseVisualStyleBackColor = True
        '
        'Chk_Minimum
        '
        Me.Chk_Minimum.AutoSize = True
        Me.Chk_Minimum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Minimum.Location = New System.Drawing.Point(384, 31)
        Me.Chk_Minimum.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Minimum.Name = "Chk_Minimum"
        Me.Chk_Minimum.Size = New System.Drawing.Size(64, 24)
        Me.Chk_Minimum.TabIndex = 3
        Me.Chk_Minimum.Text = "Min."
        Me.Chk_Minimum.UseVisualStyleBackColor = True
        '
        'Chk_Average
        '
        Me.Chk_Average.AutoSize = True
        Me.Chk_Average.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Average.Location = New System.Drawing.Point(262, 31)
        Me.Chk_Average.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Average.Name = "Chk_Average"
        Me.Chk_Average.Size = New System.Drawing.Size(94, 24)
        Me.Chk_Average.TabIndex = 2
        Me.Chk_Average.Text = "Average"
        Me.Chk_Average.UseVisualStyleBackColor = True
        '
        'Chk_Sum
        '
        Me.Chk_Sum.AutoSize = True
        Me.Chk_Sum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Sum.Location = New System.Drawing.Point(168, 31)
        Me.Chk_Sum.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Sum.Name = "Chk_Sum"
        Me.Chk_Sum.Size = New System.Drawing.Size(68, 24)
        Me.Chk_Sum.TabIndex = 1
        Me.Chk_Sum.Text = "Sum"
        Me.Chk_Sum.UseVisualStyleBackColor = True
        '
        'Chk_Count
        '
        Me.Chk_Count.AutoSize = True
        Me.Chk_Count.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Count.Location = New System.Drawing.Point(78, 31)
        Me.Chk_Count.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Count.Name = "Chk_Count"
        Me.Chk_Count.Size = New System.Drawing.Size(78, 24)
        Me.Chk_Count.TabIndex = 0
        Me.Chk_Count.Text = "Count"
        Me.Chk_Count.UseVisualStyleBackColor = True
        '
        'Grp_TrendResultsOptions
        '
        Me.Grp_TrendResultsOptions.Controls.Add(Me.Chk_Variances)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.Chk_Count_Occurrence)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.txt_Resultcondition)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.GroupBox3)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.lbl_trendline)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.cbo_TrendLineValue)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.txt_TrendCondtion)
        Me.Grp_TrendResultsOptions.Location = New System.Drawing.Point(22, 18)
        Me.Grp_TrendResultsOptions.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_TrendResultsOptions.Name = "Grp_TrendResultsOptions"
        Me.Grp_TrendResultsOptions.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_TrendResultsOptions.Size = New System.Drawing.Size(710, 178)
        Me.Grp_TrendResultsOptions.TabIndex = 44
        Me.Grp_TrendResultsOptions.TabStop = False
        Me.Grp_TrendResultsOptions.Text = "Result Conditions/Options :"
        '
        'Chk_Variances
        '
        Me.Chk_Variances.AutoSize = True
        Me.Chk_Variances.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Variances.Location = New System.Drawing.Point(51, 129)
        Me.Chk_Variances.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Variances.Name = "Chk_Variances"
        Me.Chk_Variances.Size = New System.Drawing.Size(200, 24)
        Me.Chk_Variances.TabIndex = 55
        Me.Chk_Variances.Text = "Values (Variance %) > :"
        Me.Chk_Variances.UseVisualStyleBackColor = True
        '
        'Chk_Count_Occurrence
        '
        Me.Chk_Count_Occurrence.AutoSize = True
        Me.Chk_Count_Occurrence.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Count_Occurrence.Location = New System.Drawing.Point(52, 80)
        Me.Chk_Count_Occurrence.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Count_Occurrence.Name = "Chk_Count_Occurrence"
        Me.Chk_Count_Occurrence.Size = New System.Drawing.Size(195, 24)
        Me.Chk_Count_Occurrence.TabIndex = 54
        Me.Chk_Count_Occurrence.Text = "Count (Occurrence) > :"
        Me.Chk_Count_Occurrence.UseVisualStyleBackColor = True
        '
        'txt_Resultcondition
        '
        Me.txt_Resultcondition.Location = New System.Drawing.Point(268, 129)
        Me.txt_Resultcondition.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txt_Resultcondition.Name = "txt_Resultcondition"
        Me.txt_Resultcondition.Size = New System.Drawing.Size(73, 26)
        Me.txt_Resultcondition.TabIndex = 50
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cb_SummaryCol)
        Me.GroupBox3.Controls.Add(Me.rb_ResultsSummary)
        Me.GroupBox3.Controls.Add(Me.rb_ResultDetails)
        Me.GroupBox3.Location = New System.Drawing.Point(400, 25)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Size = New System.Drawing.Size(291, 108)
        Me.GroupBox3.TabIndex = 48
        Me.GroupBox3.TabStop = False
        '
        'cb_SummaryCol
        '
        Me.cb_SummaryCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SummaryCol.FormattingEnabled = True
        Me.cb_SummaryCol.Location = New System.Drawing.Point(27, 65)
        Me.cb_SummaryCol.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cb_SummaryCol.Name = "cb_SummaryCol"
        Me.cb_SummaryCol.Size = New System.Drawing.Size(246, 28)
        Me.cb_SummaryCol.TabIndex = 47
        Me.cb_SummaryCol.Visible = False
        '
        'rb_ResultsSummary
        '
        Me.rb_ResultsSummary.AutoSize = True
        Me.rb_ResultsSummary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_ResultsSummary.Location = New System.Drawing.Point(165, 23)
        Me.rb_ResultsSummary.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_ResultsSummary.Name = "rb_ResultsSummary"
        Me.rb_ResultsSummary.Size = New System.Drawing.Size(101, 24)
        Me.rb_ResultsSummary.TabIndex = 45
        Me.rb_ResultsSummary.Text = "Summary"
        Me.rb_ResultsSummary.UseVisualStyleBackColor = True
        '
        'rb_ResultDetails
        '
        Me.rb_ResultDetails.AutoSize = True
        Me.rb_ResultDetails.Checked = True
        Me.rb_ResultDetails.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_ResultDetails.Location = New System.Drawing.Point(45, 23)
        Me.rb_ResultDetails.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_ResultDetails.Name = "rb_ResultDetails"
        Me.rb_ResultDetails.Size = New System.Drawing.Size(83, 24)
        Me.rb_ResultDetails.TabIndex = 46
        Me.rb_ResultDetails.TabStop = True
        Me.rb_ResultDetails.Text = "Details"
        Me.rb_ResultDetails.UseVisualStyleBackColor = True
        '
        'lbl_trendline
        '
        Me.lbl_trendline.AutoSize = True
        Me.lbl_trendline.Location = New System.Drawing.Point(33, 29)
        Me.lbl_trendline.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_trendline.Name = "lbl_trendline"
        Me.lbl_trendline.Size = New System.Drawing.Size(182, 20)
        Me.lbl_trendline.TabIndex = 37
        Me.lbl_trendline.Text = "Select TrendLine Value :"
        '
        'cbo_TrendLineValue
        '
        Me.cbo_TrendLineValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_TrendLineValue.FormattingEnabled = True
        Me.cbo_TrendLineValue.Location = New System.Drawing.Point(232, 25)
        Me.cbo_TrendLineValue.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbo_TrendLineValue.Name = "cbo_TrendLineValue"
        Me.cbo_TrendLineValue.Size = New System.Drawing.Size(145, 28)
        Me.cbo_TrendLineValue.TabIndex = 38
        '
        'txt_TrendCondtion
        '
        Me.txt_TrendCondtion.Location = New System.Drawing.Point(268, 80)
        Me.txt_TrendCondtion.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txt_TrendCondtion.Name = "txt_TrendCondtion"
        Me.txt_TrendCondtion.Size = New System.Drawing.Size(73, 26)
        Me.txt_TrendCondtion.TabIndex = 40
        '
        'Grp_ChartOptions
        '
        Me.Grp_ChartOptions.Controls.Add(Me.Rb_DisplayForm)
        Me.Grp_ChartOptions.Controls.Add(Me.Rb_WorkSheet)
        Me.Grp_ChartOptions.Location = New System.Drawing.Point(22, 352)
        Me.Grp_ChartOptions.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_ChartOptions.Name = "Grp_ChartOptions"
        Me.Grp_ChartOptions.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_ChartOptions.Size = New System.Drawing.Size(710, 71)
        Me.Grp_ChartOptions.TabIndex = 76
        Me.Grp_ChartOptions.TabStop = False
        Me.Grp_ChartOptions.Text = "Chart Options :"
        Me.Grp_ChartOptions.Visible = False
        '
        'Rb_DisplayForm
        '
        Me.Rb_DisplayForm.AutoSize = True
        Me.Rb_DisplayForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_DisplayForm.Location = New System.Drawing.Point(344, 29)
        Me.Rb_DisplayForm.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_DisplayForm.Name = "Rb_DisplayForm"
        Me.Rb_DisplayForm.Size = New System.Drawing.Size(126, 24)
        Me.Rb_DisplayForm.TabIndex = 1
        Me.Rb_DisplayForm.Text = "Display Form"
        Me.Rb_DisplayForm.UseVisualStyleBackColor = True
        '
        'Rb_WorkSheet
        '
        Me.Rb_WorkSheet.AutoSize = True
        Me.Rb_WorkSheet.Checked = True
        Me.Rb_WorkSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_WorkSheet.Location = New System.Drawing.Point(189, 29)
        Me.Rb_WorkSheet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_WorkSheet.Name = "Rb_WorkSheet"
        Me.Rb_WorkSheet.Size = New System.Drawing.Size(111, 24)
        Me.Rb_WorkSheet.TabIndex = 0
        Me.Rb_WorkSheet.TabStop = True
        Me.Rb_WorkSheet.Text = "Worksheet"
        Me.Rb_WorkSheet.UseVisualStyleBackColor = True
        '
        'Grp_Sparklines
        '
        Me.Grp_Sparklines.Controls.Add(Me.rb_winLoss)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Column)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Lines)
        Me.Grp_Sparklines.Location = New System.Drawing.Point(22, 352)
        Me.Grp_Sparklines.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_Sparklines.Name = "Grp_Sparklines"
        Me.Grp_Sparklines.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_Sparklines.Size = New System.Drawing.Size(710, 71)
        Me.Grp_Sparklines.TabIndex = 80
        Me.Grp_Sparklines.TabStop = False
        Me.Grp_Sparklines.Text = "Select Type :"
        '
        'rb_winLoss
        '
        Me.rb_winLoss.AutoSize = True
        Me.rb_winLoss.Location = New System.Drawing.Point(384, 32)
        Me.rb_winLoss.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_winLoss.Name = "rb_winLoss"
        Me.rb_winLoss.Size = New System.Drawing.Size(107, 24)
        Me.rb_winLoss.TabIndex = 2
        Me.rb_winLoss.TabStop = True
        Me.rb_winLoss.Text = "Win / Loss"
        Me.rb_winLoss.UseVisualStyleBackColor = True
        '
        'rb_Column
        '
        Me.rb_Column.AutoSize = True
        Me.rb_Column.Location = New System.Drawing.Point(232, 32)
        Me.rb_Column.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_Column.Name = "rb_Column"
        Me.rb_Column.Size = New System.Drawing.Size(88, 24)
        Me.rb_Column.TabIndex = 1
        Me.rb_Column.TabStop = True
        Me.rb_Column.Text = "Column"
        Me.rb_Column.UseVisualStyleBackColor = True
        '
        'rb_Lines
        '
        Me.rb_Lines.AutoSize = True
        Me.rb_Lines.Checked = True
        Me.rb_Lines.Location = New System.Drawing.Point(92, 32)
        Me.rb_Lines.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rb_Lines.Name = "rb_Lines"
        Me.rb_Lines.Size = New System.Drawing.Size(64, 24)
        Me.rb_Lines.TabIndex = 0
        Me.rb_Lines.TabStop = True
        Me.rb_Lines.Text = "Line"
        Me.rb_Lines.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GrpBoxGroupOn)
        Me.TabPage2.Location = New System.Drawing.Point(4, 34)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(748, 600)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Group By"
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label3)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxGroupOn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(748, 600)
        Me.GrpBoxGroupOn.TabIndex = 4
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(22, 29)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 20)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Selected Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(27, 68)
        Me.lstGrpSelFlds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(510, 340)
        Me.lstGrpSelFlds.TabIndex = 37
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.Chk_AddFldsSelectAll)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.Chk_AddFieldsToDisplay)
        Me.TabPage4.Location = New System.Drawing.Point(4, 34)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(748, 600)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Add Fields"
        '
        'Chk_AddFldsSelectAll
        '
        Me.Chk_AddFldsSelectAll.AutoSize = True
        Me.Chk_AddFldsSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_AddFldsSelectAll.Location = New System.Drawing.Point(82, 445)
        Me.Chk_AddFldsSelectAll.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_AddFldsSelectAll.Name = "Chk_AddFldsSelectAll"
        Me.Chk_AddFldsSelectAll.Size = New System.Drawing.Size(101, 24)
        Me.Chk_AddFldsSelectAll.TabIndex = 47
        Me.Chk_AddFldsSelectAll.Text = "Select &All"
        Me.Chk_AddFldsSelectAll.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(78, 42)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 20)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Add Fields:"
        '
        'Chk_AddFieldsToDisplay
        '
        Me.Chk_AddFieldsToDisplay.CheckOnClick = True
        Me.Chk_AddFieldsToDisplay.FormattingEnabled = True
        Me.Chk_AddFieldsToDisplay.Location = New System.Drawing.Point(82, 80)
        Me.Chk_AddFieldsToDisplay.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_AddFieldsToDisplay.Name = "Chk_AddFieldsToDisplay"
        Me.Chk_AddFieldsToDisplay.Size = New System.Drawing.Size(510, 340)
        Me.Chk_AddFieldsToDisplay.TabIndex = 45
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 34)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(748, 600)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Select Field"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(62, 449)
        Me.Chk_LstSelFldSelAll.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(101, 24)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(57, 46)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 20)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(62, 85)
        Me.Lst_SelInputFld.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(510, 340)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(9, 703)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(112, 40)
        Me.Btn_Help.TabIndex = 6
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(513, 703)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(112, 40)
        Me.Btn_OK.TabIndex = 7
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(640, 703)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(112, 40)
        Me.Btn_Cancel.TabIndex = 8
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(9, 648)
        Me.Grp_ResultOption.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_ResultOption.Size = New System.Drawing.Size(744, 48)
        Me.Grp_ResultOption.TabIndex = 54
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(285, 14)
        Me.Rb_ExcelSheet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(119, 24)
        Me.Rb_ExcelSheet.TabIndex = 1
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.AutoSize = True
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ResultForm.Location = New System.Drawing.Point(82, 14)
        Me.Rb_ResultForm.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(121, 24)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(126, 703)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(112, 38)
        Me.Btn_QuickTip.TabIndex = 55
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(175, 184)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 20)
        Me.Label12.TabIndex = 48
        Me.Label12.Text = "(Optional)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(175, 274)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 20)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "(Optional)"
        Me.Label13.Visible = False
        '
        'Frm_ParatoAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(759, 748)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ParatoAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pareto Analysis"
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.PerformLayout()
        Me.Grp_PriFieldSort.ResumeLayout(False)
        Me.Grp_PriFieldSort.PerformLayout()
        Me.Grp_NumFieldSort.ResumeLayout(False)
        Me.Grp_NumFieldSort.PerformLayout()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.grp_DisplayOptions.ResumeLayout(False)
        Me.grp_DisplayOptions.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Grp_SelPos.ResumeLayout(False)
        Me.Grp_SelPos.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grp_Selworksheet.ResumeLayout(False)
        Me.grp_Selworksheet.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Grp_TrendResultsOptions.ResumeLayout(False)
        Me.Grp_TrendResultsOptions.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_ChartOptions.ResumeLayout(False)
        Me.Grp_ChartOptions.PerformLayout()
        Me.Grp_Sparklines.ResumeLayout(False)
        Me.Grp_Sparklines.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
