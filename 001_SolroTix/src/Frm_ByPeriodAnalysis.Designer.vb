Partial Class Frm_ByPeriodAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ByPeriodAnalysis))
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox
        Me.ConditionRange = New System.Windows.Forms.TabPage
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
        Me.buttonOK = New System.Windows.Forms.Button
        Me.buttonHelp = New System.Windows.Forms.Button
        Me.buttonCancel = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox
        Me.CboAgNumFlds = New System.Windows.Forms.ComboBox
        Me.lblNumericFieldstoTotal = New System.Windows.Forms.Label
        Me.txtResultIncrementValue = New System.Windows.Forms.TextBox
        Me.buttonFill = New System.Windows.Forms.Button
        Me.buttonClear = New System.Windows.Forms.Button
        Me.radioAutoFill = New System.Windows.Forms.RadioButton
        Me.cboAgingInt = New System.Windows.Forms.ComboBox
        Me.radioFreeInterval = New System.Windows.Forms.RadioButton
        Me.GrpBoxNumericStratDummy = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Btn_Add = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.dgIntervals = New System.Windows.Forms.DataGridView
        Me.LowerLimit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UpperLimit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GrpBoxAnalysisAging = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbAgFld = New System.Windows.Forms.ComboBox
        Me.radioAgingSummary = New System.Windows.Forms.RadioButton
        Me.txtAgMax = New System.Windows.Forms.DateTimePicker
        Me.txtResultMaxValue = New System.Windows.Forms.TextBox
        Me.txtAgMin = New System.Windows.Forms.DateTimePicker
        Me.txtResultMinValue = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.AgingDate = New System.Windows.Forms.DateTimePicker
        Me.lblMaxDate = New System.Windows.Forms.Label
        Me.lblMinDate = New System.Windows.Forms.Label
        Me.lblAgingField = New System.Windows.Forms.Label
        Me.lblAgingDate = New System.Windows.Forms.Label
        Me.SelectAgingField = New System.Windows.Forms.TabPage
        Me.tabCtrlAnalysisAging = New System.Windows.Forms.CustomTabControl
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GrpBoxNumericStratDummy.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxAnalysisAging.SuspendLayout()
        Me.SelectAgingField.SuspendLayout()
        Me.tabCtrlAnalysisAging.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(49, 359)
        Me.Chk_LstSelFldSelAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(88, 21)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabAnalysisAgingConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.ConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 30)
        Me.ConditionRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ConditionRange.Size = New System.Drawing.Size(585, 511)
        Me.ConditionRange.TabIndex = 2
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(39, 162)
        Me.GrpBoxRangeDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(461, 160)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(319, 100)
        Me.txtTo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(103, 22)
        Me.txtTo.TabIndex = 5
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(184, 100)
        Me.txtFrom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(88, 22)
        Me.txtFrom.TabIndex = 4
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(280, 102)
        Me.lblTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(29, 17)
        Me.lblTo.TabIndex = 3
        Me.lblTo.Text = "&To:"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(132, 102)
        Me.lblFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(44, 17)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "Fro&m:"
        '
        'OptRange
        '
        Me.OptRange.AutoSize = True
        Me.OptRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptRange.Location = New System.Drawing.Point(25, 100)
        Me.OptRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OptRange.Name = "OptRange"
        Me.OptRange.Size = New System.Drawing.Size(71, 21)
        Me.OptRange.TabIndex = 1
        Me.OptRange.Text = "Range"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'OptAll
        '
        Me.OptAll.AutoSize = True
        Me.OptAll.Checked = True
        Me.OptAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAll.Location = New System.Drawing.Point(25, 55)
        Me.OptAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(44, 21)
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
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(44, 42)
        Me.GrpBoxConditionDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(456, 98)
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
        Me.Label10.Location = New System.Drawing.Point(16, 76)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 17)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(309, 70)
        Me.lblEnterQuery.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(95, 17)
        Me.lblEnterQuery.TabIndex = 1
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(72, 36)
        Me.txtCondition.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(355, 30)
        Me.txtCondition.TabIndex = 1
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(19, 32)
        Me.CmdFX.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(47, 37)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(393, 554)
        Me.buttonOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(97, 33)
        Me.buttonOK.TabIndex = 10
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(5, 554)
        Me.buttonHelp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(97, 33)
        Me.buttonHelp.TabIndex = 9
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(496, 553)
        Me.buttonCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(97, 34)
        Me.buttonCancel.TabIndex = 11
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(45, 37)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 17)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Selected Fields:"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage2.Location = New System.Drawing.Point(4, 30)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(585, 511)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Select Fields"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(49, 68)
        Me.Lst_SelInputFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(453, 276)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'CboAgNumFlds
        '
        Me.CboAgNumFlds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboAgNumFlds.FormattingEnabled = True
        Me.CboAgNumFlds.Location = New System.Drawing.Point(137, 223)
        Me.CboAgNumFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CboAgNumFlds.Name = "CboAgNumFlds"
        Me.CboAgNumFlds.Size = New System.Drawing.Size(209, 24)
        Me.CboAgNumFlds.TabIndex = 20
        '
        'lblNumericFieldstoTotal
        '
        Me.lblNumericFieldstoTotal.AutoSize = True
        Me.lblNumericFieldstoTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNumericFieldstoTotal.Location = New System.Drawing.Point(24, 223)
        Me.lblNumericFieldstoTotal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumericFieldstoTotal.Name = "lblNumericFieldstoTotal"
        Me.lblNumericFieldstoTotal.Size = New System.Drawing.Size(101, 17)
        Me.lblNumericFieldstoTotal.TabIndex = 18
        Me.lblNumericFieldstoTotal.Text = "Fields to &Sum :"
        '
        'txtResultIncrementValue
        '
        Me.txtResultIncrementValue.Location = New System.Drawing.Point(455, 166)
        Me.txtResultIncrementValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtResultIncrementValue.Name = "txtResultIncrementValue"
        Me.txtResultIncrementValue.Size = New System.Drawing.Size(95, 22)
        Me.txtResultIncrementValue.TabIndex = 13
        Me.txtResultIncrementValue.Text = "30"
        '
        'buttonFill
        '
        Me.buttonFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonFill.Location = New System.Drawing.Point(280, 127)
        Me.buttonFill.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonFill.Name = "buttonFill"
        Me.buttonFill.Size = New System.Drawing.Size(97, 27)
        Me.buttonFill.TabIndex = 3
        Me.buttonFill.Text = "Fill"
        Me.buttonFill.UseVisualStyleBackColor = True
        '
        'buttonClear
        '
        Me.buttonClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonClear.Location = New System.Drawing.Point(280, 158)
        Me.buttonClear.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.Size = New System.Drawing.Size(97, 27)
        Me.buttonClear.TabIndex = 4
        Me.buttonClear.Text = "Clear"
        Me.buttonClear.UseVisualStyleBackColor = True
        '
        'radioAutoFill
        '
        Me.radioAutoFill.AutoSize = True
        Me.radioAutoFill.Checked = True
        Me.radioAutoFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioAutoFill.Location = New System.Drawing.Point(280, 41)
        Me.radioAutoFill.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.Size = New System.Drawing.Size(79, 21)
        Me.radioAutoFill.TabIndex = 1
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.Text = "Auto Fill"
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'cboAgingInt
        '
        Me.cboAgingInt.DropDownHeight = 300
        Me.cboAgingInt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboAgingInt.FormattingEnabled = True
        Me.cboAgingInt.IntegralHeight = False
        Me.cboAgingInt.ItemHeight = 16
        Me.cboAgingInt.Items.AddRange(New Object() {"0", "30", "60", "90", "120", "150", "180", "210", "240", "270", "300", "330", "360"})
        Me.cboAgingInt.Location = New System.Drawing.Point(4, 407)
        Me.cboAgingInt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboAgingInt.MinimumSize = New System.Drawing.Size(132, 0)
        Me.cboAgingInt.Name = "cboAgingInt"
        Me.cboAgingInt.Size = New System.Drawing.Size(132, 25)
        Me.cboAgingInt.TabIndex = 13
        Me.cboAgingInt.Visible = False
        '
        'radioFreeInterval
        '
        Me.radioFreeInterval.AutoSize = True
        Me.radioFreeInterval.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioFreeInterval.Location = New System.Drawing.Point(280, 69)
        Me.radioFreeInterval.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.radioFreeInterval.Name = "radioFreeInterval"
        Me.radioFreeInterval.Size = New System.Drawing.Size(108, 21)
        Me.radioFreeInterval.TabIndex = 2
        Me.radioFreeInterval.Text = "Free Interval"
        Me.radioFreeInterval.UseVisualStyleBackColor = True
        '
        'GrpBoxNumericStratDummy
        '
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label12)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label11)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Btn_Add)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label3)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonFill)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonClear)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioAutoFill)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioFreeInterval)
        Me.GrpBoxNumericStratDummy.Location = New System.Drawing.Point(137, 250)
        Me.GrpBoxNumericStratDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxNumericStratDummy.Name = "GrpBoxNumericStratDummy"
        Me.GrpBoxNumericStratDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxNumericStratDummy.Size = New System.Drawing.Size(428, 239)
        Me.GrpBoxNumericStratDummy.TabIndex = 14
        Me.GrpBoxNumericStratDummy.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(228, 203)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 17)
        Me.Label12.TabIndex = 79
        Me.Label12.Text = "STEP 5:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(276, 105)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 17)
        Me.Label11.TabIndex = 78
        Me.Label11.Text = "STEP 4:"
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(299, 203)
        Me.Btn_Add.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(100, 28)
        Me.Btn_Add.TabIndex = 14
        Me.Btn_Add.Text = "Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(276, 16)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 17)
        Me.Label3.TabIndex = 77
        Me.Label3.Text = "STEP 3:"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToDeleteRows = False
        Me.dgIntervals.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LowerLimit, Me.UpperLimit})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals.Location = New System.Drawing.Point(8, 16)
        Me.dgIntervals.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.Size = New System.Drawing.Size(212, 215)
        Me.dgIntervals.TabIndex = 5
        '
        'LowerLimit
        '
        Me.LowerLimit.HeaderText = "Intervals"
        Me.LowerLimit.Name = "LowerLimit"
        Me.LowerLimit.Width = 110
        '
        'UpperLimit
        '
        Me.UpperLimit.HeaderText = "Upper Limit"
        Me.UpperLimit.Name = "UpperLimit"
        Me.UpperLimit.Visible = False
        Me.UpperLimit.Width = 110
        '
        'GrpBoxAnalysisAging
        '
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label9)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label7)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label8)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.cmbAgFld)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.radioAgingSummary)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.GrpBoxNumericStratDummy)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.CboAgNumFlds)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.lblNumericFieldstoTotal)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.cboAgingInt)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.txtResultIncrementValue)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.txtAgMax)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.txtResultMaxValue)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.txtAgMin)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.txtResultMinValue)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label5)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label4)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label2)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label1)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.AgingDate)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.lblMaxDate)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.lblMinDate)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.lblAgingField)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.lblAgingDate)
        Me.GrpBoxAnalysisAging.Location = New System.Drawing.Point(7, 5)
        Me.GrpBoxAnalysisAging.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisAging.Name = "GrpBoxAnalysisAging"
        Me.GrpBoxAnalysisAging.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisAging.Size = New System.Drawing.Size(572, 495)
        Me.GrpBoxAnalysisAging.TabIndex = 0
        Me.GrpBoxAnalysisAging.TabStop = False
        Me.GrpBoxAnalysisAging.Text = "By Period :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(295, 148)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 17)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "(CUSTOMIZE)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(51, 201)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 17)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "STEP 2:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(51, 21)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 17)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "STEP 1:"
        '
        'cmbAgFld
        '
        Me.cmbAgFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAgFld.FormattingEnabled = True
        Me.cmbAgFld.Location = New System.Drawing.Point(137, 43)
        Me.cmbAgFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbAgFld.Name = "cmbAgFld"
        Me.cmbAgFld.Size = New System.Drawing.Size(209, 24)
        Me.cmbAgFld.TabIndex = 23
        '
        'radioAgingSummary
        '
        Me.radioAgingSummary.AutoSize = True
        Me.radioAgingSummary.Checked = True
        Me.radioAgingSummary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioAgingSummary.Location = New System.Drawing.Point(4, 379)
        Me.radioAgingSummary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.radioAgingSummary.Name = "radioAgingSummary"
        Me.radioAgingSummary.Size = New System.Drawing.Size(128, 21)
        Me.radioAgingSummary.TabIndex = 22
        Me.radioAgingSummary.TabStop = True
        Me.radioAgingSummary.Text = "Aging Summary"
        Me.radioAgingSummary.UseVisualStyleBackColor = True
        Me.radioAgingSummary.Visible = False
        '
        'txtAgMax
        '
        Me.txtAgMax.Enabled = False
        Me.txtAgMax.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtAgMax.Location = New System.Drawing.Point(137, 117)
        Me.txtAgMax.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAgMax.Name = "txtAgMax"
        Me.txtAgMax.Size = New System.Drawing.Size(209, 22)
        Me.txtAgMax.TabIndex = 15
        '
        'txtResultMaxValue
        '
        Me.txtResultMaxValue.Location = New System.Drawing.Point(455, 118)
        Me.txtResultMaxValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtResultMaxValue.Name = "txtResultMaxValue"
        Me.txtResultMaxValue.Size = New System.Drawing.Size(95, 22)
        Me.txtResultMaxValue.TabIndex = 12
        '
        'txtAgMin
        '
        Me.txtAgMin.Enabled = False
        Me.txtAgMin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtAgMin.Location = New System.Drawing.Point(137, 81)
        Me.txtAgMin.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAgMin.Name = "txtAgMin"
        Me.txtAgMin.Size = New System.Drawing.Size(209, 22)
        Me.txtAgMin.TabIndex = 14
        Me.txtAgMin.Value = New Date(2011, 5, 23, 12, 57, 56, 0)
        '
        'txtResultMinValue
        '
        Me.txtResultMinValue.Location = New System.Drawing.Point(455, 82)
        Me.txtResultMinValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtResultMinValue.Name = "txtResultMinValue"
        Me.txtResultMinValue.Size = New System.Drawing.Size(95, 22)
        Me.txtResultMinValue.TabIndex = 11
        Me.txtResultMinValue.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(364, 167)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 17)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Increment"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(364, 122)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 17)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Max Interval"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(364, 90)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Min Interval"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(11, 266)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 17)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Period Intervals :"
        '
        'AgingDate
        '
        Me.AgingDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.AgingDate.Location = New System.Drawing.Point(137, 170)
        Me.AgingDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AgingDate.Name = "AgingDate"
        Me.AgingDate.Size = New System.Drawing.Size(209, 22)
        Me.AgingDate.TabIndex = 4
        '
        'lblMaxDate
        '
        Me.lblMaxDate.AutoSize = True
        Me.lblMaxDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaxDate.Location = New System.Drawing.Point(51, 117)
        Me.lblMaxDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaxDate.Name = "lblMaxDate"
        Me.lblMaxDate.Size = New System.Drawing.Size(71, 17)
        Me.lblMaxDate.TabIndex = 3
        Me.lblMaxDate.Text = "Max Date:"
        Me.lblMaxDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMinDate
        '
        Me.lblMinDate.AutoSize = True
        Me.lblMinDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMinDate.Location = New System.Drawing.Point(55, 81)
        Me.lblMinDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMinDate.Name = "lblMinDate"
        Me.lblMinDate.Size = New System.Drawing.Size(68, 17)
        Me.lblMinDate.TabIndex = 2
        Me.lblMinDate.Text = "Min Date:"
        Me.lblMinDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAgingField
        '
        Me.lblAgingField.AutoSize = True
        Me.lblAgingField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAgingField.Location = New System.Drawing.Point(48, 43)
        Me.lblAgingField.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAgingField.Name = "lblAgingField"
        Me.lblAgingField.Size = New System.Drawing.Size(76, 17)
        Me.lblAgingField.TabIndex = 1
        Me.lblAgingField.Text = "Date Field:"
        Me.lblAgingField.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAgingDate
        '
        Me.lblAgingDate.AutoSize = True
        Me.lblAgingDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAgingDate.Location = New System.Drawing.Point(33, 170)
        Me.lblAgingDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAgingDate.Name = "lblAgingDate"
        Me.lblAgingDate.Size = New System.Drawing.Size(90, 17)
        Me.lblAgingDate.TabIndex = 0
        Me.lblAgingDate.Text = "Ageing Date:"
        Me.lblAgingDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SelectAgingField
        '
        Me.SelectAgingField.AccessibleName = "tabAnalysisAgingSelect Aging Field"
        Me.SelectAgingField.BackColor = System.Drawing.SystemColors.Control
        Me.SelectAgingField.Controls.Add(Me.GrpBoxAnalysisAging)
        Me.SelectAgingField.Location = New System.Drawing.Point(4, 30)
        Me.SelectAgingField.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SelectAgingField.Name = "SelectAgingField"
        Me.SelectAgingField.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SelectAgingField.Size = New System.Drawing.Size(585, 511)
        Me.SelectAgingField.TabIndex = 0
        Me.SelectAgingField.Text = "Aging Field"
        '
        'tabCtrlAnalysisAging
        '
        Me.tabCtrlAnalysisAging.Controls.Add(Me.SelectAgingField)
        Me.tabCtrlAnalysisAging.Controls.Add(Me.TabPage2)
        Me.tabCtrlAnalysisAging.Controls.Add(Me.ConditionRange)
        Me.tabCtrlAnalysisAging.DisplayStyle = System.Windows.Forms.TabStyle.Wincer
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.Radius = 20
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlAnalysisAging.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlAnalysisAging.HotTrack = True
        Me.tabCtrlAnalysisAging.Location = New System.Drawing.Point(3, 1)
        Me.tabCtrlAnalysisAging.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tabCtrlAnalysisAging.Name = "tabCtrlAnalysisAging"
        Me.tabCtrlAnalysisAging.SelectedIndex = 0
        Me.tabCtrlAnalysisAging.Size = New System.Drawing.Size(593, 545)
        Me.tabCtrlAnalysisAging.TabIndex = 8
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 110
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Intervals"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 110
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(111, 554)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 33)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_ByPeriodAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(597, 592)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.tabCtrlAnalysisAging)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ByPeriodAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Period Analysis"
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GrpBoxNumericStratDummy.ResumeLayout(False)
        Me.GrpBoxNumericStratDummy.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxAnalysisAging.ResumeLayout(False)
        Me.GrpBoxAnalysisAging.PerformLayout()
        Me.SelectAgingField.ResumeLayout(False)
        Me.tabCtrlAnalysisAging.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
