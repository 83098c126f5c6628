Partial Class Frm_MVF
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_MVF))
        Me.cbo_MVFField = New System.Windows.Forms.ComboBox
        Me.txtTo = New System.Windows.Forms.NumericUpDown
        Me.Input = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Chk_2ndMVF = New System.Windows.Forms.CheckBox
        Me.Chk_1stMVF = New System.Windows.Forms.CheckBox
        Me.Grp_MvfFieldSort = New System.Windows.Forms.GroupBox
        Me.rb_PriDescending = New System.Windows.Forms.RadioButton
        Me.rb_PriAscending = New System.Windows.Forms.RadioButton
        Me.Grp_NumFieldSort = New System.Windows.Forms.GroupBox
        Me.rb_TrColAsc = New System.Windows.Forms.RadioButton
        Me.rb_TrColDesc = New System.Windows.Forms.RadioButton
        Me.grp_DisplaySortOPtion = New System.Windows.Forms.GroupBox
        Me.Rb_Descending = New System.Windows.Forms.RadioButton
        Me.Rb_Ascending = New System.Windows.Forms.RadioButton
        Me.Cbo_NumericField = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.grpBy = New System.Windows.Forms.TabPage
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox
        Me.ConditionRange = New System.Windows.Forms.TabPage
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox
        Me.txtFrom = New System.Windows.Forms.NumericUpDown
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.OptRange = New System.Windows.Forms.RadioButton
        Me.OptAll = New System.Windows.Forms.RadioButton
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox
        Me.lblEnterQuery = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCondition = New System.Windows.Forms.TextBox
        Me.CmdFX = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl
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
        Me.grp_TrResultOption = New System.Windows.Forms.GroupBox
        Me.Chk_Variances = New System.Windows.Forms.CheckBox
        Me.Chk_Count_Occurrence = New System.Windows.Forms.CheckBox
        Me.txt_Resultcondition = New System.Windows.Forms.TextBox
        Me.txt_TrConditionVal = New System.Windows.Forms.TextBox
        Me.Grp_Sparklines = New System.Windows.Forms.GroupBox
        Me.rb_winLoss = New System.Windows.Forms.RadioButton
        Me.rb_Column = New System.Windows.Forms.RadioButton
        Me.rb_Lines = New System.Windows.Forms.RadioButton
        Me.Grp_ChartOptions = New System.Windows.Forms.GroupBox
        Me.Rb_DisplayForm = New System.Windows.Forms.RadioButton
        Me.Rb_WorkSheet = New System.Windows.Forms.RadioButton
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Input.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_MvfFieldSort.SuspendLayout()
        Me.Grp_NumFieldSort.SuspendLayout()
        Me.grp_DisplaySortOPtion.SuspendLayout()
        Me.grpBy.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisClassifyConditionRngedummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Grp_SelPos.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grp_Selworksheet.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grp_TrResultOption.SuspendLayout()
        Me.Grp_Sparklines.SuspendLayout()
        Me.Grp_ChartOptions.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbo_MVFField
        '
        Me.cbo_MVFField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_MVFField.FormattingEnabled = True
        Me.cbo_MVFField.Location = New System.Drawing.Point(141, 28)
        Me.cbo_MVFField.Name = "cbo_MVFField"
        Me.cbo_MVFField.Size = New System.Drawing.Size(198, 21)
        Me.cbo_MVFField.TabIndex = 1
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(239, 81)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(77, 20)
        Me.txtTo.TabIndex = 5
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Label9)
        Me.Input.Controls.Add(Me.Label8)
        Me.Input.Controls.Add(Me.Label7)
        Me.Input.Controls.Add(Me.Label6)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.Grp_MvfFieldSort)
        Me.Input.Controls.Add(Me.Grp_NumFieldSort)
        Me.Input.Controls.Add(Me.grp_DisplaySortOPtion)
        Me.Input.Controls.Add(Me.Cbo_NumericField)
        Me.Input.Controls.Add(Me.Label4)
        Me.Input.Controls.Add(Me.Label3)
        Me.Input.Controls.Add(Me.cbo_MVFField)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(403, 334)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(19, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "STEP 1:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(19, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "STEP 2:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(19, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "STEP 3:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(19, 251)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "STEP 4:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_2ndMVF)
        Me.GroupBox1.Controls.Add(Me.Chk_1stMVF)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 267)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(355, 53)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Result Option"
        '
        'Chk_2ndMVF
        '
        Me.Chk_2ndMVF.AutoSize = True
        Me.Chk_2ndMVF.Location = New System.Drawing.Point(213, 20)
        Me.Chk_2ndMVF.Name = "Chk_2ndMVF"
        Me.Chk_2ndMVF.Size = New System.Drawing.Size(69, 17)
        Me.Chk_2ndMVF.TabIndex = 20
        Me.Chk_2ndMVF.Text = "2nd MVF"
        Me.Chk_2ndMVF.UseVisualStyleBackColor = True
        '
        'Chk_1stMVF
        '
        Me.Chk_1stMVF.AutoSize = True
        Me.Chk_1stMVF.Checked = True
        Me.Chk_1stMVF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_1stMVF.Location = New System.Drawing.Point(119, 20)
        Me.Chk_1stMVF.Name = "Chk_1stMVF"
        Me.Chk_1stMVF.Size = New System.Drawing.Size(65, 17)
        Me.Chk_1stMVF.TabIndex = 19
        Me.Chk_1stMVF.Text = "1st MVF"
        Me.Chk_1stMVF.UseVisualStyleBackColor = True
        '
        'Grp_MvfFieldSort
        '
        Me.Grp_MvfFieldSort.Controls.Add(Me.rb_PriDescending)
        Me.Grp_MvfFieldSort.Controls.Add(Me.rb_PriAscending)
        Me.Grp_MvfFieldSort.Location = New System.Drawing.Point(141, 56)
        Me.Grp_MvfFieldSort.Name = "Grp_MvfFieldSort"
        Me.Grp_MvfFieldSort.Size = New System.Drawing.Size(198, 31)
        Me.Grp_MvfFieldSort.TabIndex = 17
        Me.Grp_MvfFieldSort.TabStop = False
        Me.Grp_MvfFieldSort.Visible = False
        '
        'rb_PriDescending
        '
        Me.rb_PriDescending.AutoSize = True
        Me.rb_PriDescending.Location = New System.Drawing.Point(111, 10)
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
        'Grp_NumFieldSort
        '
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColAsc)
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColDesc)
        Me.Grp_NumFieldSort.Location = New System.Drawing.Point(141, 137)
        Me.Grp_NumFieldSort.Name = "Grp_NumFieldSort"
        Me.Grp_NumFieldSort.Size = New System.Drawing.Size(198, 31)
        Me.Grp_NumFieldSort.TabIndex = 16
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
        Me.rb_TrColDesc.Location = New System.Drawing.Point(113, 8)
        Me.rb_TrColDesc.Name = "rb_TrColDesc"
        Me.rb_TrColDesc.Size = New System.Drawing.Size(82, 17)
        Me.rb_TrColDesc.TabIndex = 10
        Me.rb_TrColDesc.TabStop = True
        Me.rb_TrColDesc.Text = "Descending"
        Me.rb_TrColDesc.UseVisualStyleBackColor = True
        '
        'grp_DisplaySortOPtion
        '
        Me.grp_DisplaySortOPtion.Controls.Add(Me.Rb_Descending)
        Me.grp_DisplaySortOPtion.Controls.Add(Me.Rb_Ascending)
        Me.grp_DisplaySortOPtion.Location = New System.Drawing.Point(22, 191)
        Me.grp_DisplaySortOPtion.Name = "grp_DisplaySortOPtion"
        Me.grp_DisplaySortOPtion.Size = New System.Drawing.Size(355, 49)
        Me.grp_DisplaySortOPtion.TabIndex = 5
        Me.grp_DisplaySortOPtion.TabStop = False
        Me.grp_DisplaySortOPtion.Text = "Display Option "
        '
        'Rb_Descending
        '
        Me.Rb_Descending.AutoSize = True
        Me.Rb_Descending.Checked = True
        Me.Rb_Descending.Location = New System.Drawing.Point(213, 19)
        Me.Rb_Descending.Name = "Rb_Descending"
        Me.Rb_Descending.Size = New System.Drawing.Size(82, 17)
        Me.Rb_Descending.TabIndex = 8
        Me.Rb_Descending.TabStop = True
        Me.Rb_Descending.Text = "Descending"
        Me.Rb_Descending.UseVisualStyleBackColor = True
        '
        'Rb_Ascending
        '
        Me.Rb_Ascending.AutoSize = True
        Me.Rb_Ascending.Location = New System.Drawing.Point(119, 19)
        Me.Rb_Ascending.Name = "Rb_Ascending"
        Me.Rb_Ascending.Size = New System.Drawing.Size(75, 17)
        Me.Rb_Ascending.TabIndex = 7
        Me.Rb_Ascending.Text = "Ascending"
        Me.Rb_Ascending.UseVisualStyleBackColor = True
        '
        'Cbo_NumericField
        '
        Me.Cbo_NumericField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_NumericField.FormattingEnabled = True
        Me.Cbo_NumericField.Location = New System.Drawing.Point(141, 109)
        Me.Cbo_NumericField.Name = "Cbo_NumericField"
        Me.Cbo_NumericField.Size = New System.Drawing.Size(198, 21)
        Me.Cbo_NumericField.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Select Numeric Field"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Select MVF Field"
        '
        'grpBy
        '
        Me.grpBy.BackColor = System.Drawing.SystemColors.Window
        Me.grpBy.Controls.Add(Me.GrpBoxGroupOn)
        Me.grpBy.Location = New System.Drawing.Point(4, 27)
        Me.grpBy.Name = "grpBy"
        Me.grpBy.Size = New System.Drawing.Size(403, 334)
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
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(403, 334)
        Me.GrpBoxGroupOn.TabIndex = 2
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(20, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Selected Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(23, 42)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(341, 199)
        Me.lstGrpSelFlds.TabIndex = 37
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(403, 334)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(26, 215)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 41
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(23, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(26, 48)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 154)
        Me.Lst_SelInputFld.TabIndex = 39
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlClassifyConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(403, 334)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Location = New System.Drawing.Point(30, 9)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Size = New System.Drawing.Size(353, 236)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabIndex = 0
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabStop = False
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(15, 96)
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
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(15, 20)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(322, 72)
        Me.GrpBoxConditionDummy.TabIndex = 8
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(247, 52)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(69, 13)
        Me.lblEnterQuery.TabIndex = 73
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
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
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(336, 406)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp.Location = New System.Drawing.Point(6, 406)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(73, 25)
        Me.cmdHelp.TabIndex = 9
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(259, 406)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.grpBy)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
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
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(411, 365)
        Me.TabControl1.TabIndex = 8
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Grp_SelPos)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.grp_Selworksheet)
        Me.TabPage2.Controls.Add(Me.Chk_SelectAll)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.grp_TrResultOption)
        Me.TabPage2.Controls.Add(Me.Grp_Sparklines)
        Me.TabPage2.Controls.Add(Me.Grp_ChartOptions)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(403, 334)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Options"
        '
        'Grp_SelPos
        '
        Me.Grp_SelPos.Controls.Add(Me.rb_BelowData)
        Me.Grp_SelPos.Controls.Add(Me.rb_RightofData)
        Me.Grp_SelPos.Location = New System.Drawing.Point(11, 282)
        Me.Grp_SelPos.Name = "Grp_SelPos"
        Me.Grp_SelPos.Size = New System.Drawing.Size(387, 45)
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
        Me.GroupBox2.Location = New System.Drawing.Point(11, 142)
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
        Me.rb_SparkLine.TabIndex = 7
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
        Me.rb_Chart.TabIndex = 8
        Me.rb_Chart.Text = "Chart"
        Me.rb_Chart.UseVisualStyleBackColor = True
        '
        'grp_Selworksheet
        '
        Me.grp_Selworksheet.Controls.Add(Me.rb_newsheet)
        Me.grp_Selworksheet.Controls.Add(Me.rb_Activesheet)
        Me.grp_Selworksheet.Location = New System.Drawing.Point(11, 232)
        Me.grp_Selworksheet.Name = "grp_Selworksheet"
        Me.grp_Selworksheet.Size = New System.Drawing.Size(387, 44)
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
        Me.Chk_SelectAll.Location = New System.Drawing.Point(331, 141)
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
        Me.GroupBox4.Location = New System.Drawing.Point(11, 87)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(387, 48)
        Me.GroupBox4.TabIndex = 93
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Statistics :"
        '
        'Chk_MVF
        '
        Me.Chk_MVF.AutoSize = True
        Me.Chk_MVF.Location = New System.Drawing.Point(333, 19)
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
        Me.Chk_Maximum.Location = New System.Drawing.Point(279, 19)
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
        Me.Chk_Minimum.Location = New System.Drawing.Point(226, 19)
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
        Me.Chk_Average.Location = New System.Drawing.Point(147, 19)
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
        Me.Chk_Sum.Location = New System.Drawing.Point(92, 19)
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
        'grp_TrResultOption
        '
        Me.grp_TrResultOption.Controls.Add(Me.Chk_Variances)
        Me.grp_TrResultOption.Controls.Add(Me.Chk_Count_Occurrence)
        Me.grp_TrResultOption.Controls.Add(Me.txt_Resultcondition)
        Me.grp_TrResultOption.Controls.Add(Me.txt_TrConditionVal)
        Me.grp_TrResultOption.Location = New System.Drawing.Point(11, 9)
        Me.grp_TrResultOption.Name = "grp_TrResultOption"
        Me.grp_TrResultOption.Size = New System.Drawing.Size(387, 73)
        Me.grp_TrResultOption.TabIndex = 16
        Me.grp_TrResultOption.TabStop = False
        Me.grp_TrResultOption.Text = "Result Conditions/Options :"
        Me.grp_TrResultOption.Visible = False
        '
        'Chk_Variances
        '
        Me.Chk_Variances.AutoSize = True
        Me.Chk_Variances.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Variances.Location = New System.Drawing.Point(45, 42)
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
        Me.Chk_Count_Occurrence.Location = New System.Drawing.Point(46, 19)
        Me.Chk_Count_Occurrence.Name = "Chk_Count_Occurrence"
        Me.Chk_Count_Occurrence.Size = New System.Drawing.Size(134, 17)
        Me.Chk_Count_Occurrence.TabIndex = 54
        Me.Chk_Count_Occurrence.Text = "Count (Occurrence) > :"
        Me.Chk_Count_Occurrence.UseVisualStyleBackColor = True
        '
        'txt_Resultcondition
        '
        Me.txt_Resultcondition.Location = New System.Drawing.Point(195, 45)
        Me.txt_Resultcondition.Name = "txt_Resultcondition"
        Me.txt_Resultcondition.Size = New System.Drawing.Size(80, 20)
        Me.txt_Resultcondition.TabIndex = 49
        '
        'txt_TrConditionVal
        '
        Me.txt_TrConditionVal.Location = New System.Drawing.Point(195, 19)
        Me.txt_TrConditionVal.Name = "txt_TrConditionVal"
        Me.txt_TrConditionVal.Size = New System.Drawing.Size(80, 20)
        Me.txt_TrConditionVal.TabIndex = 1
        '
        'Grp_Sparklines
        '
        Me.Grp_Sparklines.Controls.Add(Me.rb_winLoss)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Column)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Lines)
        Me.Grp_Sparklines.Location = New System.Drawing.Point(11, 180)
        Me.Grp_Sparklines.Name = "Grp_Sparklines"
        Me.Grp_Sparklines.Size = New System.Drawing.Size(387, 46)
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
        Me.Grp_ChartOptions.Location = New System.Drawing.Point(11, 180)
        Me.Grp_ChartOptions.Name = "Grp_ChartOptions"
        Me.Grp_ChartOptions.Size = New System.Drawing.Size(387, 46)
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
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(6, 370)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(403, 31)
        Me.Grp_ResultOption.TabIndex = 50
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(164, 9)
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
        Me.Rb_ResultForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ResultForm.Location = New System.Drawing.Point(43, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 405)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 59
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_MVF
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(413, 434)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_MVF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Maximum Variance Factor"
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_MvfFieldSort.ResumeLayout(False)
        Me.Grp_MvfFieldSort.PerformLayout()
        Me.Grp_NumFieldSort.ResumeLayout(False)
        Me.Grp_NumFieldSort.PerformLayout()
        Me.grp_DisplaySortOPtion.ResumeLayout(False)
        Me.grp_DisplaySortOPtion.PerformLayout()
        Me.grpBy.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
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
        Me.grp_TrResultOption.ResumeLayout(False)
        Me.grp_TrResultOption.PerformLayout()
        Me.Grp_Sparklines.ResumeLayout(False)
        Me.Grp_Sparklines.PerformLayout()
        Me.Grp_ChartOptions.ResumeLayout(False)
        Me.Grp_ChartOptions.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
