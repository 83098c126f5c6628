Partial Class Frm_Data_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Data_PatternAnalysis1))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyAccumulateDummy = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Grp_NumFieldSort = New System.Windows.Forms.GroupBox()
        Me.rb_TrColAsc = New System.Windows.Forms.RadioButton()
        Me.rb_TrColDesc = New System.Windows.Forms.RadioButton()
        Me.Grp_PriFieldSort = New System.Windows.Forms.GroupBox()
        Me.rb_PriDescending = New System.Windows.Forms.RadioButton()
        Me.rb_PriAscending = New System.Windows.Forms.RadioButton()
        Me.Chk_Statistics = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Rb_Descending = New System.Windows.Forms.RadioButton()
        Me.Rb_Ascending = New System.Windows.Forms.RadioButton()
        Me.Cbo_SelectFld = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_Summary = New System.Windows.Forms.RadioButton()
        Me.Rb_Details = New System.Windows.Forms.RadioButton()
        Me.Chk_All = New System.Windows.Forms.CheckBox()
        Me.Chk_Q4 = New System.Windows.Forms.CheckBox()
        Me.Chk_Q3 = New System.Windows.Forms.CheckBox()
        Me.Chk_Q2 = New System.Windows.Forms.CheckBox()
        Me.Chk_Q1 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbo_SummaryField = New System.Windows.Forms.ComboBox()
        Me.Lbl_SummaryField = New System.Windows.Forms.Label()
        Me.Lbl_AnalysisField = New System.Windows.Forms.Label()
        Me.cboAnalysisField = New System.Windows.Forms.ComboBox()
        Me.Options = New System.Windows.Forms.TabPage()
        Me.Grp_SelPos = New System.Windows.Forms.GroupBox()
        Me.rb_BelowData = New System.Windows.Forms.RadioButton()
        Me.rb_RightofData = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rb_Chart = New System.Windows.Forms.RadioButton()
        Me.rb_SparkLine = New System.Windows.Forms.RadioButton()
        Me.grp_Selworksheet = New System.Windows.Forms.GroupBox()
        Me.rb_newsheet = New System.Windows.Forms.RadioButton()
        Me.rb_Activesheet = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Chk_MVF = New System.Windows.Forms.CheckBox()
        Me.Chk_Maximum = New System.Windows.Forms.CheckBox()
        Me.Chk_Minimum = New System.Windows.Forms.CheckBox()
        Me.Chk_Average = New System.Windows.Forms.CheckBox()
        Me.Chk_Sum = New System.Windows.Forms.CheckBox()
        Me.Chk_Count = New System.Windows.Forms.CheckBox()
        Me.Grp_TrendResultsOptions = New System.Windows.Forms.GroupBox()
        Me.Chk_Variances = New System.Windows.Forms.CheckBox()
        Me.Chk_Count_Occurrence = New System.Windows.Forms.CheckBox()
        Me.txt_Resultcondition = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.lbl_trendline = New System.Windows.Forms.Label()
        Me.cbo_TrendLineValue = New System.Windows.Forms.ComboBox()
        Me.txt_TrendCondtion = New System.Windows.Forms.TextBox()
        Me.Grp_Sparklines = New System.Windows.Forms.GroupBox()
        Me.rb_winLoss = New System.Windows.Forms.RadioButton()
        Me.rb_Column = New System.Windows.Forms.RadioButton()
        Me.rb_Lines = New System.Windows.Forms.RadioButton()
        Me.Grp_ChartOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_DisplayForm = New System.Windows.Forms.RadioButton()
        Me.Rb_WorkSheet = New System.Windows.Forms.RadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Cbo_AnalysisFld = New System.Windows.Forms.CheckedListBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.Condition = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Grp_Quadrants = New System.Windows.Forms.GroupBox()
        Me.Rb_XAndyAxis = New System.Windows.Forms.RadioButton()
        Me.Rb_Values = New System.Windows.Forms.RadioButton()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.SuspendLayout()
        Me.Grp_NumFieldSort.SuspendLayout()
        Me.Grp_PriFieldSort.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Options.SuspendLayout()
        Me.Grp_SelPos.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grp_Selworksheet.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Grp_TrendResultsOptions.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_Sparklines.SuspendLayout()
        Me.Grp_ChartOptions.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Condition.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Grp_Quadrants.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_OK, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 455)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(425, 38)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(73, 32)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(348, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(74, 32)
        Me.Btn_Cancel.TabIndex = 12
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(74, 32)
        Me.Btn_Help.TabIndex = 10
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(268, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(74, 32)
        Me.Btn_OK.TabIndex = 11
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox5, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(431, 496)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.Options)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.Condition)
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
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(422, 403)
        Me.TabControl1.TabIndex = 9
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxAnalysisClassifyAccumulateDummy)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(414, 372)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GrpBoxAnalysisClassifyAccumulateDummy
        '
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_Quadrants)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label9)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label7)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label6)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label4)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_NumFieldSort)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_PriFieldSort)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_Statistics)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox2)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Rb_Summary)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Rb_Details)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_All)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_Q4)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_Q3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_Q2)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_Q1)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label1)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Cbo_SummaryField)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Lbl_SummaryField)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Lbl_AnalysisField)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.cboAnalysisField)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Name = "GrpBoxAnalysisClassifyAccumulateDummy"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Size = New System.Drawing.Size(408, 366)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabIndex = 2
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(39, 259)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 51
        Me.Label9.Text = "STEP 4:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(39, 217)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "STEP 3:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(39, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(35, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "STEP 1:"
        '
        'Grp_NumFieldSort
        '
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColAsc)
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColDesc)
        Me.Grp_NumFieldSort.Location = New System.Drawing.Point(157, 169)
        Me.Grp_NumFieldSort.Name = "Grp_NumFieldSort"
        Me.Grp_NumFieldSort.Size = New System.Drawing.Size(233, 31)
        Me.Grp_NumFieldSort.TabIndex = 47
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
        Me.rb_TrColDesc.Location = New System.Drawing.Point(120, 8)
        Me.rb_TrColDesc.Name = "rb_TrColDesc"
        Me.rb_TrColDesc.Size = New System.Drawing.Size(82, 17)
        Me.rb_TrColDesc.TabIndex = 10
        Me.rb_TrColDesc.TabStop = True
        Me.rb_TrColDesc.Text = "Descending"
        Me.rb_TrColDesc.UseVisualStyleBackColor = True
        '
        'Grp_PriFieldSort
        '
        Me.Grp_PriFieldSort.Controls.Add(Me.rb_PriDescending)
        Me.Grp_PriFieldSort.Controls.Add(Me.rb_PriAscending)
        Me.Grp_PriFieldSort.Location = New System.Drawing.Point(157, 102)
        Me.Grp_PriFieldSort.Name = "Grp_PriFieldSort"
        Me.Grp_PriFieldSort.Size = New System.Drawing.Size(233, 31)
        Me.Grp_PriFieldSort.TabIndex = 46
        Me.Grp_PriFieldSort.TabStop = False
        Me.Grp_PriFieldSort.Visible = False
        '
        'rb_PriDescending
        '
        Me.rb_PriDescending.AutoSize = True
        Me.rb_PriDescending.Location = New System.Drawing.Point(120, 10)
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
        'Chk_Statistics
        '
        Me.Chk_Statistics.AutoSize = True
        Me.Chk_Statistics.Location = New System.Drawing.Point(6, 343)
        Me.Chk_Statistics.Name = "Chk_Statistics"
        Me.Chk_Statistics.Size = New System.Drawing.Size(68, 17)
        Me.Chk_Statistics.TabIndex = 45
        Me.Chk_Statistics.Text = "Statistics"
        Me.Chk_Statistics.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Rb_Descending)
        Me.GroupBox2.Controls.Add(Me.Rb_Ascending)
        Me.GroupBox2.Controls.Add(Me.Cbo_SelectFld)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 288)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(393, 50)
        Me.GroupBox2.TabIndex = 44
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Order by"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(11, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 52
        Me.Label11.Text = "STEP 5:"
        '
        'Rb_Descending
        '
        Me.Rb_Descending.AutoSize = True
        Me.Rb_Descending.Location = New System.Drawing.Point(151, 20)
        Me.Rb_Descending.Name = "Rb_Descending"
        Me.Rb_Descending.Size = New System.Drawing.Size(82, 17)
        Me.Rb_Descending.TabIndex = 45
        Me.Rb_Descending.TabStop = True
        Me.Rb_Descending.Text = "Descending"
        Me.Rb_Descending.UseVisualStyleBackColor = True
        '
        'Rb_Ascending
        '
        Me.Rb_Ascending.AutoSize = True
        Me.Rb_Ascending.Checked = True
        Me.Rb_Ascending.Location = New System.Drawing.Point(69, 20)
        Me.Rb_Ascending.Name = "Rb_Ascending"
        Me.Rb_Ascending.Size = New System.Drawing.Size(75, 17)
        Me.Rb_Ascending.TabIndex = 44
        Me.Rb_Ascending.TabStop = True
        Me.Rb_Ascending.Text = "Ascending"
        Me.Rb_Ascending.UseVisualStyleBackColor = True
        '
        'Cbo_SelectFld
        '
        Me.Cbo_SelectFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectFld.FormattingEnabled = True
        Me.Cbo_SelectFld.Items.AddRange(New Object() {"Count", "Sum - Primary"})
        Me.Cbo_SelectFld.Location = New System.Drawing.Point(248, 19)
        Me.Cbo_SelectFld.Name = "Cbo_SelectFld"
        Me.Cbo_SelectFld.Size = New System.Drawing.Size(136, 21)
        Me.Cbo_SelectFld.TabIndex = 43
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(93, 259)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Select Display Options :"
        '
        'Rb_Summary
        '
        Me.Rb_Summary.AutoSize = True
        Me.Rb_Summary.Location = New System.Drawing.Point(316, 257)
        Me.Rb_Summary.Name = "Rb_Summary"
        Me.Rb_Summary.Size = New System.Drawing.Size(68, 17)
        Me.Rb_Summary.TabIndex = 36
        Me.Rb_Summary.Text = "Summary"
        Me.Rb_Summary.UseVisualStyleBackColor = True
        '
        'Rb_Details
        '
        Me.Rb_Details.AutoSize = True
        Me.Rb_Details.Checked = True
        Me.Rb_Details.Location = New System.Drawing.Point(224, 257)
        Me.Rb_Details.Name = "Rb_Details"
        Me.Rb_Details.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Details.TabIndex = 35
        Me.Rb_Details.TabStop = True
        Me.Rb_Details.Text = "Details"
        Me.Rb_Details.UseVisualStyleBackColor = True
        '
        'Chk_All
        '
        Me.Chk_All.AutoSize = True
        Me.Chk_All.Checked = True
        Me.Chk_All.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_All.Location = New System.Drawing.Point(341, 217)
        Me.Chk_All.Name = "Chk_All"
        Me.Chk_All.Size = New System.Drawing.Size(37, 17)
        Me.Chk_All.TabIndex = 33
        Me.Chk_All.Text = "All"
        Me.Chk_All.UseVisualStyleBackColor = True
        '
        'Chk_Q4
        '
        Me.Chk_Q4.AutoSize = True
        Me.Chk_Q4.Checked = True
        Me.Chk_Q4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Q4.Location = New System.Drawing.Point(298, 217)
        Me.Chk_Q4.Name = "Chk_Q4"
        Me.Chk_Q4.Size = New System.Drawing.Size(40, 17)
        Me.Chk_Q4.TabIndex = 32
        Me.Chk_Q4.Text = "Q4"
        Me.Chk_Q4.UseVisualStyleBackColor = True
        '
        'Chk_Q3
        '
        Me.Chk_Q3.AutoSize = True
        Me.Chk_Q3.Checked = True
        Me.Chk_Q3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Q3.Location = New System.Drawing.Point(252, 218)
        Me.Chk_Q3.Name = "Chk_Q3"
        Me.Chk_Q3.Size = New System.Drawing.Size(40, 17)
        Me.Chk_Q3.TabIndex = 31
        Me.Chk_Q3.Text = "Q3"
        Me.Chk_Q3.UseVisualStyleBackColor = True
        '
        'Chk_Q2
        '
        Me.Chk_Q2.AutoSize = True
        Me.Chk_Q2.Checked = True
        Me.Chk_Q2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Q2.Location = New System.Drawing.Point(206, 218)
        Me.Chk_Q2.Name = "Chk_Q2"
        Me.Chk_Q2.Size = New System.Drawing.Size(40, 17)
        Me.Chk_Q2.TabIndex = 30
        Me.Chk_Q2.Text = "Q2"
        Me.Chk_Q2.UseVisualStyleBackColor = True
        '
        'Chk_Q1
        '
        Me.Chk_Q1.AutoSize = True
        Me.Chk_Q1.Checked = True
        Me.Chk_Q1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Q1.Location = New System.Drawing.Point(160, 218)
        Me.Chk_Q1.Name = "Chk_Q1"
        Me.Chk_Q1.Size = New System.Drawing.Size(40, 17)
        Me.Chk_Q1.TabIndex = 29
        Me.Chk_Q1.Text = "Q1"
        Me.Chk_Q1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(103, 218)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Type :"
        '
        'Cbo_SummaryField
        '
        Me.Cbo_SummaryField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SummaryField.FormattingEnabled = True
        Me.Cbo_SummaryField.Location = New System.Drawing.Point(157, 142)
        Me.Cbo_SummaryField.Name = "Cbo_SummaryField"
        Me.Cbo_SummaryField.Size = New System.Drawing.Size(233, 21)
        Me.Cbo_SummaryField.TabIndex = 14
        '
        'Lbl_SummaryField
        '
        Me.Lbl_SummaryField.AutoSize = True
        Me.Lbl_SummaryField.Location = New System.Drawing.Point(22, 145)
        Me.Lbl_SummaryField.Name = "Lbl_SummaryField"
        Me.Lbl_SummaryField.Size = New System.Drawing.Size(122, 13)
        Me.Lbl_SummaryField.TabIndex = 13
        Me.Lbl_SummaryField.Text = "Select Secondary Field :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Lbl_AnalysisField
        '
        Me.Lbl_AnalysisField.AutoSize = True
        Me.Lbl_AnalysisField.Location = New System.Drawing.Point(35, 78)
        Me.Lbl_AnalysisField.Name = "Lbl_AnalysisField"
        Me.Lbl_AnalysisField.Size = New System.Drawing.Size(105, 13)
        Me.Lbl_AnalysisField.TabIndex = 10
        Me.Lbl_AnalysisField.Text = "Select Primary Field :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cboAnalysisField
        '
        Me.cboAnalysisField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnalysisField.FormattingEnabled = True
        Me.cboAnalysisField.Location = New System.Drawing.Point(157, 75)
        Me.cboAnalysisField.Name = "cboAnalysisField"
        Me.cboAnalysisField.Size = New System.Drawing.Size(233, 21)
        Me.cboAnalysisField.TabIndex = 1
        '
        'Options
        '
        Me.Options.BackColor = System.Drawing.SystemColors.Control
        Me.Options.Controls.Add(Me.Grp_SelPos)
        Me.Options.Controls.Add(Me.GroupBox3)
        Me.Options.Controls.Add(Me.grp_Selworksheet)
        Me.Options.Controls.Add(Me.Chk_SelectAll)
        Me.Options.Controls.Add(Me.GroupBox4)
        Me.Options.Controls.Add(Me.Grp_TrendResultsOptions)
        Me.Options.Controls.Add(Me.Grp_Sparklines)
        Me.Options.Controls.Add(Me.Grp_ChartOptions)
        Me.Options.Location = New System.Drawing.Point(4, 27)
        Me.Options.Name = "Options"
        Me.Options.Size = New System.Drawing.Size(414, 350)
        Me.Options.TabIndex = 4
        Me.Options.Text = "Options"
        '
        'Grp_SelPos
        '
        Me.Grp_SelPos.Controls.Add(Me.rb_BelowData)
        Me.Grp_SelPos.Controls.Add(Me.rb_RightofData)
        Me.Grp_SelPos.Location = New System.Drawing.Point(5, 299)
        Me.Grp_SelPos.Name = "Grp_SelPos"
        Me.Grp_SelPos.Size = New System.Drawing.Size(404, 45)
        Me.Grp_SelPos.TabIndex = 98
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rb_Chart)
        Me.GroupBox3.Controls.Add(Me.rb_SparkLine)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 159)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(307, 32)
        Me.GroupBox3.TabIndex = 102
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Display Options :"
        '
        'rb_Chart
        '
        Me.rb_Chart.AutoSize = True
        Me.rb_Chart.Location = New System.Drawing.Point(229, 9)
        Me.rb_Chart.Name = "rb_Chart"
        Me.rb_Chart.Size = New System.Drawing.Size(50, 17)
        Me.rb_Chart.TabIndex = 42
        Me.rb_Chart.Text = "Chart"
        Me.rb_Chart.UseVisualStyleBackColor = True
        '
        'rb_SparkLine
        '
        Me.rb_SparkLine.AutoSize = True
        Me.rb_SparkLine.Checked = True
        Me.rb_SparkLine.Location = New System.Drawing.Point(126, 9)
        Me.rb_SparkLine.Name = "rb_SparkLine"
        Me.rb_SparkLine.Size = New System.Drawing.Size(74, 17)
        Me.rb_SparkLine.TabIndex = 41
        Me.rb_SparkLine.TabStop = True
        Me.rb_SparkLine.Text = "Sparklines"
        Me.rb_SparkLine.UseVisualStyleBackColor = True
        '
        'grp_Selworksheet
        '
        Me.grp_Selworksheet.Controls.Add(Me.rb_newsheet)
        Me.grp_Selworksheet.Controls.Add(Me.rb_Activesheet)
        Me.grp_Selworksheet.Location = New System.Drawing.Point(5, 249)
        Me.grp_Selworksheet.Name = "grp_Selworksheet"
        Me.grp_Selworksheet.Size = New System.Drawing.Size(404, 44)
        Me.grp_Selworksheet.TabIndex = 97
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
        Me.Chk_SelectAll.Location = New System.Drawing.Point(339, 159)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 100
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
        Me.GroupBox4.Location = New System.Drawing.Point(5, 108)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(404, 48)
        Me.GroupBox4.TabIndex = 99
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Statistics :"
        '
        'Chk_MVF
        '
        Me.Chk_MVF.AutoSize = True
        Me.Chk_MVF.Location = New System.Drawing.Point(350, 20)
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
        Me.Chk_Maximum.Location = New System.Drawing.Point(290, 20)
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
        Me.Chk_Minimum.Location = New System.Drawing.Point(230, 20)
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
        Me.Chk_Average.Location = New System.Drawing.Point(149, 20)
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
        Me.Chk_Sum.Location = New System.Drawing.Point(88, 20)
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
        Me.Chk_Count.Location = New System.Drawing.Point(22, 20)
        Me.Chk_Count.Name = "Chk_Count"
        Me.Chk_Count.Size = New System.Drawing.Size(54, 17)
        Me.Chk_Count.TabIndex = 0
        Me.Chk_Count.Text = "Count"
        Me.Chk_Count.UseVisualStyleBackColor = True
        '
        'Grp_TrendResultsOptions
        '
        Me.Grp_TrendResultsOptions.Controls.Add(Me.Chk_Variances)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.Chk_Count_Occurrence)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.txt_Resultcondition)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.DataGridView1)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.lbl_trendline)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.cbo_TrendLineValue)
        Me.Grp_TrendResultsOptions.Controls.Add(Me.txt_TrendCondtion)
        Me.Grp_TrendResultsOptions.Location = New System.Drawing.Point(5, 3)
        Me.Grp_TrendResultsOptions.Name = "Grp_TrendResultsOptions"
        Me.Grp_TrendResultsOptions.Size = New System.Drawing.Size(404, 102)
        Me.Grp_TrendResultsOptions.TabIndex = 49
        Me.Grp_TrendResultsOptions.TabStop = False
        Me.Grp_TrendResultsOptions.Text = "Result Conditions/Options :"
        '
        'Chk_Variances
        '
        Me.Chk_Variances.AutoSize = True
        Me.Chk_Variances.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Variances.Location = New System.Drawing.Point(74, 72)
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
        Me.Chk_Count_Occurrence.Location = New System.Drawing.Point(75, 46)
        Me.Chk_Count_Occurrence.Name = "Chk_Count_Occurrence"
        Me.Chk_Count_Occurrence.Size = New System.Drawing.Size(134, 17)
        Me.Chk_Count_Occurrence.TabIndex = 54
        Me.Chk_Count_Occurrence.Text = "Count (Occurrence) > :"
        Me.Chk_Count_Occurrence.UseVisualStyleBackColor = True
        '
        'txt_Resultcondition
        '
        Me.txt_Resultcondition.Location = New System.Drawing.Point(219, 72)
        Me.txt_Resultcondition.Name = "txt_Resultcondition"
        Me.txt_Resultcondition.Size = New System.Drawing.Size(51, 20)
        Me.txt_Resultcondition.TabIndex = 51
        '
        'DataGridView1
        '
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(345, 11)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(25, 21)
        Me.DataGridView1.TabIndex = 48
        Me.DataGridView1.Visible = False
        '
        'lbl_trendline
        '
        Me.lbl_trendline.AutoSize = True
        Me.lbl_trendline.Location = New System.Drawing.Point(89, 22)
        Me.lbl_trendline.Name = "lbl_trendline"
        Me.lbl_trendline.Size = New System.Drawing.Size(91, 13)
        Me.lbl_trendline.TabIndex = 37
        Me.lbl_trendline.Text = "TrendLine Value :"
        '
        'cbo_TrendLineValue
        '
        Me.cbo_TrendLineValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_TrendLineValue.FormattingEnabled = True
        Me.cbo_TrendLineValue.Items.AddRange(New Object() {"Quadrants-1", "Quadrants-2", "Quadrants-3", "Quadrants-4", "Quadrants-All"})
        Me.cbo_TrendLineValue.Location = New System.Drawing.Point(186, 19)
        Me.cbo_TrendLineValue.Name = "cbo_TrendLineValue"
        Me.cbo_TrendLineValue.Size = New System.Drawing.Size(127, 21)
        Me.cbo_TrendLineValue.TabIndex = 38
        '
        'txt_TrendCondtion
        '
        Me.txt_TrendCondtion.Location = New System.Drawing.Point(220, 46)
        Me.txt_TrendCondtion.Name = "txt_TrendCondtion"
        Me.txt_TrendCondtion.Size = New System.Drawing.Size(50, 20)
        Me.txt_TrendCondtion.TabIndex = 40
        '
        'Grp_Sparklines
        '
        Me.Grp_Sparklines.Controls.Add(Me.rb_winLoss)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Column)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Lines)
        Me.Grp_Sparklines.Location = New System.Drawing.Point(5, 197)
        Me.Grp_Sparklines.Name = "Grp_Sparklines"
        Me.Grp_Sparklines.Size = New System.Drawing.Size(404, 46)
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
        Me.Grp_ChartOptions.Location = New System.Drawing.Point(5, 197)
        Me.Grp_ChartOptions.Name = "Grp_ChartOptions"
        Me.Grp_ChartOptions.Size = New System.Drawing.Size(404, 46)
        Me.Grp_ChartOptions.TabIndex = 101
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
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Cbo_AnalysisFld)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(414, 350)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "Group By"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(27, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 13)
        Me.Label5.TabIndex = 71
        Me.Label5.Text = "Select Analysis Field :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Cbo_AnalysisFld
        '
        Me.Cbo_AnalysisFld.CheckOnClick = True
        Me.Cbo_AnalysisFld.FormattingEnabled = True
        Me.Cbo_AnalysisFld.Location = New System.Drawing.Point(30, 54)
        Me.Cbo_AnalysisFld.Name = "Cbo_AnalysisFld"
        Me.Cbo_AnalysisFld.Size = New System.Drawing.Size(324, 169)
        Me.Cbo_AnalysisFld.TabIndex = 69
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.TextBox6)
        Me.TabPage1.Controls.Add(Me.TextBox5)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(414, 350)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Select Field"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(58, 102)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(31, 20)
        Me.TextBox6.TabIndex = 50
        Me.TextBox6.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(58, 76)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(31, 20)
        Me.TextBox5.TabIndex = 49
        Me.TextBox5.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(58, 53)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(31, 20)
        Me.TextBox4.TabIndex = 48
        Me.TextBox4.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(21, 102)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(31, 20)
        Me.TextBox3.TabIndex = 47
        Me.TextBox3.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(21, 76)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(31, 20)
        Me.TextBox2.TabIndex = 46
        Me.TextBox2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(21, 53)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(31, 20)
        Me.TextBox1.TabIndex = 45
        Me.TextBox1.Visible = False
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(132, 130)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(38, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(132, 15)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(199, 109)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'Condition
        '
        Me.Condition.BackColor = System.Drawing.SystemColors.Control
        Me.Condition.Controls.Add(Me.GroupBox1)
        Me.Condition.Location = New System.Drawing.Point(4, 27)
        Me.Condition.Name = "Condition"
        Me.Condition.Size = New System.Drawing.Size(414, 350)
        Me.Condition.TabIndex = 2
        Me.Condition.Text = "Condition"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(414, 350)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(16, 22)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(322, 72)
        Me.GrpBoxConditionDummy.TabIndex = 9
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(227, 50)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(69, 13)
        Me.lblEnterQuery.TabIndex = 1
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
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Rb_ExcelSheet)
        Me.GroupBox5.Controls.Add(Me.Rb_ResultForm)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 412)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(418, 36)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(222, 13)
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(82, 17)
        Me.Rb_ExcelSheet.TabIndex = 5
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.AutoSize = True
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ResultForm.Location = New System.Drawing.Point(87, 12)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 4
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Grp_Quadrants
        '
        Me.Grp_Quadrants.Controls.Add(Me.Rb_Values)
        Me.Grp_Quadrants.Controls.Add(Me.Rb_XAndyAxis)
        Me.Grp_Quadrants.Location = New System.Drawing.Point(12, 13)
        Me.Grp_Quadrants.Name = "Grp_Quadrants"
        Me.Grp_Quadrants.Size = New System.Drawing.Size(387, 40)
        Me.Grp_Quadrants.TabIndex = 52
        Me.Grp_Quadrants.TabStop = False
        Me.Grp_Quadrants.Text = "Quadrants Based On :"
        '
        'Rb_XAndyAxis
        '
        Me.Rb_XAndyAxis.AutoSize = True
        Me.Rb_XAndyAxis.Checked = True
        Me.Rb_XAndyAxis.Location = New System.Drawing.Point(145, 16)
        Me.Rb_XAndyAxis.Name = "Rb_XAndyAxis"
        Me.Rb_XAndyAxis.Size = New System.Drawing.Size(73, 17)
        Me.Rb_XAndyAxis.TabIndex = 0
        Me.Rb_XAndyAxis.TabStop = True
        Me.Rb_XAndyAxis.Text = "X && Y Axis"
        Me.Rb_XAndyAxis.UseVisualStyleBackColor = True
        '
        'Rb_Values
        '
        Me.Rb_Values.AutoSize = True
        Me.Rb_Values.Location = New System.Drawing.Point(249, 16)
        Me.Rb_Values.Name = "Rb_Values"
        Me.Rb_Values.Size = New System.Drawing.Size(86, 17)
        Me.Rb_Values.TabIndex = 1
        Me.Rb_Values.Text = "Values (25%)"
        Me.Rb_Values.UseVisualStyleBackColor = True
        '
        'Frm_Data_PatternAnalysis1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 496)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Data_PatternAnalysis1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quadrants"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.PerformLayout()
        Me.Grp_NumFieldSort.ResumeLayout(False)
        Me.Grp_NumFieldSort.PerformLayout()
        Me.Grp_PriFieldSort.ResumeLayout(False)
        Me.Grp_PriFieldSort.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Options.ResumeLayout(False)
        Me.Options.PerformLayout()
        Me.Grp_SelPos.ResumeLayout(False)
        Me.Grp_SelPos.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grp_Selworksheet.ResumeLayout(False)
        Me.grp_Selworksheet.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Grp_TrendResultsOptions.ResumeLayout(False)
        Me.Grp_TrendResultsOptions.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_Sparklines.ResumeLayout(False)
        Me.Grp_Sparklines.PerformLayout()
        Me.Grp_ChartOptions.ResumeLayout(False)
        Me.Grp_ChartOptions.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Condition.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Grp_Quadrants.ResumeLayout(False)
        Me.Grp_Quadrants.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
