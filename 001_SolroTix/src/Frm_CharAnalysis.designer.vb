Partial Class Frm_CharAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CharAnalysis))
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox
        Me.txtResultCharStratIncrementValue = New System.Windows.Forms.TextBox
        Me.lblFieldtoTotal = New System.Windows.Forms.Label
        Me.ConditionRange = New System.Windows.Forms.TabPage
        Me.GrpBoxCharStratConditionRange = New System.Windows.Forms.GroupBox
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox
        Me.txtTo = New System.Windows.Forms.NumericUpDown
        Me.txtFrom = New System.Windows.Forms.NumericUpDown
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.OptRange = New System.Windows.Forms.RadioButton
        Me.OptAll = New System.Windows.Forms.RadioButton
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblEnterQuery = New System.Windows.Forms.Label
        Me.txtCondition = New System.Windows.Forms.TextBox
        Me.CmdFX = New System.Windows.Forms.Button
        Me.buttonCancel = New System.Windows.Forms.Button
        Me.lblMaxValue = New System.Windows.Forms.Label
        Me.buttonOk = New System.Windows.Forms.Button
        Me.lblIncrementValue = New System.Windows.Forms.Label
        Me.lblFieldtoStratify = New System.Windows.Forms.Label
        Me.buttonHelp = New System.Windows.Forms.Button
        Me.txtResultCharStratMinValue = New System.Windows.Forms.TextBox
        Me.txtResultCharStratMaxValue = New System.Windows.Forms.TextBox
        Me.cboCharStratFieldToStrat = New System.Windows.Forms.ComboBox
        Me.cboCharStratFieldToTotal = New System.Windows.Forms.ComboBox
        Me.lblMinValue = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl
        Me.Input = New System.Windows.Forms.TabPage
        Me.Chk_Statistics = New System.Windows.Forms.CheckBox
        Me.GrpBoxCharStratDummy = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GrpCharStratDummy = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dgIntervals = New System.Windows.Forms.DataGridView
        Me.LowerLimit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UpperLimit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.buttonClear = New System.Windows.Forms.Button
        Me.buttonFill = New System.Windows.Forms.Button
        Me.radioFreeIntervals = New System.Windows.Forms.RadioButton
        Me.radioAutoFill = New System.Windows.Forms.RadioButton
        Me.GrpBoxCharStratDummmy = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.TabPage2.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxCharStratConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxCharStratDummy.SuspendLayout()
        Me.GrpCharStratDummy.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxCharStratDummmy.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(436, 348)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(49, 297)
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
        Me.Label2.Location = New System.Drawing.Point(46, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(49, 60)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 229)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'txtResultCharStratIncrementValue
        '
        Me.txtResultCharStratIncrementValue.Location = New System.Drawing.Point(276, 77)
        Me.txtResultCharStratIncrementValue.Name = "txtResultCharStratIncrementValue"
        Me.txtResultCharStratIncrementValue.Size = New System.Drawing.Size(119, 20)
        Me.txtResultCharStratIncrementValue.TabIndex = 2
        Me.txtResultCharStratIncrementValue.Visible = False
        '
        'lblFieldtoTotal
        '
        Me.lblFieldtoTotal.AutoSize = True
        Me.lblFieldtoTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoTotal.Location = New System.Drawing.Point(20, 51)
        Me.lblFieldtoTotal.Name = "lblFieldtoTotal"
        Me.lblFieldtoTotal.Size = New System.Drawing.Size(68, 13)
        Me.lblFieldtoTotal.TabIndex = 2
        Me.lblFieldtoTotal.Text = "Field to &Total"
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabAnalysisCharConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxCharStratConditionRange)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(436, 348)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxCharStratConditionRange
        '
        Me.GrpBoxCharStratConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxCharStratConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxCharStratConditionRange.Location = New System.Drawing.Point(7, 17)
        Me.GrpBoxCharStratConditionRange.Name = "GrpBoxCharStratConditionRange"
        Me.GrpBoxCharStratConditionRange.Size = New System.Drawing.Size(392, 303)
        Me.GrpBoxCharStratConditionRange.TabIndex = 0
        Me.GrpBoxCharStratConditionRange.TabStop = False
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(35, 131)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(322, 130)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(239, 81)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(68, 20)
        Me.txtTo.TabIndex = 12
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(133, 81)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(68, 20)
        Me.txtFrom.TabIndex = 11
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
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(35, 31)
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
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(370, 420)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 25)
        Me.buttonCancel.TabIndex = 11
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'lblMaxValue
        '
        Me.lblMaxValue.AutoSize = True
        Me.lblMaxValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaxValue.Location = New System.Drawing.Point(216, 46)
        Me.lblMaxValue.Name = "lblMaxValue"
        Me.lblMaxValue.Size = New System.Drawing.Size(57, 13)
        Me.lblMaxValue.TabIndex = 5
        Me.lblMaxValue.Text = "Ma&x Value"
        '
        'buttonOk
        '
        Me.buttonOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOk.Location = New System.Drawing.Point(293, 420)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(73, 25)
        Me.buttonOk.TabIndex = 10
        Me.buttonOk.Text = "O&K"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'lblIncrementValue
        '
        Me.lblIncrementValue.AutoSize = True
        Me.lblIncrementValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIncrementValue.Location = New System.Drawing.Point(186, 75)
        Me.lblIncrementValue.Name = "lblIncrementValue"
        Me.lblIncrementValue.Size = New System.Drawing.Size(84, 13)
        Me.lblIncrementValue.TabIndex = 6
        Me.lblIncrementValue.Text = "Incre&ment Value"
        Me.lblIncrementValue.Visible = False
        '
        'lblFieldtoStratify
        '
        Me.lblFieldtoStratify.AutoSize = True
        Me.lblFieldtoStratify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoStratify.Location = New System.Drawing.Point(12, 16)
        Me.lblFieldtoStratify.Name = "lblFieldtoStratify"
        Me.lblFieldtoStratify.Size = New System.Drawing.Size(76, 13)
        Me.lblFieldtoStratify.TabIndex = 1
        Me.lblFieldtoStratify.Text = "Field to &Stratify"
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(5, 420)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 25)
        Me.buttonHelp.TabIndex = 9
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'txtResultCharStratMinValue
        '
        Me.txtResultCharStratMinValue.Location = New System.Drawing.Point(276, 13)
        Me.txtResultCharStratMinValue.Name = "txtResultCharStratMinValue"
        Me.txtResultCharStratMinValue.Size = New System.Drawing.Size(119, 20)
        Me.txtResultCharStratMinValue.TabIndex = 1
        '
        'txtResultCharStratMaxValue
        '
        Me.txtResultCharStratMaxValue.Location = New System.Drawing.Point(276, 46)
        Me.txtResultCharStratMaxValue.Name = "txtResultCharStratMaxValue"
        Me.txtResultCharStratMaxValue.Size = New System.Drawing.Size(119, 20)
        Me.txtResultCharStratMaxValue.TabIndex = 1
        '
        'cboCharStratFieldToStrat
        '
        Me.cboCharStratFieldToStrat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharStratFieldToStrat.FormattingEnabled = True
        Me.cboCharStratFieldToStrat.Location = New System.Drawing.Point(99, 13)
        Me.cboCharStratFieldToStrat.Name = "cboCharStratFieldToStrat"
        Me.cboCharStratFieldToStrat.Size = New System.Drawing.Size(111, 21)
        Me.cboCharStratFieldToStrat.TabIndex = 1
        '
        'cboCharStratFieldToTotal
        '
        Me.cboCharStratFieldToTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharStratFieldToTotal.FormattingEnabled = True
        Me.cboCharStratFieldToTotal.Location = New System.Drawing.Point(99, 50)
        Me.cboCharStratFieldToTotal.Name = "cboCharStratFieldToTotal"
        Me.cboCharStratFieldToTotal.Size = New System.Drawing.Size(111, 21)
        Me.cboCharStratFieldToTotal.TabIndex = 1
        '
        'lblMinValue
        '
        Me.lblMinValue.AutoSize = True
        Me.lblMinValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMinValue.Location = New System.Drawing.Point(219, 15)
        Me.lblMinValue.Name = "lblMinValue"
        Me.lblMinValue.Size = New System.Drawing.Size(54, 13)
        Me.lblMinValue.TabIndex = 4
        Me.lblMinValue.Text = "Min &Value"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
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
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(444, 379)
        Me.TabControl1.TabIndex = 8
        '
        'Input
        '
        Me.Input.AccessibleName = "tabAnalysisCharStrat"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Chk_Statistics)
        Me.Input.Controls.Add(Me.GrpBoxCharStratDummy)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(436, 348)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Chk_Statistics
        '
        Me.Chk_Statistics.AutoSize = True
        Me.Chk_Statistics.Location = New System.Drawing.Point(6, 328)
        Me.Chk_Statistics.Name = "Chk_Statistics"
        Me.Chk_Statistics.Size = New System.Drawing.Size(68, 17)
        Me.Chk_Statistics.TabIndex = 1
        Me.Chk_Statistics.Text = "Statistics"
        Me.Chk_Statistics.UseVisualStyleBackColor = True
        '
        'GrpBoxCharStratDummy
        '
        Me.GrpBoxCharStratDummy.Controls.Add(Me.Label7)
        Me.GrpBoxCharStratDummy.Controls.Add(Me.GrpCharStratDummy)
        Me.GrpBoxCharStratDummy.Controls.Add(Me.GrpBoxCharStratDummmy)
        Me.GrpBoxCharStratDummy.Location = New System.Drawing.Point(6, 3)
        Me.GrpBoxCharStratDummy.Name = "GrpBoxCharStratDummy"
        Me.GrpBoxCharStratDummy.Size = New System.Drawing.Size(424, 322)
        Me.GrpBoxCharStratDummy.TabIndex = 0
        Me.GrpBoxCharStratDummy.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(4, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "STEP 1:"
        '
        'GrpCharStratDummy
        '
        Me.GrpCharStratDummy.Controls.Add(Me.Label6)
        Me.GrpCharStratDummy.Controls.Add(Me.Label4)
        Me.GrpCharStratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpCharStratDummy.Controls.Add(Me.buttonClear)
        Me.GrpCharStratDummy.Controls.Add(Me.buttonFill)
        Me.GrpCharStratDummy.Controls.Add(Me.radioFreeIntervals)
        Me.GrpCharStratDummy.Controls.Add(Me.radioAutoFill)
        Me.GrpCharStratDummy.Location = New System.Drawing.Point(7, 145)
        Me.GrpCharStratDummy.Name = "GrpCharStratDummy"
        Me.GrpCharStratDummy.Size = New System.Drawing.Size(406, 174)
        Me.GrpCharStratDummy.TabIndex = 1
        Me.GrpCharStratDummy.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(307, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(307, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "STEP 3:"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToDeleteRows = False
        Me.dgIntervals.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LowerLimit, Me.UpperLimit})
        Me.dgIntervals.Location = New System.Drawing.Point(11, 13)
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.ReadOnly = True
        Me.dgIntervals.Size = New System.Drawing.Size(290, 151)
        Me.dgIntervals.TabIndex = 7
        '
        'LowerLimit
        '
        Me.LowerLimit.HeaderText = "Start Limit"
        Me.LowerLimit.Name = "LowerLimit"
        Me.LowerLimit.ReadOnly = True
        Me.LowerLimit.Width = 110
        '
        'UpperLimit
        '
        Me.UpperLimit.HeaderText = "End Limit"
        Me.UpperLimit.Name = "UpperLimit"
        Me.UpperLimit.ReadOnly = True
        Me.UpperLimit.Width = 110
        '
        'buttonClear
        '
        Me.buttonClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonClear.Location = New System.Drawing.Point(310, 145)
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.Size = New System.Drawing.Size(73, 22)
        Me.buttonClear.TabIndex = 4
        Me.buttonClear.Text = "Clear"
        Me.buttonClear.UseVisualStyleBackColor = True
        '
        'buttonFill
        '
        Me.buttonFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonFill.Location = New System.Drawing.Point(310, 117)
        Me.buttonFill.Name = "buttonFill"
        Me.buttonFill.Size = New System.Drawing.Size(73, 22)
        Me.buttonFill.TabIndex = 3
        Me.buttonFill.Text = "Fill"
        Me.buttonFill.UseVisualStyleBackColor = True
        '
        'radioFreeIntervals
        '
        Me.radioFreeIntervals.AutoSize = True
        Me.radioFreeIntervals.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioFreeIntervals.Location = New System.Drawing.Point(310, 58)
        Me.radioFreeIntervals.Name = "radioFreeIntervals"
        Me.radioFreeIntervals.Size = New System.Drawing.Size(89, 17)
        Me.radioFreeIntervals.TabIndex = 2
        Me.radioFreeIntervals.Text = "Free Intervals"
        Me.radioFreeIntervals.UseVisualStyleBackColor = True
        '
        'radioAutoFill
        '
        Me.radioAutoFill.AutoSize = True
        Me.radioAutoFill.Checked = True
        Me.radioAutoFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioAutoFill.Location = New System.Drawing.Point(310, 35)
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.Size = New System.Drawing.Size(62, 17)
        Me.radioAutoFill.TabIndex = 1
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.Text = "Auto Fill"
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'GrpBoxCharStratDummmy
        '
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.Label5)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.txtResultCharStratIncrementValue)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.txtResultCharStratMinValue)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.txtResultCharStratMaxValue)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.cboCharStratFieldToStrat)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.cboCharStratFieldToTotal)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.lblIncrementValue)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.lblFieldtoStratify)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.lblMaxValue)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.lblFieldtoTotal)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.lblMinValue)
        Me.GrpBoxCharStratDummmy.Location = New System.Drawing.Point(6, 28)
        Me.GrpBoxCharStratDummmy.Name = "GrpBoxCharStratDummmy"
        Me.GrpBoxCharStratDummmy.Size = New System.Drawing.Size(407, 115)
        Me.GrpBoxCharStratDummmy.TabIndex = 0
        Me.GrpBoxCharStratDummmy.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(188, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "(CUSTOMIZE)"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.GrpBoxGroupOn)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(436, 348)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Group By"
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(436, 348)
        Me.GrpBoxGroupOn.TabIndex = 5
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(21, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Selected Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(24, 68)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(391, 199)
        Me.lstGrpSelFlds.TabIndex = 39
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "N0"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 25
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Lower Limit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 110
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 110
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(7, 384)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(436, 31)
        Me.Grp_ResultOption.TabIndex = 52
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
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 420)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 53
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_CharAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 447)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CharAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Character Analysis"
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxCharStratConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.GrpBoxCharStratDummy.ResumeLayout(False)
        Me.GrpBoxCharStratDummy.PerformLayout()
        Me.GrpCharStratDummy.ResumeLayout(False)
        Me.GrpCharStratDummy.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxCharStratDummmy.ResumeLayout(False)
        Me.GrpBoxCharStratDummmy.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
