Partial Class FrmStatifyCharacter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmStatifyCharacter))
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.FieldName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Count = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Sum = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Percentage = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Avg = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Min = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Max = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.UpperLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LowerLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GrpCharStratDummy = New System.Windows.Forms.GroupBox()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.radioFreeIntervals = New System.Windows.Forms.RadioButton()
        Me.radioAutoFill = New System.Windows.Forms.RadioButton()
        Me.GrpBoxCharStratDummy = New System.Windows.Forms.GroupBox()
        Me.GrpBoxCharStratDummmy = New System.Windows.Forms.GroupBox()
        Me.Cbo_DateFld = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtResultCharStratIncrementValue = New System.Windows.Forms.TextBox()
        Me.txtResultCharStratMinValue = New System.Windows.Forms.TextBox()
        Me.txtResultCharStratMaxValue = New System.Windows.Forms.TextBox()
        Me.cboCharStratFieldToStrat = New System.Windows.Forms.ComboBox()
        Me.cboCharStratFieldToTotal = New System.Windows.Forms.ComboBox()
        Me.lblIncrementValue = New System.Windows.Forms.Label()
        Me.lblFieldtoStratify = New System.Windows.Forms.Label()
        Me.lblMaxValue = New System.Windows.Forms.Label()
        Me.lblFieldtoTotal = New System.Windows.Forms.Label()
        Me.lblMinValue = New System.Windows.Forms.Label()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_DisplayCount = New System.Windows.Forms.CheckBox()
        Me.Chk_PivotResults = New System.Windows.Forms.CheckBox()
        Me.Chk_ColumnTotal = New System.Windows.Forms.CheckBox()
        Me.Chk_RowTotal = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GrpBoxGroupOn.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCharStratDummy.SuspendLayout()
        Me.GrpBoxCharStratDummy.SuspendLayout()
        Me.GrpBoxCharStratDummmy.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.DataGridView1)
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(436, 403)
        Me.GrpBoxGroupOn.TabIndex = 5
        Me.GrpBoxGroupOn.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FieldName, Me.Count, Me.Sum, Me.Percentage, Me.Avg, Me.Min, Me.Max})
        Me.DataGridView1.Location = New System.Drawing.Point(24, 283)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(391, 47)
        Me.DataGridView1.TabIndex = 48
        Me.DataGridView1.Visible = False
        '
        'FieldName
        '
        Me.FieldName.HeaderText = "FieldName"
        Me.FieldName.Name = "FieldName"
        Me.FieldName.ReadOnly = True
        '
        'Count
        '
        Me.Count.HeaderText = "Count"
        Me.Count.Name = "Count"
        '
        'Sum
        '
        Me.Sum.HeaderText = "Sum"
        Me.Sum.Name = "Sum"
        Me.Sum.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Percentage
        '
        Me.Percentage.HeaderText = "Percentage"
        Me.Percentage.Name = "Percentage"
        Me.Percentage.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Percentage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Avg
        '
        Me.Avg.HeaderText = "Avg"
        Me.Avg.Name = "Avg"
        Me.Avg.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Min
        '
        Me.Min.HeaderText = "Min"
        Me.Min.Name = "Min"
        Me.Min.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Max
        '
        Me.Max.HeaderText = "Max"
        Me.Max.Name = "Max"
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
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.GrpBoxGroupOn)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(436, 403)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Group By"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(86, 437)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 26
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 110
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Lower Limit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 110
        '
        'buttonOk
        '
        Me.buttonOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOk.Location = New System.Drawing.Point(292, 436)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(75, 25)
        Me.buttonOk.TabIndex = 24
        Me.buttonOk.Text = "O&K"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(5, 437)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(75, 25)
        Me.buttonHelp.TabIndex = 23
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "N0"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 25
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(369, 436)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
        Me.buttonCancel.TabIndex = 25
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonClear
        '
        Me.buttonClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonClear.Location = New System.Drawing.Point(310, 155)
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.Size = New System.Drawing.Size(73, 22)
        Me.buttonClear.TabIndex = 4
        Me.buttonClear.Text = "Clear"
        Me.buttonClear.UseVisualStyleBackColor = True
        '
        'UpperLimit
        '
        Me.UpperLimit.HeaderText = "Upper Limit"
        Me.UpperLimit.Name = "UpperLimit"
        Me.UpperLimit.ReadOnly = True
        Me.UpperLimit.Width = 110
        '
        'LowerLimit
        '
        Me.LowerLimit.HeaderText = "Lower Limit"
        Me.LowerLimit.Name = "LowerLimit"
        Me.LowerLimit.ReadOnly = True
        Me.LowerLimit.Width = 110
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(307, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "STEP 3:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(307, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "STEP 2:"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToDeleteRows = False
        Me.dgIntervals.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LowerLimit, Me.UpperLimit})
        Me.dgIntervals.Location = New System.Drawing.Point(11, 14)
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.ReadOnly = True
        Me.dgIntervals.Size = New System.Drawing.Size(290, 169)
        Me.dgIntervals.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(4, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "STEP 1:"
        '
        'GrpCharStratDummy
        '
        Me.GrpCharStratDummy.Controls.Add(Me.Label4)
        Me.GrpCharStratDummy.Controls.Add(Me.Label3)
        Me.GrpCharStratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpCharStratDummy.Controls.Add(Me.buttonClear)
        Me.GrpCharStratDummy.Controls.Add(Me.buttonFill)
        Me.GrpCharStratDummy.Controls.Add(Me.radioFreeIntervals)
        Me.GrpCharStratDummy.Controls.Add(Me.radioAutoFill)
        Me.GrpCharStratDummy.Location = New System.Drawing.Point(7, 151)
        Me.GrpCharStratDummy.Name = "GrpCharStratDummy"
        Me.GrpCharStratDummy.Size = New System.Drawing.Size(406, 190)
        Me.GrpCharStratDummy.TabIndex = 1
        Me.GrpCharStratDummy.TabStop = False
        '
        'buttonFill
        '
        Me.buttonFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonFill.Location = New System.Drawing.Point(310, 127)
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
        Me.radioFreeIntervals.Location = New System.Drawing.Point(310, 56)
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
        Me.radioAutoFill.Location = New System.Drawing.Point(310, 33)
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.Size = New System.Drawing.Size(62, 17)
        Me.radioAutoFill.TabIndex = 1
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.Text = "Auto Fill"
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'GrpBoxCharStratDummy
        '
        Me.GrpBoxCharStratDummy.Controls.Add(Me.Label5)
        Me.GrpBoxCharStratDummy.Controls.Add(Me.GrpCharStratDummy)
        Me.GrpBoxCharStratDummy.Controls.Add(Me.GrpBoxCharStratDummmy)
        Me.GrpBoxCharStratDummy.Location = New System.Drawing.Point(7, 4)
        Me.GrpBoxCharStratDummy.Name = "GrpBoxCharStratDummy"
        Me.GrpBoxCharStratDummy.Size = New System.Drawing.Size(424, 347)
        Me.GrpBoxCharStratDummy.TabIndex = 0
        Me.GrpBoxCharStratDummy.TabStop = False
        '
        'GrpBoxCharStratDummmy
        '
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.Cbo_DateFld)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.Label2)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.Label6)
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
        Me.GrpBoxCharStratDummmy.Size = New System.Drawing.Size(407, 117)
        Me.GrpBoxCharStratDummmy.TabIndex = 0
        Me.GrpBoxCharStratDummmy.TabStop = False
        '
        'Cbo_DateFld
        '
        Me.Cbo_DateFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_DateFld.FormattingEnabled = True
        Me.Cbo_DateFld.Location = New System.Drawing.Point(93, 90)
        Me.Cbo_DateFld.Name = "Cbo_DateFld"
        Me.Cbo_DateFld.Size = New System.Drawing.Size(117, 21)
        Me.Cbo_DateFld.TabIndex = 79
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = "Date Field :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(225, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "(CUSTOMIZE)"
        '
        'txtResultCharStratIncrementValue
        '
        Me.txtResultCharStratIncrementValue.Location = New System.Drawing.Point(308, 82)
        Me.txtResultCharStratIncrementValue.Name = "txtResultCharStratIncrementValue"
        Me.txtResultCharStratIncrementValue.Size = New System.Drawing.Size(92, 20)
        Me.txtResultCharStratIncrementValue.TabIndex = 2
        '
        'txtResultCharStratMinValue
        '
        Me.txtResultCharStratMinValue.Location = New System.Drawing.Point(308, 20)
        Me.txtResultCharStratMinValue.Name = "txtResultCharStratMinValue"
        Me.txtResultCharStratMinValue.Size = New System.Drawing.Size(92, 20)
        Me.txtResultCharStratMinValue.TabIndex = 1
        '
        'txtResultCharStratMaxValue
        '
        Me.txtResultCharStratMaxValue.Location = New System.Drawing.Point(308, 51)
        Me.txtResultCharStratMaxValue.Name = "txtResultCharStratMaxValue"
        Me.txtResultCharStratMaxValue.Size = New System.Drawing.Size(92, 20)
        Me.txtResultCharStratMaxValue.TabIndex = 1
        '
        'cboCharStratFieldToStrat
        '
        Me.cboCharStratFieldToStrat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharStratFieldToStrat.FormattingEnabled = True
        Me.cboCharStratFieldToStrat.Location = New System.Drawing.Point(93, 19)
        Me.cboCharStratFieldToStrat.Name = "cboCharStratFieldToStrat"
        Me.cboCharStratFieldToStrat.Size = New System.Drawing.Size(117, 21)
        Me.cboCharStratFieldToStrat.TabIndex = 1
        '
        'cboCharStratFieldToTotal
        '
        Me.cboCharStratFieldToTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharStratFieldToTotal.FormattingEnabled = True
        Me.cboCharStratFieldToTotal.Location = New System.Drawing.Point(93, 54)
        Me.cboCharStratFieldToTotal.Name = "cboCharStratFieldToTotal"
        Me.cboCharStratFieldToTotal.Size = New System.Drawing.Size(117, 21)
        Me.cboCharStratFieldToTotal.TabIndex = 1
        '
        'lblIncrementValue
        '
        Me.lblIncrementValue.AutoSize = True
        Me.lblIncrementValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIncrementValue.Location = New System.Drawing.Point(220, 82)
        Me.lblIncrementValue.Name = "lblIncrementValue"
        Me.lblIncrementValue.Size = New System.Drawing.Size(84, 13)
        Me.lblIncrementValue.TabIndex = 6
        Me.lblIncrementValue.Text = "Incre&ment Value"
        '
        'lblFieldtoStratify
        '
        Me.lblFieldtoStratify.AutoSize = True
        Me.lblFieldtoStratify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoStratify.Location = New System.Drawing.Point(7, 19)
        Me.lblFieldtoStratify.Name = "lblFieldtoStratify"
        Me.lblFieldtoStratify.Size = New System.Drawing.Size(76, 13)
        Me.lblFieldtoStratify.TabIndex = 1
        Me.lblFieldtoStratify.Text = "Field to &Stratify"
        '
        'lblMaxValue
        '
        Me.lblMaxValue.AutoSize = True
        Me.lblMaxValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaxValue.Location = New System.Drawing.Point(247, 51)
        Me.lblMaxValue.Name = "lblMaxValue"
        Me.lblMaxValue.Size = New System.Drawing.Size(57, 13)
        Me.lblMaxValue.TabIndex = 5
        Me.lblMaxValue.Text = "Ma&x Value"
        '
        'lblFieldtoTotal
        '
        Me.lblFieldtoTotal.AutoSize = True
        Me.lblFieldtoTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoTotal.Location = New System.Drawing.Point(7, 54)
        Me.lblFieldtoTotal.Name = "lblFieldtoTotal"
        Me.lblFieldtoTotal.Size = New System.Drawing.Size(68, 13)
        Me.lblFieldtoTotal.TabIndex = 2
        Me.lblFieldtoTotal.Text = "Field to &Total"
        '
        'lblMinValue
        '
        Me.lblMinValue.AutoSize = True
        Me.lblMinValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMinValue.Location = New System.Drawing.Point(247, 20)
        Me.lblMinValue.Name = "lblMinValue"
        Me.lblMinValue.Size = New System.Drawing.Size(54, 13)
        Me.lblMinValue.TabIndex = 4
        Me.lblMinValue.Text = "Min &Value"
        '
        'Input
        '
        Me.Input.AccessibleName = "tabAnalysisCharStrat"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.GrpBoxCharStratDummy)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(436, 403)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_DisplayCount)
        Me.GroupBox1.Controls.Add(Me.Chk_PivotResults)
        Me.GroupBox1.Controls.Add(Me.Chk_ColumnTotal)
        Me.GroupBox1.Controls.Add(Me.Chk_RowTotal)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 355)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(423, 45)
        Me.GroupBox1.TabIndex = 86
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Options :"
        '
        'Chk_DisplayCount
        '
        Me.Chk_DisplayCount.AutoSize = True
        Me.Chk_DisplayCount.Location = New System.Drawing.Point(217, 20)
        Me.Chk_DisplayCount.Name = "Chk_DisplayCount"
        Me.Chk_DisplayCount.Size = New System.Drawing.Size(91, 17)
        Me.Chk_DisplayCount.TabIndex = 7
        Me.Chk_DisplayCount.Text = "Display Count"
        Me.Chk_DisplayCount.UseVisualStyleBackColor = True
        '
        'Chk_PivotResults
        '
        Me.Chk_PivotResults.AutoSize = True
        Me.Chk_PivotResults.Location = New System.Drawing.Point(326, 20)
        Me.Chk_PivotResults.Name = "Chk_PivotResults"
        Me.Chk_PivotResults.Size = New System.Drawing.Size(88, 17)
        Me.Chk_PivotResults.TabIndex = 86
        Me.Chk_PivotResults.Text = "Pivot Results"
        Me.Chk_PivotResults.UseVisualStyleBackColor = True
        '
        'Chk_ColumnTotal
        '
        Me.Chk_ColumnTotal.AutoSize = True
        Me.Chk_ColumnTotal.Checked = True
        Me.Chk_ColumnTotal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ColumnTotal.Location = New System.Drawing.Point(110, 20)
        Me.Chk_ColumnTotal.Name = "Chk_ColumnTotal"
        Me.Chk_ColumnTotal.Size = New System.Drawing.Size(88, 17)
        Me.Chk_ColumnTotal.TabIndex = 3
        Me.Chk_ColumnTotal.Text = "Column Total"
        Me.Chk_ColumnTotal.UseVisualStyleBackColor = True
        '
        'Chk_RowTotal
        '
        Me.Chk_RowTotal.AutoSize = True
        Me.Chk_RowTotal.Checked = True
        Me.Chk_RowTotal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_RowTotal.Location = New System.Drawing.Point(17, 20)
        Me.Chk_RowTotal.Name = "Chk_RowTotal"
        Me.Chk_RowTotal.Size = New System.Drawing.Size(75, 17)
        Me.Chk_RowTotal.TabIndex = 2
        Me.Chk_RowTotal.Text = "Row Total"
        Me.Chk_RowTotal.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage1)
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
        Me.TabControl1.Location = New System.Drawing.Point(2, 1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(444, 434)
        Me.TabControl1.TabIndex = 22
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FrmStatifyCharacter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 466)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStatifyCharacter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Statify - Character"
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCharStratDummy.ResumeLayout(False)
        Me.GrpCharStratDummy.PerformLayout()
        Me.GrpBoxCharStratDummy.ResumeLayout(False)
        Me.GrpBoxCharStratDummy.PerformLayout()
        Me.GrpBoxCharStratDummmy.ResumeLayout(False)
        Me.GrpBoxCharStratDummmy.PerformLayout()
        Me.Input.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
