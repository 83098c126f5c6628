Partial Class Frm_StrataAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_StrataAnalysis))
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.GrpBoxAnalysisStratNumericConRange = New System.Windows.Forms.GroupBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.buttonNumStratHelp = New System.Windows.Forms.Button()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Rb_ColWise = New System.Windows.Forms.RadioButton()
        Me.Rb_RowWise = New System.Windows.Forms.RadioButton()
        Me.GrpBoxNumericStratDummy = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.LowerLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UpperLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.radioFreeInterval = New System.Windows.Forms.RadioButton()
        Me.radioAutoFill = New System.Windows.Forms.RadioButton()
        Me.GrpBoxNumericStratDummyContent = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboFieldToStratify = New System.Windows.Forms.CheckedListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtResultIncrementValue = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtResultMinValue = New System.Windows.Forms.TextBox()
        Me.txtResultMaxValue = New System.Windows.Forms.TextBox()
        Me.lblIncrementValue = New System.Windows.Forms.Label()
        Me.lblMaxValue = New System.Windows.Forms.Label()
        Me.lblMinValue = New System.Windows.Forms.Label()
        Me.lblFieldtoStratify = New System.Windows.Forms.Label()
        Me.tabCtrlNumericStrat = New System.Windows.Forms.CustomTabControl()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        Me.GrpBoxAnalysisStratNumericConRange.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrpBoxNumericStratDummy.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxNumericStratDummyContent.SuspendLayout()
        Me.tabCtrlNumericStrat.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 110
        '
        'buttonOk
        '
        Me.buttonOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOk.Location = New System.Drawing.Point(404, 545)
        Me.buttonOk.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(93, 31)
        Me.buttonOk.TabIndex = 14
        Me.buttonOk.Text = "OK"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Lower Limit"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 110
        '
        'buttonCancel
        '
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(505, 545)
        Me.buttonCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(93, 31)
        Me.buttonCancel.TabIndex = 15
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(303, 62)
        Me.lblEnterQuery.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(95, 17)
        Me.lblEnterQuery.TabIndex = 1
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(65, 27)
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
        Me.CmdFX.Location = New System.Drawing.Point(12, 23)
        Me.CmdFX.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(47, 37)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(331, 96)
        Me.txtTo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(91, 22)
        Me.txtTo.TabIndex = 10
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(189, 96)
        Me.txtFrom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(91, 22)
        Me.txtFrom.TabIndex = 9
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
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(51, 36)
        Me.GrpBoxConditionDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(429, 89)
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
        Me.Label10.Location = New System.Drawing.Point(8, 66)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 17)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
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
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(51, 162)
        Me.GrpBoxRangeDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(429, 160)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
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
        'GrpBoxAnalysisStratNumericConRange
        '
        Me.GrpBoxAnalysisStratNumericConRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisStratNumericConRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisStratNumericConRange.Location = New System.Drawing.Point(23, 25)
        Me.GrpBoxAnalysisStratNumericConRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisStratNumericConRange.Name = "GrpBoxAnalysisStratNumericConRange"
        Me.GrpBoxAnalysisStratNumericConRange.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisStratNumericConRange.Size = New System.Drawing.Size(563, 375)
        Me.GrpBoxAnalysisStratNumericConRange.TabIndex = 0
        Me.GrpBoxAnalysisStratNumericConRange.TabStop = False
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlNumericStratConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisStratNumericConRange)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 30)
        Me.ConditionRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ConditionRange.Size = New System.Drawing.Size(593, 501)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(29, 363)
        Me.Chk_LstSelFldSelAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(88, 21)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(25, 41)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 17)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(29, 71)
        Me.Lst_SelInputFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(453, 276)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(593, 501)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Select Fields"
        '
        'buttonNumStratHelp
        '
        Me.buttonNumStratHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonNumStratHelp.Location = New System.Drawing.Point(8, 545)
        Me.buttonNumStratHelp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonNumStratHelp.Name = "buttonNumStratHelp"
        Me.buttonNumStratHelp.Size = New System.Drawing.Size(93, 31)
        Me.buttonNumStratHelp.TabIndex = 12
        Me.buttonNumStratHelp.Text = "&Help"
        Me.buttonNumStratHelp.UseVisualStyleBackColor = True
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlNumericStratIndex"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.GrpBoxNumericStratDummy)
        Me.Input.Controls.Add(Me.GrpBoxNumericStratDummyContent)
        Me.Input.Location = New System.Drawing.Point(4, 30)
        Me.Input.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Input.Size = New System.Drawing.Size(593, 501)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Rb_ColWise)
        Me.GroupBox1.Controls.Add(Me.Rb_RowWise)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 444)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(573, 49)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Results :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(49, 22)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 17)
        Me.Label7.TabIndex = 79
        Me.Label7.Text = "STEP 5:"
        '
        'Rb_ColWise
        '
        Me.Rb_ColWise.AutoSize = True
        Me.Rb_ColWise.Location = New System.Drawing.Point(260, 20)
        Me.Rb_ColWise.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_ColWise.Name = "Rb_ColWise"
        Me.Rb_ColWise.Size = New System.Drawing.Size(112, 21)
        Me.Rb_ColWise.TabIndex = 36
        Me.Rb_ColWise.Text = "Column-Wise"
        Me.Rb_ColWise.UseVisualStyleBackColor = True
        '
        'Rb_RowWise
        '
        Me.Rb_RowWise.AutoSize = True
        Me.Rb_RowWise.Checked = True
        Me.Rb_RowWise.Location = New System.Drawing.Point(136, 20)
        Me.Rb_RowWise.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_RowWise.Name = "Rb_RowWise"
        Me.Rb_RowWise.Size = New System.Drawing.Size(92, 21)
        Me.Rb_RowWise.TabIndex = 35
        Me.Rb_RowWise.TabStop = True
        Me.Rb_RowWise.Text = "Row-Wise"
        Me.Rb_RowWise.UseVisualStyleBackColor = True
        '
        'GrpBoxNumericStratDummy
        '
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label6)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label5)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonClear)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonFill)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioFreeInterval)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioAutoFill)
        Me.GrpBoxNumericStratDummy.Location = New System.Drawing.Point(8, 210)
        Me.GrpBoxNumericStratDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxNumericStratDummy.Name = "GrpBoxNumericStratDummy"
        Me.GrpBoxNumericStratDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxNumericStratDummy.Size = New System.Drawing.Size(575, 226)
        Me.GrpBoxNumericStratDummy.TabIndex = 34
        Me.GrpBoxNumericStratDummy.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(441, 117)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 17)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "STEP 4:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(441, 16)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 17)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 3:"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToDeleteRows = False
        Me.dgIntervals.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LowerLimit, Me.UpperLimit})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals.Location = New System.Drawing.Point(19, 16)
        Me.dgIntervals.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.Size = New System.Drawing.Size(395, 203)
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
        Me.buttonClear.Location = New System.Drawing.Point(445, 177)
        Me.buttonClear.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.Size = New System.Drawing.Size(97, 27)
        Me.buttonClear.TabIndex = 4
        Me.buttonClear.Text = "Clear"
        Me.buttonClear.UseVisualStyleBackColor = True
        '
        'buttonFill
        '
        Me.buttonFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonFill.Location = New System.Drawing.Point(445, 140)
        Me.buttonFill.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonFill.Name = "buttonFill"
        Me.buttonFill.Size = New System.Drawing.Size(97, 27)
        Me.buttonFill.TabIndex = 3
        Me.buttonFill.Text = "Fill"
        Me.buttonFill.UseVisualStyleBackColor = True
        '
        'radioFreeInterval
        '
        Me.radioFreeInterval.AutoSize = True
        Me.radioFreeInterval.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioFreeInterval.Location = New System.Drawing.Point(445, 66)
        Me.radioFreeInterval.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.radioFreeInterval.Name = "radioFreeInterval"
        Me.radioFreeInterval.Size = New System.Drawing.Size(108, 21)
        Me.radioFreeInterval.TabIndex = 2
        Me.radioFreeInterval.Text = "Free Interval"
        Me.radioFreeInterval.UseVisualStyleBackColor = True
        '
        'radioAutoFill
        '
        Me.radioAutoFill.AutoSize = True
        Me.radioAutoFill.Checked = True
        Me.radioAutoFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioAutoFill.Location = New System.Drawing.Point(445, 38)
        Me.radioAutoFill.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.Size = New System.Drawing.Size(79, 21)
        Me.radioAutoFill.TabIndex = 1
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.Text = "Auto Fill"
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'GrpBoxNumericStratDummyContent
        '
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.Label3)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.cboFieldToStratify)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.Label4)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultIncrementValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.Label1)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultMinValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultMaxValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblIncrementValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblMaxValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblMinValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblFieldtoStratify)
        Me.GrpBoxNumericStratDummyContent.Location = New System.Drawing.Point(8, 7)
        Me.GrpBoxNumericStratDummyContent.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxNumericStratDummyContent.Name = "GrpBoxNumericStratDummyContent"
        Me.GrpBoxNumericStratDummyContent.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxNumericStratDummyContent.Size = New System.Drawing.Size(575, 203)
        Me.GrpBoxNumericStratDummyContent.TabIndex = 33
        Me.GrpBoxNumericStratDummyContent.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(465, 154)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 17)
        Me.Label3.TabIndex = 77
        Me.Label3.Text = "(CUSTOMIZE)"
        '
        'cboFieldToStratify
        '
        Me.cboFieldToStratify.CheckOnClick = True
        Me.cboFieldToStratify.FormattingEnabled = True
        Me.cboFieldToStratify.Location = New System.Drawing.Point(119, 23)
        Me.cboFieldToStratify.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboFieldToStratify.Name = "cboFieldToStratify"
        Me.cboFieldToStratify.Size = New System.Drawing.Size(223, 140)
        Me.cboFieldToStratify.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(371, 18)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 17)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 2:"
        '
        'txtResultIncrementValue
        '
        Me.txtResultIncrementValue.Location = New System.Drawing.Point(463, 122)
        Me.txtResultIncrementValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtResultIncrementValue.MaxLength = 15
        Me.txtResultIncrementValue.Name = "txtResultIncrementValue"
        Me.txtResultIncrementValue.Size = New System.Drawing.Size(103, 22)
        Me.txtResultIncrementValue.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(23, 23)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 17)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "STEP 1:"
        '
        'txtResultMinValue
        '
        Me.txtResultMinValue.Location = New System.Drawing.Point(463, 42)
        Me.txtResultMinValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtResultMinValue.Name = "txtResultMinValue"
        Me.txtResultMinValue.Size = New System.Drawing.Size(103, 22)
        Me.txtResultMinValue.TabIndex = 1
        '
        'txtResultMaxValue
        '
        Me.txtResultMaxValue.Location = New System.Drawing.Point(463, 82)
        Me.txtResultMaxValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtResultMaxValue.Name = "txtResultMaxValue"
        Me.txtResultMaxValue.Size = New System.Drawing.Size(103, 22)
        Me.txtResultMaxValue.TabIndex = 1
        '
        'lblIncrementValue
        '
        Me.lblIncrementValue.AutoSize = True
        Me.lblIncrementValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIncrementValue.Location = New System.Drawing.Point(369, 122)
        Me.lblIncrementValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIncrementValue.Name = "lblIncrementValue"
        Me.lblIncrementValue.Size = New System.Drawing.Size(78, 17)
        Me.lblIncrementValue.TabIndex = 4
        Me.lblIncrementValue.Text = "Inc. Value :"
        '
        'lblMaxValue
        '
        Me.lblMaxValue.AutoSize = True
        Me.lblMaxValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaxValue.Location = New System.Drawing.Point(367, 82)
        Me.lblMaxValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaxValue.Name = "lblMaxValue"
        Me.lblMaxValue.Size = New System.Drawing.Size(81, 17)
        Me.lblMaxValue.TabIndex = 3
        Me.lblMaxValue.Text = "Ma&x Value :"
        '
        'lblMinValue
        '
        Me.lblMinValue.AutoSize = True
        Me.lblMinValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMinValue.Location = New System.Drawing.Point(371, 42)
        Me.lblMinValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMinValue.Name = "lblMinValue"
        Me.lblMinValue.Size = New System.Drawing.Size(78, 17)
        Me.lblMinValue.TabIndex = 2
        Me.lblMinValue.Text = "Min &Value :"
        '
        'lblFieldtoStratify
        '
        Me.lblFieldtoStratify.AutoSize = True
        Me.lblFieldtoStratify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoStratify.Location = New System.Drawing.Point(4, 47)
        Me.lblFieldtoStratify.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFieldtoStratify.Name = "lblFieldtoStratify"
        Me.lblFieldtoStratify.Size = New System.Drawing.Size(110, 17)
        Me.lblFieldtoStratify.TabIndex = 0
        Me.lblFieldtoStratify.Text = "Field to &Stratify :"
        '
        'tabCtrlNumericStrat
        '
        Me.tabCtrlNumericStrat.Controls.Add(Me.Input)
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
        Me.tabCtrlNumericStrat.Location = New System.Drawing.Point(3, 2)
        Me.tabCtrlNumericStrat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tabCtrlNumericStrat.Name = "tabCtrlNumericStrat"
        Me.tabCtrlNumericStrat.SelectedIndex = 0
        Me.tabCtrlNumericStrat.Size = New System.Drawing.Size(601, 535)
        Me.tabCtrlNumericStrat.TabIndex = 11
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(109, 545)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 31)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_StrataAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 581)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonNumStratHelp)
        Me.Controls.Add(Me.tabCtrlNumericStrat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_StrataAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Strata Analysis"
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        Me.GrpBoxAnalysisStratNumericConRange.ResumeLayout(False)
        Me.ConditionRange.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Input.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpBoxNumericStratDummy.ResumeLayout(False)
        Me.GrpBoxNumericStratDummy.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxNumericStratDummyContent.ResumeLayout(False)
        Me.GrpBoxNumericStratDummyContent.PerformLayout()
        Me.tabCtrlNumericStrat.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
