Partial Class Frm_NumericAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_NumericAnalysis))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.txtResultIncrementValue = New System.Windows.Forms.TextBox()
        Me.txtResultMinValue = New System.Windows.Forms.TextBox()
        Me.txtResultMaxValue = New System.Windows.Forms.TextBox()
        Me.cboFieldToTotal = New System.Windows.Forms.ComboBox()
        Me.cboFieldToStratify = New System.Windows.Forms.ComboBox()
        Me.lblIncrementValue = New System.Windows.Forms.Label()
        Me.lblMaxValue = New System.Windows.Forms.Label()
        Me.lblMinValue = New System.Windows.Forms.Label()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisStratNumericConRange = New System.Windows.Forms.GroupBox()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblFieldtoTotal = New System.Windows.Forms.Label()
        Me.tabCtrlNumericStrat = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Chk_Statistics = New System.Windows.Forms.CheckBox()
        Me.buttonFinish = New System.Windows.Forms.Button()
        Me.buttonNext = New System.Windows.Forms.Button()
        Me.buttonPrevious = New System.Windows.Forms.Button()
        Me.buttonClose = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.NumericStratiDummyGrpBox = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Rb_Sum2Flds = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleFld = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GrpBoxNumericStratDummy = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.LowerLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UpperLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.radioFreeInterval = New System.Windows.Forms.RadioButton()
        Me.radioAutoFill = New System.Windows.Forms.RadioButton()
        Me.GrpBoxNumericStratDummyContent = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblFieldtoStratify = New System.Windows.Forms.Label()
        Me.grpby = New System.Windows.Forms.TabPage()
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.buttonNumStratHelp = New System.Windows.Forms.Button()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Grp_SumOfTwoFlds = New System.Windows.Forms.GroupBox()
        Me.Rb_StratifySumOfTwoFlds = New System.Windows.Forms.RadioButton()
        Me.TabPage1.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisStratNumericConRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.tabCtrlNumericStrat.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.NumericStratiDummyGrpBox.SuspendLayout()
        Me.GrpBoxNumericStratDummy.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxNumericStratDummyContent.SuspendLayout()
        Me.grpby.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.Grp_SumOfTwoFlds.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(26, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Selected Fields:"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(470, 366)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(22, 295)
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
        Me.Label2.Location = New System.Drawing.Point(19, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(22, 58)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 229)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'txtResultIncrementValue
        '
        Me.txtResultIncrementValue.Location = New System.Drawing.Point(293, 71)
        Me.txtResultIncrementValue.MaxLength = 15
        Me.txtResultIncrementValue.Name = "txtResultIncrementValue"
        Me.txtResultIncrementValue.Size = New System.Drawing.Size(110, 20)
        Me.txtResultIncrementValue.TabIndex = 2
        '
        'txtResultMinValue
        '
        Me.txtResultMinValue.Location = New System.Drawing.Point(293, 15)
        Me.txtResultMinValue.Name = "txtResultMinValue"
        Me.txtResultMinValue.Size = New System.Drawing.Size(110, 20)
        Me.txtResultMinValue.TabIndex = 1
        '
        'txtResultMaxValue
        '
        Me.txtResultMaxValue.Location = New System.Drawing.Point(293, 42)
        Me.txtResultMaxValue.Name = "txtResultMaxValue"
        Me.txtResultMaxValue.Size = New System.Drawing.Size(110, 20)
        Me.txtResultMaxValue.TabIndex = 1
        '
        'cboFieldToTotal
        '
        Me.cboFieldToTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldToTotal.FormattingEnabled = True
        Me.cboFieldToTotal.Location = New System.Drawing.Point(89, 42)
        Me.cboFieldToTotal.Name = "cboFieldToTotal"
        Me.cboFieldToTotal.Size = New System.Drawing.Size(112, 21)
        Me.cboFieldToTotal.TabIndex = 1
        '
        'cboFieldToStratify
        '
        Me.cboFieldToStratify.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldToStratify.FormattingEnabled = True
        Me.cboFieldToStratify.Location = New System.Drawing.Point(89, 15)
        Me.cboFieldToStratify.Name = "cboFieldToStratify"
        Me.cboFieldToStratify.Size = New System.Drawing.Size(112, 21)
        Me.cboFieldToStratify.TabIndex = 5
        '
        'lblIncrementValue
        '
        Me.lblIncrementValue.AutoSize = True
        Me.lblIncrementValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIncrementValue.Location = New System.Drawing.Point(204, 71)
        Me.lblIncrementValue.Name = "lblIncrementValue"
        Me.lblIncrementValue.Size = New System.Drawing.Size(84, 13)
        Me.lblIncrementValue.TabIndex = 4
        Me.lblIncrementValue.Text = "Incre&ment Value"
        '
        'lblMaxValue
        '
        Me.lblMaxValue.AutoSize = True
        Me.lblMaxValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaxValue.Location = New System.Drawing.Point(210, 42)
        Me.lblMaxValue.Name = "lblMaxValue"
        Me.lblMaxValue.Size = New System.Drawing.Size(57, 13)
        Me.lblMaxValue.TabIndex = 3
        Me.lblMaxValue.Text = "Ma&x Value"
        '
        'lblMinValue
        '
        Me.lblMinValue.AutoSize = True
        Me.lblMinValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMinValue.Location = New System.Drawing.Point(210, 16)
        Me.lblMinValue.Name = "lblMinValue"
        Me.lblMinValue.Size = New System.Drawing.Size(54, 13)
        Me.lblMinValue.TabIndex = 2
        Me.lblMinValue.Text = "Min &Value"
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlNumericStratConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisStratNumericConRange)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(470, 366)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxAnalysisStratNumericConRange
        '
        Me.GrpBoxAnalysisStratNumericConRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisStratNumericConRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisStratNumericConRange.Location = New System.Drawing.Point(17, 20)
        Me.GrpBoxAnalysisStratNumericConRange.Name = "GrpBoxAnalysisStratNumericConRange"
        Me.GrpBoxAnalysisStratNumericConRange.Size = New System.Drawing.Size(422, 305)
        Me.GrpBoxAnalysisStratNumericConRange.TabIndex = 0
        Me.GrpBoxAnalysisStratNumericConRange.TabStop = False
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(38, 132)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(322, 130)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(248, 78)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(68, 20)
        Me.txtTo.TabIndex = 10
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(142, 78)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(68, 20)
        Me.txtFrom.TabIndex = 9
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
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(38, 29)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(322, 72)
        Me.GrpBoxConditionDummy.TabIndex = 8
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 54)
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
        'buttonCancel
        '
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(402, 441)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 25)
        Me.buttonCancel.TabIndex = 15
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Lower Limit"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 110
        '
        'buttonOk
        '
        Me.buttonOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOk.Location = New System.Drawing.Point(326, 441)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(73, 25)
        Me.buttonOk.TabIndex = 14
        Me.buttonOk.Text = "OK"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(29, 58)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(361, 244)
        Me.lstGrpSelFlds.TabIndex = 45
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 110
        '
        'lblFieldtoTotal
        '
        Me.lblFieldtoTotal.AutoSize = True
        Me.lblFieldtoTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoTotal.Location = New System.Drawing.Point(6, 41)
        Me.lblFieldtoTotal.Name = "lblFieldtoTotal"
        Me.lblFieldtoTotal.Size = New System.Drawing.Size(68, 13)
        Me.lblFieldtoTotal.TabIndex = 1
        Me.lblFieldtoTotal.Text = "Field to &Total"
        '
        'tabCtrlNumericStrat
        '
        Me.tabCtrlNumericStrat.Controls.Add(Me.Input)
        Me.tabCtrlNumericStrat.Controls.Add(Me.grpby)
        Me.tabCtrlNumericStrat.Controls.Add(Me.TabPage1)
        Me.tabCtrlNumericStrat.Controls.Add(Me.ConditionRange)
        Me.tabCtrlNumericStrat.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlNumericStrat.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlNumericStrat.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlNumericStrat.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlNumericStrat.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlNumericStrat.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlNumericStrat.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlNumericStrat.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlNumericStrat.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlNumericStrat.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlNumericStrat.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlNumericStrat.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlNumericStrat.DisplayStyleProvider.Radius = 16
        Me.tabCtrlNumericStrat.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlNumericStrat.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlNumericStrat.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlNumericStrat.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlNumericStrat.HotTrack = True
        Me.tabCtrlNumericStrat.Location = New System.Drawing.Point(2, 5)
        Me.tabCtrlNumericStrat.Name = "tabCtrlNumericStrat"
        Me.tabCtrlNumericStrat.SelectedIndex = 0
        Me.tabCtrlNumericStrat.Size = New System.Drawing.Size(478, 397)
        Me.tabCtrlNumericStrat.TabIndex = 11
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlNumericStratIndex"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Chk_Statistics)
        Me.Input.Controls.Add(Me.buttonFinish)
        Me.Input.Controls.Add(Me.buttonNext)
        Me.Input.Controls.Add(Me.buttonPrevious)
        Me.Input.Controls.Add(Me.buttonClose)
        Me.Input.Controls.Add(Me.buttonHelp)
        Me.Input.Controls.Add(Me.NumericStratiDummyGrpBox)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(470, 366)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Chk_Statistics
        '
        Me.Chk_Statistics.AutoSize = True
        Me.Chk_Statistics.Location = New System.Drawing.Point(5, 344)
        Me.Chk_Statistics.Name = "Chk_Statistics"
        Me.Chk_Statistics.Size = New System.Drawing.Size(68, 17)
        Me.Chk_Statistics.TabIndex = 12
        Me.Chk_Statistics.Text = "Statistics"
        Me.Chk_Statistics.UseVisualStyleBackColor = True
        '
        'buttonFinish
        '
        Me.buttonFinish.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonFinish.Location = New System.Drawing.Point(436, 398)
        Me.buttonFinish.Name = "buttonFinish"
        Me.buttonFinish.Size = New System.Drawing.Size(69, 24)
        Me.buttonFinish.TabIndex = 11
        Me.buttonFinish.Text = "Finish"
        Me.buttonFinish.UseVisualStyleBackColor = True
        '
        'buttonNext
        '
        Me.buttonNext.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonNext.Location = New System.Drawing.Point(348, 398)
        Me.buttonNext.Name = "buttonNext"
        Me.buttonNext.Size = New System.Drawing.Size(69, 24)
        Me.buttonNext.TabIndex = 10
        Me.buttonNext.Text = "Next>>"
        Me.buttonNext.UseVisualStyleBackColor = True
        '
        'buttonPrevious
        '
        Me.buttonPrevious.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonPrevious.Location = New System.Drawing.Point(261, 398)
        Me.buttonPrevious.Name = "buttonPrevious"
        Me.buttonPrevious.Size = New System.Drawing.Size(69, 24)
        Me.buttonPrevious.TabIndex = 9
        Me.buttonPrevious.Text = "<<Previous"
        Me.buttonPrevious.UseVisualStyleBackColor = True
        '
        'buttonClose
        '
        Me.buttonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonClose.Location = New System.Drawing.Point(82, 398)
        Me.buttonClose.Name = "buttonClose"
        Me.buttonClose.Size = New System.Drawing.Size(69, 24)
        Me.buttonClose.TabIndex = 8
        Me.buttonClose.Text = "Close"
        Me.buttonClose.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(5, 398)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(69, 24)
        Me.buttonHelp.TabIndex = 7
        Me.buttonHelp.Text = "Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'NumericStratiDummyGrpBox
        '
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.Grp_SumOfTwoFlds)
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.Label5)
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.Label4)
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.Rb_SingleFld)
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.Label6)
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.GrpBoxNumericStratDummy)
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.GrpBoxNumericStratDummyContent)
        Me.NumericStratiDummyGrpBox.Location = New System.Drawing.Point(5, 1)
        Me.NumericStratiDummyGrpBox.Name = "NumericStratiDummyGrpBox"
        Me.NumericStratiDummyGrpBox.Size = New System.Drawing.Size(459, 340)
        Me.NumericStratiDummyGrpBox.TabIndex = 6
        Me.NumericStratiDummyGrpBox.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(22, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(22, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "STEP 1:"
        '
        'Rb_Sum2Flds
        '
        Me.Rb_Sum2Flds.AutoSize = True
        Me.Rb_Sum2Flds.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_Sum2Flds.Location = New System.Drawing.Point(103, 15)
        Me.Rb_Sum2Flds.Name = "Rb_Sum2Flds"
        Me.Rb_Sum2Flds.Size = New System.Drawing.Size(83, 17)
        Me.Rb_Sum2Flds.TabIndex = 32
        Me.Rb_Sum2Flds.Text = "Display Sum"
        Me.Rb_Sum2Flds.UseVisualStyleBackColor = True
        '
        'Rb_SingleFld
        '
        Me.Rb_SingleFld.AutoSize = True
        Me.Rb_SingleFld.Checked = True
        Me.Rb_SingleFld.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_SingleFld.Location = New System.Drawing.Point(158, 23)
        Me.Rb_SingleFld.Name = "Rb_SingleFld"
        Me.Rb_SingleFld.Size = New System.Drawing.Size(79, 17)
        Me.Rb_SingleFld.TabIndex = 31
        Me.Rb_SingleFld.TabStop = True
        Me.Rb_SingleFld.Text = "Single Field"
        Me.Rb_SingleFld.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(75, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Select Option :"
        '
        'GrpBoxNumericStratDummy
        '
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label11)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label9)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonClear)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonFill)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioFreeInterval)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioAutoFill)
        Me.GrpBoxNumericStratDummy.Location = New System.Drawing.Point(19, 155)
        Me.GrpBoxNumericStratDummy.Name = "GrpBoxNumericStratDummy"
        Me.GrpBoxNumericStratDummy.Size = New System.Drawing.Size(411, 181)
        Me.GrpBoxNumericStratDummy.TabIndex = 1
        Me.GrpBoxNumericStratDummy.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(303, 99)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 66
        Me.Label11.Text = "STEP 4:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(303, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "STEP 3:"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToDeleteRows = False
        Me.dgIntervals.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LowerLimit, Me.UpperLimit})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals.Location = New System.Drawing.Point(6, 19)
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.Size = New System.Drawing.Size(285, 153)
        Me.dgIntervals.TabIndex = 5
        '
        'LowerLimit
        '
        Me.LowerLimit.HeaderText = "Lower Limit"
        Me.LowerLimit.Name = "LowerLimit"
        Me.LowerLimit.Width = 110
        '
        'UpperLimit
        '
        Me.UpperLimit.HeaderText = "Upper Limit"
        Me.UpperLimit.Name = "UpperLimit"
        Me.UpperLimit.Width = 110
        '
        'buttonClear
        '
        Me.buttonClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonClear.Location = New System.Drawing.Point(306, 150)
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.Size = New System.Drawing.Size(73, 22)
        Me.buttonClear.TabIndex = 4
        Me.buttonClear.Text = "Clear"
        Me.buttonClear.UseVisualStyleBackColor = True
        '
        'buttonFill
        '
        Me.buttonFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonFill.Location = New System.Drawing.Point(306, 120)
        Me.buttonFill.Name = "buttonFill"
        Me.buttonFill.Size = New System.Drawing.Size(73, 22)
        Me.buttonFill.TabIndex = 3
        Me.buttonFill.Text = "Fill"
        Me.buttonFill.UseVisualStyleBackColor = True
        '
        'radioFreeInterval
        '
        Me.radioFreeInterval.AutoSize = True
        Me.radioFreeInterval.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioFreeInterval.Location = New System.Drawing.Point(306, 63)
        Me.radioFreeInterval.Name = "radioFreeInterval"
        Me.radioFreeInterval.Size = New System.Drawing.Size(84, 17)
        Me.radioFreeInterval.TabIndex = 2
        Me.radioFreeInterval.Text = "Free Interval"
        Me.radioFreeInterval.UseVisualStyleBackColor = True
        '
        'radioAutoFill
        '
        Me.radioAutoFill.AutoSize = True
        Me.radioAutoFill.Checked = True
        Me.radioAutoFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioAutoFill.Location = New System.Drawing.Point(306, 40)
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.Size = New System.Drawing.Size(62, 17)
        Me.radioAutoFill.TabIndex = 1
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.Text = "Auto Fill"
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'GrpBoxNumericStratDummyContent
        '
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.Label7)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultIncrementValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultMinValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultMaxValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.cboFieldToTotal)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.cboFieldToStratify)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblIncrementValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblMaxValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblMinValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblFieldtoTotal)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblFieldtoStratify)
        Me.GrpBoxNumericStratDummyContent.Location = New System.Drawing.Point(22, 50)
        Me.GrpBoxNumericStratDummyContent.Name = "GrpBoxNumericStratDummyContent"
        Me.GrpBoxNumericStratDummyContent.Size = New System.Drawing.Size(411, 105)
        Me.GrpBoxNumericStratDummyContent.TabIndex = 0
        Me.GrpBoxNumericStratDummyContent.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(204, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "(CUSTOMIZE)"
        '
        'lblFieldtoStratify
        '
        Me.lblFieldtoStratify.AutoSize = True
        Me.lblFieldtoStratify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoStratify.Location = New System.Drawing.Point(6, 16)
        Me.lblFieldtoStratify.Name = "lblFieldtoStratify"
        Me.lblFieldtoStratify.Size = New System.Drawing.Size(76, 13)
        Me.lblFieldtoStratify.TabIndex = 0
        Me.lblFieldtoStratify.Text = "Field to &Stratify"
        '
        'grpby
        '
        Me.grpby.BackColor = System.Drawing.SystemColors.Window
        Me.grpby.Controls.Add(Me.GrpBoxGroupOn)
        Me.grpby.Location = New System.Drawing.Point(4, 27)
        Me.grpby.Name = "grpby"
        Me.grpby.Size = New System.Drawing.Size(470, 366)
        Me.grpby.TabIndex = 2
        Me.grpby.Text = "Group By"
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(470, 366)
        Me.GrpBoxGroupOn.TabIndex = 3
        Me.GrpBoxGroupOn.TabStop = False
        '
        'buttonNumStratHelp
        '
        Me.buttonNumStratHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonNumStratHelp.Location = New System.Drawing.Point(6, 441)
        Me.buttonNumStratHelp.Name = "buttonNumStratHelp"
        Me.buttonNumStratHelp.Size = New System.Drawing.Size(73, 25)
        Me.buttonNumStratHelp.TabIndex = 12
        Me.buttonNumStratHelp.Text = "&Help"
        Me.buttonNumStratHelp.UseVisualStyleBackColor = True
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(6, 405)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(470, 31)
        Me.Grp_ResultOption.TabIndex = 50
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(203, 9)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(87, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(82, 441)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 51
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Grp_SumOfTwoFlds
        '
        Me.Grp_SumOfTwoFlds.Controls.Add(Me.Rb_StratifySumOfTwoFlds)
        Me.Grp_SumOfTwoFlds.Controls.Add(Me.Rb_Sum2Flds)
        Me.Grp_SumOfTwoFlds.Location = New System.Drawing.Point(249, 8)
        Me.Grp_SumOfTwoFlds.Name = "Grp_SumOfTwoFlds"
        Me.Grp_SumOfTwoFlds.Size = New System.Drawing.Size(204, 42)
        Me.Grp_SumOfTwoFlds.TabIndex = 35
        Me.Grp_SumOfTwoFlds.TabStop = False
        Me.Grp_SumOfTwoFlds.Text = "               Sum of Two Fields"
        '
        'Rb_StratifySumOfTwoFlds
        '
        Me.Rb_StratifySumOfTwoFlds.AutoSize = True
        Me.Rb_StratifySumOfTwoFlds.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_StratifySumOfTwoFlds.Location = New System.Drawing.Point(19, 15)
        Me.Rb_StratifySumOfTwoFlds.Name = "Rb_StratifySumOfTwoFlds"
        Me.Rb_StratifySumOfTwoFlds.Size = New System.Drawing.Size(57, 17)
        Me.Rb_StratifySumOfTwoFlds.TabIndex = 33
        Me.Rb_StratifySumOfTwoFlds.TabStop = True
        Me.Rb_StratifySumOfTwoFlds.Text = "Stratify"
        Me.Rb_StratifySumOfTwoFlds.UseVisualStyleBackColor = True
        '
        'Frm_NumericAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 469)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.tabCtrlNumericStrat)
        Me.Controls.Add(Me.buttonNumStratHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_NumericAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Numeric Analysis"
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisStratNumericConRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.tabCtrlNumericStrat.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.NumericStratiDummyGrpBox.ResumeLayout(False)
        Me.NumericStratiDummyGrpBox.PerformLayout()
        Me.GrpBoxNumericStratDummy.ResumeLayout(False)
        Me.GrpBoxNumericStratDummy.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxNumericStratDummyContent.ResumeLayout(False)
        Me.GrpBoxNumericStratDummyContent.PerformLayout()
        Me.grpby.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.Grp_SumOfTwoFlds.ResumeLayout(False)
        Me.Grp_SumOfTwoFlds.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
