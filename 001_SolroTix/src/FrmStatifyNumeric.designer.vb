Partial Class FrmStatifyNumeric
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmStatifyNumeric))
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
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
        Me.grpby = New System.Windows.Forms.TabPage()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.buttonNumStratHelp = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.radioFreeInterval = New System.Windows.Forms.RadioButton()
        Me.radioAutoFill = New System.Windows.Forms.RadioButton()
        Me.UpperLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LowerLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GrpBoxNumericStratDummyContent = New System.Windows.Forms.GroupBox()
        Me.Cbo_DateFld = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtResultIncrementValue = New System.Windows.Forms.TextBox()
        Me.txtResultMinValue = New System.Windows.Forms.TextBox()
        Me.txtResultMaxValue = New System.Windows.Forms.TextBox()
        Me.cboFieldToStratify = New System.Windows.Forms.ComboBox()
        Me.lblIncrementValue = New System.Windows.Forms.Label()
        Me.lblMaxValue = New System.Windows.Forms.Label()
        Me.lblMinValue = New System.Windows.Forms.Label()
        Me.lblFieldtoStratify = New System.Windows.Forms.Label()
        Me.NumericStratiDummyGrpBox = New System.Windows.Forms.GroupBox()
        Me.GrpBoxNumericStratDummy = New System.Windows.Forms.GroupBox()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_DisplayCount = New System.Windows.Forms.CheckBox()
        Me.Chk_PivotResults = New System.Windows.Forms.CheckBox()
        Me.Chk_ColumnTotal = New System.Windows.Forms.CheckBox()
        Me.Chk_RowTotal = New System.Windows.Forms.CheckBox()
        Me.tabCtrlNumericStrat = New System.Windows.Forms.CustomTabControl()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrpBoxGroupOn.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpby.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxNumericStratDummyContent.SuspendLayout()
        Me.NumericStratiDummyGrpBox.SuspendLayout()
        Me.GrpBoxNumericStratDummy.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabCtrlNumericStrat.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(29, 49)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(361, 214)
        Me.lstGrpSelFlds.TabIndex = 45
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
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(472, 374)
        Me.GrpBoxGroupOn.TabIndex = 3
        Me.GrpBoxGroupOn.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FieldName, Me.Count, Me.Sum, Me.Percentage, Me.Avg, Me.Min, Me.Max})
        Me.DataGridView1.Location = New System.Drawing.Point(29, 286)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(361, 47)
        Me.DataGridView1.TabIndex = 47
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
        Me.Label1.Location = New System.Drawing.Point(26, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Selected Fields:"
        '
        'grpby
        '
        Me.grpby.BackColor = System.Drawing.SystemColors.Window
        Me.grpby.Controls.Add(Me.GrpBoxGroupOn)
        Me.grpby.Location = New System.Drawing.Point(4, 27)
        Me.grpby.Name = "grpby"
        Me.grpby.Size = New System.Drawing.Size(472, 374)
        Me.grpby.TabIndex = 2
        Me.grpby.Text = "Group By"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(76, 408)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 27
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'buttonOk
        '
        Me.buttonOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOk.Location = New System.Drawing.Point(327, 408)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(70, 25)
        Me.buttonOk.TabIndex = 25
        Me.buttonOk.Text = "OK"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'buttonNumStratHelp
        '
        Me.buttonNumStratHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonNumStratHelp.Location = New System.Drawing.Point(3, 408)
        Me.buttonNumStratHelp.Name = "buttonNumStratHelp"
        Me.buttonNumStratHelp.Size = New System.Drawing.Size(70, 25)
        Me.buttonNumStratHelp.TabIndex = 23
        Me.buttonNumStratHelp.Text = "&Help"
        Me.buttonNumStratHelp.UseVisualStyleBackColor = True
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
        Me.buttonCancel.Location = New System.Drawing.Point(404, 408)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(70, 25)
        Me.buttonCancel.TabIndex = 26
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(263, 92)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "(CUSTOMIZE)"
        '
        'buttonClear
        '
        Me.buttonClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonClear.Location = New System.Drawing.Point(356, 147)
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.Size = New System.Drawing.Size(73, 22)
        Me.buttonClear.TabIndex = 4
        Me.buttonClear.Text = "Clear"
        Me.buttonClear.UseVisualStyleBackColor = True
        '
        'buttonFill
        '
        Me.buttonFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonFill.Location = New System.Drawing.Point(356, 117)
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
        Me.radioFreeInterval.Location = New System.Drawing.Point(356, 65)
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
        Me.radioAutoFill.Location = New System.Drawing.Point(356, 42)
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.Size = New System.Drawing.Size(62, 17)
        Me.radioAutoFill.TabIndex = 1
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.Text = "Auto Fill"
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'UpperLimit
        '
        Me.UpperLimit.HeaderText = "Upper Limit"
        Me.UpperLimit.Name = "UpperLimit"
        Me.UpperLimit.Width = 110
        '
        'LowerLimit
        '
        Me.LowerLimit.HeaderText = "Lower Limit"
        Me.LowerLimit.Name = "LowerLimit"
        Me.LowerLimit.Width = 110
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToDeleteRows = False
        Me.dgIntervals.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LowerLimit, Me.UpperLimit})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals.Location = New System.Drawing.Point(21, 19)
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.Size = New System.Drawing.Size(315, 150)
        Me.dgIntervals.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(12, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "STEP 1:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(353, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "STEP 3:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(353, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "STEP 2:"
        '
        'GrpBoxNumericStratDummyContent
        '
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.Cbo_DateFld)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.Label2)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.Label9)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultIncrementValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultMinValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultMaxValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.cboFieldToStratify)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblIncrementValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblMaxValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblMinValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblFieldtoStratify)
        Me.GrpBoxNumericStratDummyContent.Location = New System.Drawing.Point(6, 27)
        Me.GrpBoxNumericStratDummyContent.Name = "GrpBoxNumericStratDummyContent"
        Me.GrpBoxNumericStratDummyContent.Size = New System.Drawing.Size(448, 110)
        Me.GrpBoxNumericStratDummyContent.TabIndex = 0
        Me.GrpBoxNumericStratDummyContent.TabStop = False
        '
        'Cbo_DateFld
        '
        Me.Cbo_DateFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_DateFld.FormattingEnabled = True
        Me.Cbo_DateFld.Location = New System.Drawing.Point(106, 21)
        Me.Cbo_DateFld.Name = "Cbo_DateFld"
        Me.Cbo_DateFld.Size = New System.Drawing.Size(138, 21)
        Me.Cbo_DateFld.TabIndex = 77
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 76
        Me.Label2.Text = "Select Date Field :"
        '
        'txtResultIncrementValue
        '
        Me.txtResultIncrementValue.Location = New System.Drawing.Point(348, 74)
        Me.txtResultIncrementValue.MaxLength = 15
        Me.txtResultIncrementValue.Name = "txtResultIncrementValue"
        Me.txtResultIncrementValue.Size = New System.Drawing.Size(91, 20)
        Me.txtResultIncrementValue.TabIndex = 2
        '
        'txtResultMinValue
        '
        Me.txtResultMinValue.Location = New System.Drawing.Point(348, 18)
        Me.txtResultMinValue.Name = "txtResultMinValue"
        Me.txtResultMinValue.Size = New System.Drawing.Size(91, 20)
        Me.txtResultMinValue.TabIndex = 1
        '
        'txtResultMaxValue
        '
        Me.txtResultMaxValue.Location = New System.Drawing.Point(348, 46)
        Me.txtResultMaxValue.Name = "txtResultMaxValue"
        Me.txtResultMaxValue.Size = New System.Drawing.Size(91, 20)
        Me.txtResultMaxValue.TabIndex = 1
        '
        'cboFieldToStratify
        '
        Me.cboFieldToStratify.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldToStratify.FormattingEnabled = True
        Me.cboFieldToStratify.Location = New System.Drawing.Point(106, 64)
        Me.cboFieldToStratify.Name = "cboFieldToStratify"
        Me.cboFieldToStratify.Size = New System.Drawing.Size(138, 21)
        Me.cboFieldToStratify.TabIndex = 5
        '
        'lblIncrementValue
        '
        Me.lblIncrementValue.AutoSize = True
        Me.lblIncrementValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIncrementValue.Location = New System.Drawing.Point(259, 73)
        Me.lblIncrementValue.Name = "lblIncrementValue"
        Me.lblIncrementValue.Size = New System.Drawing.Size(84, 13)
        Me.lblIncrementValue.TabIndex = 4
        Me.lblIncrementValue.Text = "Increment Value" & Global.Microsoft.VisualBasic.ChrW(13)
        '
        'lblMaxValue
        '
        Me.lblMaxValue.AutoSize = True
        Me.lblMaxValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaxValue.Location = New System.Drawing.Point(259, 49)
        Me.lblMaxValue.Name = "lblMaxValue"
        Me.lblMaxValue.Size = New System.Drawing.Size(57, 13)
        Me.lblMaxValue.TabIndex = 3
        Me.lblMaxValue.Text = "Ma&x Value"
        '
        'lblMinValue
        '
        Me.lblMinValue.AutoSize = True
        Me.lblMinValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMinValue.Location = New System.Drawing.Point(259, 21)
        Me.lblMinValue.Name = "lblMinValue"
        Me.lblMinValue.Size = New System.Drawing.Size(54, 13)
        Me.lblMinValue.TabIndex = 2
        Me.lblMinValue.Text = "Min &Value"
        '
        'lblFieldtoStratify
        '
        Me.lblFieldtoStratify.AutoSize = True
        Me.lblFieldtoStratify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoStratify.Location = New System.Drawing.Point(18, 64)
        Me.lblFieldtoStratify.Name = "lblFieldtoStratify"
        Me.lblFieldtoStratify.Size = New System.Drawing.Size(82, 13)
        Me.lblFieldtoStratify.TabIndex = 0
        Me.lblFieldtoStratify.Text = "Field to Stratify :"
        '
        'NumericStratiDummyGrpBox
        '
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.Label8)
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.GrpBoxNumericStratDummy)
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.GrpBoxNumericStratDummyContent)
        Me.NumericStratiDummyGrpBox.Location = New System.Drawing.Point(5, 1)
        Me.NumericStratiDummyGrpBox.Name = "NumericStratiDummyGrpBox"
        Me.NumericStratiDummyGrpBox.Size = New System.Drawing.Size(460, 320)
        Me.NumericStratiDummyGrpBox.TabIndex = 6
        Me.NumericStratiDummyGrpBox.TabStop = False
        '
        'GrpBoxNumericStratDummy
        '
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label4)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label3)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonClear)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonFill)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioFreeInterval)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioAutoFill)
        Me.GrpBoxNumericStratDummy.Location = New System.Drawing.Point(6, 140)
        Me.GrpBoxNumericStratDummy.Name = "GrpBoxNumericStratDummy"
        Me.GrpBoxNumericStratDummy.Size = New System.Drawing.Size(448, 176)
        Me.GrpBoxNumericStratDummy.TabIndex = 1
        Me.GrpBoxNumericStratDummy.TabStop = False
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlNumericStratIndex"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.NumericStratiDummyGrpBox)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(472, 374)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_DisplayCount)
        Me.GroupBox1.Controls.Add(Me.Chk_PivotResults)
        Me.GroupBox1.Controls.Add(Me.Chk_ColumnTotal)
        Me.GroupBox1.Controls.Add(Me.Chk_RowTotal)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 327)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(455, 45)
        Me.GroupBox1.TabIndex = 85
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Options :"
        '
        'Chk_DisplayCount
        '
        Me.Chk_DisplayCount.AutoSize = True
        Me.Chk_DisplayCount.Location = New System.Drawing.Point(249, 20)
        Me.Chk_DisplayCount.Name = "Chk_DisplayCount"
        Me.Chk_DisplayCount.Size = New System.Drawing.Size(91, 17)
        Me.Chk_DisplayCount.TabIndex = 7
        Me.Chk_DisplayCount.Text = "Display Count"
        Me.Chk_DisplayCount.UseVisualStyleBackColor = True
        '
        'Chk_PivotResults
        '
        Me.Chk_PivotResults.AutoSize = True
        Me.Chk_PivotResults.Location = New System.Drawing.Point(358, 20)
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
        Me.Chk_ColumnTotal.Location = New System.Drawing.Point(142, 20)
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
        Me.Chk_RowTotal.Location = New System.Drawing.Point(49, 20)
        Me.Chk_RowTotal.Name = "Chk_RowTotal"
        Me.Chk_RowTotal.Size = New System.Drawing.Size(75, 17)
        Me.Chk_RowTotal.TabIndex = 2
        Me.Chk_RowTotal.Text = "Row Total"
        Me.Chk_RowTotal.UseVisualStyleBackColor = True
        '
        'tabCtrlNumericStrat
        '
        Me.tabCtrlNumericStrat.Controls.Add(Me.Input)
        Me.tabCtrlNumericStrat.Controls.Add(Me.grpby)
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
        Me.tabCtrlNumericStrat.Location = New System.Drawing.Point(0, 2)
        Me.tabCtrlNumericStrat.Name = "tabCtrlNumericStrat"
        Me.tabCtrlNumericStrat.SelectedIndex = 0
        Me.tabCtrlNumericStrat.Size = New System.Drawing.Size(480, 405)
        Me.tabCtrlNumericStrat.TabIndex = 22
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 110
        '
        'FrmStatifyNumeric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 436)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.buttonNumStratHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.tabCtrlNumericStrat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStatifyNumeric"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Statify - Numeric"
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpby.ResumeLayout(False)
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxNumericStratDummyContent.ResumeLayout(False)
        Me.GrpBoxNumericStratDummyContent.PerformLayout()
        Me.NumericStratiDummyGrpBox.ResumeLayout(False)
        Me.NumericStratiDummyGrpBox.PerformLayout()
        Me.GrpBoxNumericStratDummy.ResumeLayout(False)
        Me.GrpBoxNumericStratDummy.PerformLayout()
        Me.Input.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabCtrlNumericStrat.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents GrpBoxGroupOn As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpby As System.Windows.Forms.TabPage
End Class
