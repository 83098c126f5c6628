Partial Class Frm_DateAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_DateAnalysis))
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.GrpBoxDateStratConditionRange = New System.Windows.Forms.GroupBox()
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
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Chk_Statistics = New System.Windows.Forms.CheckBox()
        Me.GrpBoxDateStratDummy = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GrpBoxDateStrratDummy = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New SolroTix.CalendarColumn()
        Me.Column4 = New SolroTix.CalendarColumn()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.radioFreeIntervals = New System.Windows.Forms.RadioButton()
        Me.radioAutoFill = New System.Windows.Forms.RadioButton()
        Me.GrpBoxDummyDateStrat = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtResultIncVal = New System.Windows.Forms.TextBox()
        Me.DateStratMaxVal = New System.Windows.Forms.DateTimePicker()
        Me.DateStratMinVal = New System.Windows.Forms.DateTimePicker()
        Me.cboDateStratPeriodType = New System.Windows.Forms.ComboBox()
        Me.cboDateStratFieldToStrat = New System.Windows.Forms.ComboBox()
        Me.cboDateStratFieldToTotal = New System.Windows.Forms.ComboBox()
        Me.lblIncrementValue = New System.Windows.Forms.Label()
        Me.lblMaxValue = New System.Windows.Forms.Label()
        Me.lblMinValue = New System.Windows.Forms.Label()
        Me.lblPeriodType = New System.Windows.Forms.Label()
        Me.lblFieldtoTotal = New System.Windows.Forms.Label()
        Me.lblFieldtoStratify = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GrpBoxDateStratConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxDateStratDummy.SuspendLayout()
        Me.GrpBoxDateStrratDummy.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxDummyDateStrat.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(7, 436)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 25)
        Me.buttonHelp.TabIndex = 12
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(14, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Selected Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(17, 51)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(377, 244)
        Me.lstGrpSelFlds.TabIndex = 41
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(26, 290)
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
        Me.Label2.Location = New System.Drawing.Point(23, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(26, 53)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 229)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'GrpBoxDateStratConditionRange
        '
        Me.GrpBoxDateStratConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxDateStratConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxDateStratConditionRange.Location = New System.Drawing.Point(8, 6)
        Me.GrpBoxDateStratConditionRange.Name = "GrpBoxDateStratConditionRange"
        Me.GrpBoxDateStratConditionRange.Size = New System.Drawing.Size(433, 353)
        Me.GrpBoxDateStratConditionRange.TabIndex = 0
        Me.GrpBoxDateStratConditionRange.TabStop = False
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(41, 163)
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
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(41, 46)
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
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(499, 362)
        Me.GrpBoxGroupOn.TabIndex = 6
        Me.GrpBoxGroupOn.TabStop = False
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(433, 436)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 25)
        Me.buttonCancel.TabIndex = 15
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOk
        '
        Me.buttonOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOk.Location = New System.Drawing.Point(356, 436)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(73, 25)
        Me.buttonOk.TabIndex = 13
        Me.buttonOk.Text = "O&K"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'Input
        '
        Me.Input.AccessibleName = "tabStratificationDate"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Chk_Statistics)
        Me.Input.Controls.Add(Me.GrpBoxDateStratDummy)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(499, 362)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Chk_Statistics
        '
        Me.Chk_Statistics.AutoSize = True
        Me.Chk_Statistics.Location = New System.Drawing.Point(8, 340)
        Me.Chk_Statistics.Name = "Chk_Statistics"
        Me.Chk_Statistics.Size = New System.Drawing.Size(68, 17)
        Me.Chk_Statistics.TabIndex = 1
        Me.Chk_Statistics.Text = "Statistics"
        Me.Chk_Statistics.UseVisualStyleBackColor = True
        '
        'GrpBoxDateStratDummy
        '
        Me.GrpBoxDateStratDummy.Controls.Add(Me.Label5)
        Me.GrpBoxDateStratDummy.Controls.Add(Me.GrpBoxDateStrratDummy)
        Me.GrpBoxDateStratDummy.Controls.Add(Me.GrpBoxDummyDateStrat)
        Me.GrpBoxDateStratDummy.Location = New System.Drawing.Point(8, 6)
        Me.GrpBoxDateStratDummy.Name = "GrpBoxDateStratDummy"
        Me.GrpBoxDateStratDummy.Size = New System.Drawing.Size(485, 331)
        Me.GrpBoxDateStratDummy.TabIndex = 0
        Me.GrpBoxDateStratDummy.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(8, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "STEP 1:"
        '
        'GrpBoxDateStrratDummy
        '
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.Label11)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.Label6)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.buttonClear)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.buttonFill)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.radioFreeIntervals)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.radioAutoFill)
        Me.GrpBoxDateStrratDummy.Location = New System.Drawing.Point(6, 134)
        Me.GrpBoxDateStrratDummy.Name = "GrpBoxDateStrratDummy"
        Me.GrpBoxDateStrratDummy.Size = New System.Drawing.Size(473, 193)
        Me.GrpBoxDateStrratDummy.TabIndex = 1
        Me.GrpBoxDateStrratDummy.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(371, 113)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 66
        Me.Label11.Text = "STEP 3:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(371, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "STEP 2:"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToAddRows = False
        Me.dgIntervals.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgIntervals.BackgroundColor = System.Drawing.Color.White
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals.GridColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgIntervals.Location = New System.Drawing.Point(9, 19)
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.RowHeadersVisible = False
        Me.dgIntervals.Size = New System.Drawing.Size(347, 166)
        Me.dgIntervals.TabIndex = 7
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column1.FillWeight = 129.9492!
        Me.Column1.Frozen = True
        Me.Column1.HeaderText = "Lower Limit"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 200
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column2.FillWeight = 129.9492!
        Me.Column2.Frozen = True
        Me.Column2.HeaderText = "Upper Limit"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 200
        '
        'Column3
        '
        Me.Column3.HeaderText = "Lower Limit"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 66
        '
        'Column4
        '
        Me.Column4.HeaderText = "Upper Limit"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 66
        '
        'buttonClear
        '
        Me.buttonClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonClear.Location = New System.Drawing.Point(374, 161)
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.Size = New System.Drawing.Size(73, 22)
        Me.buttonClear.TabIndex = 4
        Me.buttonClear.Text = "Clea&r"
        Me.buttonClear.UseVisualStyleBackColor = True
        '
        'buttonFill
        '
        Me.buttonFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonFill.Location = New System.Drawing.Point(374, 133)
        Me.buttonFill.Name = "buttonFill"
        Me.buttonFill.Size = New System.Drawing.Size(73, 22)
        Me.buttonFill.TabIndex = 3
        Me.buttonFill.Text = "&Fill"
        Me.buttonFill.UseVisualStyleBackColor = True
        '
        'radioFreeIntervals
        '
        Me.radioFreeIntervals.AutoSize = True
        Me.radioFreeIntervals.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioFreeIntervals.Location = New System.Drawing.Point(374, 65)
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
        Me.radioAutoFill.Location = New System.Drawing.Point(374, 42)
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.Size = New System.Drawing.Size(62, 17)
        Me.radioAutoFill.TabIndex = 1
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.Text = "Auto Fill"
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'GrpBoxDummyDateStrat
        '
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.Label4)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.txtResultIncVal)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.DateStratMaxVal)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.DateStratMinVal)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.cboDateStratPeriodType)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.cboDateStratFieldToStrat)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.cboDateStratFieldToTotal)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblIncrementValue)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblMaxValue)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblMinValue)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblPeriodType)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblFieldtoTotal)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblFieldtoStratify)
        Me.GrpBoxDummyDateStrat.Location = New System.Drawing.Point(6, 16)
        Me.GrpBoxDummyDateStrat.Name = "GrpBoxDummyDateStrat"
        Me.GrpBoxDummyDateStrat.Size = New System.Drawing.Size(473, 118)
        Me.GrpBoxDummyDateStrat.TabIndex = 0
        Me.GrpBoxDummyDateStrat.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(261, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "(CUSTOMIZE)"
        '
        'txtResultIncVal
        '
        Me.txtResultIncVal.Location = New System.Drawing.Point(347, 77)
        Me.txtResultIncVal.Name = "txtResultIncVal"
        Me.txtResultIncVal.Size = New System.Drawing.Size(102, 20)
        Me.txtResultIncVal.TabIndex = 0
        '
        'DateStratMaxVal
        '
        Me.DateStratMaxVal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateStratMaxVal.Location = New System.Drawing.Point(347, 50)
        Me.DateStratMaxVal.Name = "DateStratMaxVal"
        Me.DateStratMaxVal.Size = New System.Drawing.Size(102, 20)
        Me.DateStratMaxVal.TabIndex = 0
        '
        'DateStratMinVal
        '
        Me.DateStratMinVal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateStratMinVal.Location = New System.Drawing.Point(347, 19)
        Me.DateStratMinVal.Name = "DateStratMinVal"
        Me.DateStratMinVal.Size = New System.Drawing.Size(102, 20)
        Me.DateStratMinVal.TabIndex = 0
        '
        'cboDateStratPeriodType
        '
        Me.cboDateStratPeriodType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateStratPeriodType.FormattingEnabled = True
        Me.cboDateStratPeriodType.Location = New System.Drawing.Point(83, 77)
        Me.cboDateStratPeriodType.Name = "cboDateStratPeriodType"
        Me.cboDateStratPeriodType.Size = New System.Drawing.Size(137, 21)
        Me.cboDateStratPeriodType.TabIndex = 1
        '
        'cboDateStratFieldToStrat
        '
        Me.cboDateStratFieldToStrat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateStratFieldToStrat.FormattingEnabled = True
        Me.cboDateStratFieldToStrat.Location = New System.Drawing.Point(83, 19)
        Me.cboDateStratFieldToStrat.Name = "cboDateStratFieldToStrat"
        Me.cboDateStratFieldToStrat.Size = New System.Drawing.Size(138, 21)
        Me.cboDateStratFieldToStrat.TabIndex = 0
        '
        'cboDateStratFieldToTotal
        '
        Me.cboDateStratFieldToTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateStratFieldToTotal.FormattingEnabled = True
        Me.cboDateStratFieldToTotal.Location = New System.Drawing.Point(83, 47)
        Me.cboDateStratFieldToTotal.Name = "cboDateStratFieldToTotal"
        Me.cboDateStratFieldToTotal.Size = New System.Drawing.Size(138, 21)
        Me.cboDateStratFieldToTotal.TabIndex = 0
        '
        'lblIncrementValue
        '
        Me.lblIncrementValue.AutoSize = True
        Me.lblIncrementValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIncrementValue.Location = New System.Drawing.Point(260, 80)
        Me.lblIncrementValue.Name = "lblIncrementValue"
        Me.lblIncrementValue.Size = New System.Drawing.Size(84, 13)
        Me.lblIncrementValue.TabIndex = 5
        Me.lblIncrementValue.Text = "Incre&ment Value"
        '
        'lblMaxValue
        '
        Me.lblMaxValue.AutoSize = True
        Me.lblMaxValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaxValue.Location = New System.Drawing.Point(261, 50)
        Me.lblMaxValue.Name = "lblMaxValue"
        Me.lblMaxValue.Size = New System.Drawing.Size(57, 13)
        Me.lblMaxValue.TabIndex = 4
        Me.lblMaxValue.Text = "Ma&x Value"
        '
        'lblMinValue
        '
        Me.lblMinValue.AutoSize = True
        Me.lblMinValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMinValue.Location = New System.Drawing.Point(261, 23)
        Me.lblMinValue.Name = "lblMinValue"
        Me.lblMinValue.Size = New System.Drawing.Size(54, 13)
        Me.lblMinValue.TabIndex = 3
        Me.lblMinValue.Text = "Min &Value"
        '
        'lblPeriodType
        '
        Me.lblPeriodType.AutoSize = True
        Me.lblPeriodType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPeriodType.Location = New System.Drawing.Point(6, 80)
        Me.lblPeriodType.Name = "lblPeriodType"
        Me.lblPeriodType.Size = New System.Drawing.Size(64, 13)
        Me.lblPeriodType.TabIndex = 2
        Me.lblPeriodType.Text = "&Period Type"
        '
        'lblFieldtoTotal
        '
        Me.lblFieldtoTotal.AutoSize = True
        Me.lblFieldtoTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoTotal.Location = New System.Drawing.Point(6, 50)
        Me.lblFieldtoTotal.Name = "lblFieldtoTotal"
        Me.lblFieldtoTotal.Size = New System.Drawing.Size(68, 13)
        Me.lblFieldtoTotal.TabIndex = 1
        Me.lblFieldtoTotal.Text = "Field to &Total"
        '
        'lblFieldtoStratify
        '
        Me.lblFieldtoStratify.AutoSize = True
        Me.lblFieldtoStratify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoStratify.Location = New System.Drawing.Point(6, 22)
        Me.lblFieldtoStratify.Name = "lblFieldtoStratify"
        Me.lblFieldtoStratify.Size = New System.Drawing.Size(76, 13)
        Me.lblFieldtoStratify.TabIndex = 0
        Me.lblFieldtoStratify.Text = "Field to &Stratify"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Lower Limit"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.GrpBoxGroupOn)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(499, 362)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Group By"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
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
        Me.TabControl1.Location = New System.Drawing.Point(3, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(507, 393)
        Me.TabControl1.TabIndex = 11
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(499, 362)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "Select Fields"
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabStratificationDate"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxDateStratConditionRange)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(499, 362)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(7, 400)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(499, 31)
        Me.Grp_ResultOption.TabIndex = 52
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(213, 9)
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
        Me.Btn_QuickTip.Location = New System.Drawing.Point(86, 436)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 59
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_DateAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(512, 463)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_DateAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Date Analysis"
        Me.GrpBoxDateStratConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.GrpBoxDateStratDummy.ResumeLayout(False)
        Me.GrpBoxDateStratDummy.PerformLayout()
        Me.GrpBoxDateStrratDummy.ResumeLayout(False)
        Me.GrpBoxDateStrratDummy.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxDummyDateStrat.ResumeLayout(False)
        Me.GrpBoxDummyDateStrat.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
