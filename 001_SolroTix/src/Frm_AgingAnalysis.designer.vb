Partial Class Frm_AgingAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AgingAnalysis))
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox
        Me.GrpBoxNumericStratDummy = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.dgIntervals = New System.Windows.Forms.DataGridView
        Me.LowerLimit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UpperLimit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.buttonFill = New System.Windows.Forms.Button
        Me.buttonClear = New System.Windows.Forms.Button
        Me.radioAutoFill = New System.Windows.Forms.RadioButton
        Me.buttonDelete = New System.Windows.Forms.Button
        Me.buttonAdd = New System.Windows.Forms.Button
        Me.radioFreeInterval = New System.Windows.Forms.RadioButton
        Me.cboAgingInt = New System.Windows.Forms.ComboBox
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
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox
        Me.CboAgNumFlds = New System.Windows.Forms.ComboBox
        Me.lblNumericFieldstoTotal = New System.Windows.Forms.Label
        Me.txtResultIncrementValue = New System.Windows.Forms.TextBox
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.buttonOK = New System.Windows.Forms.Button
        Me.buttonHelp = New System.Windows.Forms.Button
        Me.buttonCancel = New System.Windows.Forms.Button
        Me.radioAgingDetails = New System.Windows.Forms.RadioButton
        Me.radioAgingSummary = New System.Windows.Forms.RadioButton
        Me.txtAgMax = New System.Windows.Forms.DateTimePicker
        Me.txtResultMaxValue = New System.Windows.Forms.TextBox
        Me.txtAgMin = New System.Windows.Forms.DateTimePicker
        Me.txtResultMinValue = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbAgFld = New System.Windows.Forms.ComboBox
        Me.tabCtrlAnalysisAging = New System.Windows.Forms.CustomTabControl
        Me.SelectAgingField = New System.Windows.Forms.TabPage
        Me.Chk_Statistics = New System.Windows.Forms.CheckBox
        Me.GrpBoxAnalysisAging = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.AgingDate = New System.Windows.Forms.DateTimePicker
        Me.lblMaxDate = New System.Windows.Forms.Label
        Me.lblMinDate = New System.Windows.Forms.Label
        Me.lblAgingField = New System.Windows.Forms.Label
        Me.lblAgingDate = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GrpBoxAnalysisCount = New System.Windows.Forms.GroupBox
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.TabPage2.SuspendLayout()
        Me.GrpBoxNumericStratDummy.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCtrlAnalysisAging.SuspendLayout()
        Me.SelectAgingField.SuspendLayout()
        Me.GrpBoxAnalysisAging.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxAnalysisCount.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(40, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Selected Fields:"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(445, 399)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(37, 292)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(34, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(37, 55)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 229)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'GrpBoxNumericStratDummy
        '
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label9)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label7)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonFill)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonClear)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioAutoFill)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonDelete)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonAdd)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioFreeInterval)
        Me.GrpBoxNumericStratDummy.Location = New System.Drawing.Point(20, 180)
        Me.GrpBoxNumericStratDummy.Name = "GrpBoxNumericStratDummy"
        Me.GrpBoxNumericStratDummy.Size = New System.Drawing.Size(404, 165)
        Me.GrpBoxNumericStratDummy.TabIndex = 14
        Me.GrpBoxNumericStratDummy.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(286, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 66
        Me.Label9.Text = "STEP 4:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(284, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "STEP 3:"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToDeleteRows = False
        Me.dgIntervals.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LowerLimit, Me.UpperLimit})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals.Location = New System.Drawing.Point(83, 13)
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.Size = New System.Drawing.Size(172, 142)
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
        'buttonFill
        '
        Me.buttonFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonFill.Location = New System.Drawing.Point(287, 99)
        Me.buttonFill.Name = "buttonFill"
        Me.buttonFill.Size = New System.Drawing.Size(73, 22)
        Me.buttonFill.TabIndex = 3
        Me.buttonFill.Text = "Fill"
        Me.buttonFill.UseVisualStyleBackColor = True
        '
        'buttonClear
        '
        Me.buttonClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonClear.Location = New System.Drawing.Point(287, 129)
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.Size = New System.Drawing.Size(73, 22)
        Me.buttonClear.TabIndex = 4
        Me.buttonClear.Text = "Clear"
        Me.buttonClear.UseVisualStyleBackColor = True
        '
        'radioAutoFill
        '
        Me.radioAutoFill.AutoSize = True
        Me.radioAutoFill.Checked = True
        Me.radioAutoFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioAutoFill.Location = New System.Drawing.Point(287, 31)
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.Size = New System.Drawing.Size(62, 17)
        Me.radioAutoFill.TabIndex = 1
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.Text = "Auto Fill"
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'buttonDelete
        '
        Me.buttonDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonDelete.Location = New System.Drawing.Point(5, 59)
        Me.buttonDelete.Name = "buttonDelete"
        Me.buttonDelete.Size = New System.Drawing.Size(73, 22)
        Me.buttonDelete.TabIndex = 12
        Me.buttonDelete.Text = "Delete"
        Me.buttonDelete.UseVisualStyleBackColor = True
        Me.buttonDelete.Visible = False
        '
        'buttonAdd
        '
        Me.buttonAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonAdd.Location = New System.Drawing.Point(5, 31)
        Me.buttonAdd.Name = "buttonAdd"
        Me.buttonAdd.Size = New System.Drawing.Size(73, 22)
        Me.buttonAdd.TabIndex = 11
        Me.buttonAdd.Text = "Add"
        Me.buttonAdd.UseVisualStyleBackColor = True
        Me.buttonAdd.Visible = False
        '
        'radioFreeInterval
        '
        Me.radioFreeInterval.AutoSize = True
        Me.radioFreeInterval.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioFreeInterval.Location = New System.Drawing.Point(287, 54)
        Me.radioFreeInterval.Name = "radioFreeInterval"
        Me.radioFreeInterval.Size = New System.Drawing.Size(84, 17)
        Me.radioFreeInterval.TabIndex = 2
        Me.radioFreeInterval.Text = "Free Interval"
        Me.radioFreeInterval.UseVisualStyleBackColor = True
        '
        'cboAgingInt
        '
        Me.cboAgingInt.DropDownHeight = 300
        Me.cboAgingInt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboAgingInt.FormattingEnabled = True
        Me.cboAgingInt.IntegralHeight = False
        Me.cboAgingInt.ItemHeight = 13
        Me.cboAgingInt.Items.AddRange(New Object() {"0", "30", "60", "90", "120", "150", "180", "210", "240", "270", "300", "330", "360"})
        Me.cboAgingInt.Location = New System.Drawing.Point(103, 157)
        Me.cboAgingInt.MinimumSize = New System.Drawing.Size(100, 0)
        Me.cboAgingInt.Name = "cboAgingInt"
        Me.cboAgingInt.Size = New System.Drawing.Size(100, 21)
        Me.cboAgingInt.TabIndex = 13
        Me.cboAgingInt.Visible = False
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabAnalysisAgingConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.ConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(445, 399)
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
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(29, 132)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(346, 130)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(239, 81)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(77, 20)
        Me.txtTo.TabIndex = 5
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
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(33, 34)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(342, 80)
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
        Me.Label10.Location = New System.Drawing.Point(12, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(232, 57)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(69, 13)
        Me.lblEnterQuery.TabIndex = 1
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(54, 29)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(267, 25)
        Me.txtCondition.TabIndex = 1
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(14, 26)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(35, 30)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(43, 47)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(348, 229)
        Me.lstGrpSelFlds.TabIndex = 41
        '
        'CboAgNumFlds
        '
        Me.CboAgNumFlds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboAgNumFlds.FormattingEnabled = True
        Me.CboAgNumFlds.Location = New System.Drawing.Point(155, 130)
        Me.CboAgNumFlds.Name = "CboAgNumFlds"
        Me.CboAgNumFlds.Size = New System.Drawing.Size(145, 21)
        Me.CboAgNumFlds.TabIndex = 20
        '
        'lblNumericFieldstoTotal
        '
        Me.lblNumericFieldstoTotal.AutoSize = True
        Me.lblNumericFieldstoTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNumericFieldstoTotal.Location = New System.Drawing.Point(75, 133)
        Me.lblNumericFieldstoTotal.Name = "lblNumericFieldstoTotal"
        Me.lblNumericFieldstoTotal.Size = New System.Drawing.Size(76, 13)
        Me.lblNumericFieldstoTotal.TabIndex = 18
        Me.lblNumericFieldstoTotal.Text = "Fields to &Sum :"
        '
        'txtResultIncrementValue
        '
        Me.txtResultIncrementValue.Location = New System.Drawing.Point(379, 104)
        Me.txtResultIncrementValue.Name = "txtResultIncrementValue"
        Me.txtResultIncrementValue.Size = New System.Drawing.Size(46, 20)
        Me.txtResultIncrementValue.TabIndex = 13
        Me.txtResultIncrementValue.Text = "30"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(299, 466)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 25)
        Me.buttonOK.TabIndex = 10
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(6, 466)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 25)
        Me.buttonHelp.TabIndex = 9
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(378, 466)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 25)
        Me.buttonCancel.TabIndex = 11
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'radioAgingDetails
        '
        Me.radioAgingDetails.AutoSize = True
        Me.radioAgingDetails.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioAgingDetails.Location = New System.Drawing.Point(240, 350)
        Me.radioAgingDetails.Name = "radioAgingDetails"
        Me.radioAgingDetails.Size = New System.Drawing.Size(87, 17)
        Me.radioAgingDetails.TabIndex = 17
        Me.radioAgingDetails.TabStop = True
        Me.radioAgingDetails.Text = "Aging Details"
        Me.radioAgingDetails.UseVisualStyleBackColor = True
        '
        'radioAgingSummary
        '
        Me.radioAgingSummary.AutoSize = True
        Me.radioAgingSummary.Checked = True
        Me.radioAgingSummary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioAgingSummary.Location = New System.Drawing.Point(91, 350)
        Me.radioAgingSummary.Name = "radioAgingSummary"
        Me.radioAgingSummary.Size = New System.Drawing.Size(98, 17)
        Me.radioAgingSummary.TabIndex = 16
        Me.radioAgingSummary.TabStop = True
        Me.radioAgingSummary.Text = "Aging Summary"
        Me.radioAgingSummary.UseVisualStyleBackColor = True
        '
        'txtAgMax
        '
        Me.txtAgMax.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtAgMax.Location = New System.Drawing.Point(155, 75)
        Me.txtAgMax.Name = "txtAgMax"
        Me.txtAgMax.Size = New System.Drawing.Size(145, 20)
        Me.txtAgMax.TabIndex = 15
        '
        'txtResultMaxValue
        '
        Me.txtResultMaxValue.Location = New System.Drawing.Point(379, 75)
        Me.txtResultMaxValue.Name = "txtResultMaxValue"
        Me.txtResultMaxValue.Size = New System.Drawing.Size(46, 20)
        Me.txtResultMaxValue.TabIndex = 12
        '
        'txtAgMin
        '
        Me.txtAgMin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtAgMin.Location = New System.Drawing.Point(155, 46)
        Me.txtAgMin.Name = "txtAgMin"
        Me.txtAgMin.Size = New System.Drawing.Size(145, 20)
        Me.txtAgMin.TabIndex = 14
        Me.txtAgMin.Value = New Date(2011, 5, 23, 12, 57, 56, 0)
        '
        'txtResultMinValue
        '
        Me.txtResultMinValue.Location = New System.Drawing.Point(379, 46)
        Me.txtResultMinValue.Name = "txtResultMinValue"
        Me.txtResultMinValue.Size = New System.Drawing.Size(46, 20)
        Me.txtResultMinValue.TabIndex = 11
        Me.txtResultMinValue.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(311, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Increment"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(311, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Max Interval"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(17, 161)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Aging Intervals"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(311, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Min Interval"
        '
        'cmbAgFld
        '
        Me.cmbAgFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAgFld.FormattingEnabled = True
        Me.cmbAgFld.Location = New System.Drawing.Point(155, 17)
        Me.cmbAgFld.Name = "cmbAgFld"
        Me.cmbAgFld.Size = New System.Drawing.Size(145, 21)
        Me.cmbAgFld.TabIndex = 5
        '
        'tabCtrlAnalysisAging
        '
        Me.tabCtrlAnalysisAging.Controls.Add(Me.SelectAgingField)
        Me.tabCtrlAnalysisAging.Controls.Add(Me.TabPage1)
        Me.tabCtrlAnalysisAging.Controls.Add(Me.TabPage2)
        Me.tabCtrlAnalysisAging.Controls.Add(Me.ConditionRange)
        Me.tabCtrlAnalysisAging.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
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
        Me.tabCtrlAnalysisAging.Location = New System.Drawing.Point(2, 1)
        Me.tabCtrlAnalysisAging.Name = "tabCtrlAnalysisAging"
        Me.tabCtrlAnalysisAging.SelectedIndex = 0
        Me.tabCtrlAnalysisAging.Size = New System.Drawing.Size(453, 430)
        Me.tabCtrlAnalysisAging.TabIndex = 8
        '
        'SelectAgingField
        '
        Me.SelectAgingField.AccessibleName = "tabAnalysisAgingSelect Aging Field"
        Me.SelectAgingField.BackColor = System.Drawing.SystemColors.Control
        Me.SelectAgingField.Controls.Add(Me.Chk_Statistics)
        Me.SelectAgingField.Controls.Add(Me.GrpBoxAnalysisAging)
        Me.SelectAgingField.Location = New System.Drawing.Point(4, 27)
        Me.SelectAgingField.Name = "SelectAgingField"
        Me.SelectAgingField.Padding = New System.Windows.Forms.Padding(3)
        Me.SelectAgingField.Size = New System.Drawing.Size(445, 399)
        Me.SelectAgingField.TabIndex = 0
        Me.SelectAgingField.Text = "Aging Field"
        '
        'Chk_Statistics
        '
        Me.Chk_Statistics.AutoSize = True
        Me.Chk_Statistics.Location = New System.Drawing.Point(9, 380)
        Me.Chk_Statistics.Name = "Chk_Statistics"
        Me.Chk_Statistics.Size = New System.Drawing.Size(68, 17)
        Me.Chk_Statistics.TabIndex = 1
        Me.Chk_Statistics.Text = "Statistics"
        Me.Chk_Statistics.UseVisualStyleBackColor = True
        '
        'GrpBoxAnalysisAging
        '
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label15)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label14)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label13)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label12)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label11)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.GrpBoxNumericStratDummy)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.CboAgNumFlds)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.lblNumericFieldstoTotal)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.txtResultIncrementValue)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.cboAgingInt)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.radioAgingDetails)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.radioAgingSummary)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.txtAgMax)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.txtResultMaxValue)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.txtAgMin)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.txtResultMinValue)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label5)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label4)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label2)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.Label1)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.cmbAgFld)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.AgingDate)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.lblMaxDate)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.lblMinDate)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.lblAgingField)
        Me.GrpBoxAnalysisAging.Controls.Add(Me.lblAgingDate)
        Me.GrpBoxAnalysisAging.Location = New System.Drawing.Point(9, 4)
        Me.GrpBoxAnalysisAging.Name = "GrpBoxAnalysisAging"
        Me.GrpBoxAnalysisAging.Size = New System.Drawing.Size(430, 374)
        Me.GrpBoxAnalysisAging.TabIndex = 0
        Me.GrpBoxAnalysisAging.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(317, 130)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 48
        Me.Label15.Text = "(CUSTOMIZE)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(2, 106)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 13)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "(CUSTOMIZE)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(2, 133)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "STEP 2:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(2, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "STEP 1:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(35, 352)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "STEP 5:"
        '
        'AgingDate
        '
        Me.AgingDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.AgingDate.Location = New System.Drawing.Point(155, 101)
        Me.AgingDate.Name = "AgingDate"
        Me.AgingDate.Size = New System.Drawing.Size(145, 20)
        Me.AgingDate.TabIndex = 4
        '
        'lblMaxDate
        '
        Me.lblMaxDate.AutoSize = True
        Me.lblMaxDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaxDate.Location = New System.Drawing.Point(92, 78)
        Me.lblMaxDate.Name = "lblMaxDate"
        Me.lblMaxDate.Size = New System.Drawing.Size(56, 13)
        Me.lblMaxDate.TabIndex = 3
        Me.lblMaxDate.Text = "Max Date:"
        Me.lblMaxDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMinDate
        '
        Me.lblMinDate.AutoSize = True
        Me.lblMinDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMinDate.Location = New System.Drawing.Point(95, 53)
        Me.lblMinDate.Name = "lblMinDate"
        Me.lblMinDate.Size = New System.Drawing.Size(53, 13)
        Me.lblMinDate.TabIndex = 2
        Me.lblMinDate.Text = "Min Date:"
        Me.lblMinDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAgingField
        '
        Me.lblAgingField.AutoSize = True
        Me.lblAgingField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAgingField.Location = New System.Drawing.Point(80, 20)
        Me.lblAgingField.Name = "lblAgingField"
        Me.lblAgingField.Size = New System.Drawing.Size(62, 13)
        Me.lblAgingField.TabIndex = 1
        Me.lblAgingField.Text = "Aging Field:"
        Me.lblAgingField.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAgingDate
        '
        Me.lblAgingDate.AutoSize = True
        Me.lblAgingDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAgingDate.Location = New System.Drawing.Point(79, 105)
        Me.lblAgingDate.Name = "lblAgingDate"
        Me.lblAgingDate.Size = New System.Drawing.Size(69, 13)
        Me.lblAgingDate.TabIndex = 0
        Me.lblAgingDate.Text = "Ageing Date:"
        Me.lblAgingDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GrpBoxAnalysisCount)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(445, 399)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Group By"
        '
        'GrpBoxAnalysisCount
        '
        Me.GrpBoxAnalysisCount.Controls.Add(Me.Label3)
        Me.GrpBoxAnalysisCount.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxAnalysisCount.Location = New System.Drawing.Point(8, 19)
        Me.GrpBoxAnalysisCount.Name = "GrpBoxAnalysisCount"
        Me.GrpBoxAnalysisCount.Size = New System.Drawing.Size(431, 316)
        Me.GrpBoxAnalysisCount.TabIndex = 1
        Me.GrpBoxAnalysisCount.TabStop = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Intervals"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 110
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 110
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(6, 430)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(449, 31)
        Me.Grp_ResultOption.TabIndex = 56
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(190, 9)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(38, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(82, 466)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 58
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_AgingAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 493)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.tabCtrlAnalysisAging)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AgingAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aging Analysis"
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GrpBoxNumericStratDummy.ResumeLayout(False)
        Me.GrpBoxNumericStratDummy.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCtrlAnalysisAging.ResumeLayout(False)
        Me.SelectAgingField.ResumeLayout(False)
        Me.SelectAgingField.PerformLayout()
        Me.GrpBoxAnalysisAging.ResumeLayout(False)
        Me.GrpBoxAnalysisAging.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
