Partial Class FrmStratifyAgingTwoFlds
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmStratifyAgingTwoFlds))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.ErrorProvider2 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GrpBoxAnalysisCount = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.buttonFill1 = New System.Windows.Forms.Button()
        Me.buttonClear1 = New System.Windows.Forms.Button()
        Me.cboAgingInt1 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.dgIntervals1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cbo_Pri_DateFld = New System.Windows.Forms.ComboBox()
        Me.Cbo_Sec_DateFld = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.radioAutoFill1 = New System.Windows.Forms.RadioButton()
        Me.radioFreeInterval1 = New System.Windows.Forms.RadioButton()
        Me.dgIntervals11 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Grp_TwoFlds = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_DisplayCount = New System.Windows.Forms.CheckBox()
        Me.Chk_PivotResults = New System.Windows.Forms.CheckBox()
        Me.Chk_ColumnTotal = New System.Windows.Forms.CheckBox()
        Me.Chk_RowTotal = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Txt_TF_IncVal = New System.Windows.Forms.TextBox()
        Me.Txt_TF_MaxVal = New System.Windows.Forms.TextBox()
        Me.Txt_TF_MinVal = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SelectAgingField = New System.Windows.Forms.TabPage()
        Me.tabCtrlAnalysisAging = New System.Windows.Forms.CustomTabControl()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxAnalysisCount.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgIntervals1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgIntervals11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_TwoFlds.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SelectAgingField.SuspendLayout()
        Me.tabCtrlAnalysisAging.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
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
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(307, 428)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 25)
        Me.buttonOK.TabIndex = 24
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(6, 428)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(75, 25)
        Me.buttonHelp.TabIndex = 23
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(386, 428)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
        Me.buttonCancel.TabIndex = 25
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider2
        '
        Me.ErrorProvider2.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 428)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 26
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'GrpBoxAnalysisCount
        '
        Me.GrpBoxAnalysisCount.Controls.Add(Me.Label3)
        Me.GrpBoxAnalysisCount.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxAnalysisCount.Location = New System.Drawing.Point(8, 19)
        Me.GrpBoxAnalysisCount.Name = "GrpBoxAnalysisCount"
        Me.GrpBoxAnalysisCount.Size = New System.Drawing.Size(434, 278)
        Me.GrpBoxAnalysisCount.TabIndex = 1
        Me.GrpBoxAnalysisCount.TabStop = False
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
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(43, 47)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(348, 214)
        Me.lstGrpSelFlds.TabIndex = 41
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GrpBoxAnalysisCount)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(455, 394)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Group By"
        '
        'buttonFill1
        '
        Me.buttonFill1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonFill1.Location = New System.Drawing.Point(319, 127)
        Me.buttonFill1.Name = "buttonFill1"
        Me.buttonFill1.Size = New System.Drawing.Size(73, 22)
        Me.buttonFill1.TabIndex = 3
        Me.buttonFill1.Text = "Fill"
        Me.buttonFill1.UseVisualStyleBackColor = True
        '
        'buttonClear1
        '
        Me.buttonClear1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonClear1.Location = New System.Drawing.Point(319, 157)
        Me.buttonClear1.Name = "buttonClear1"
        Me.buttonClear1.Size = New System.Drawing.Size(73, 22)
        Me.buttonClear1.TabIndex = 4
        Me.buttonClear1.Text = "Clear"
        Me.buttonClear1.UseVisualStyleBackColor = True
        '
        'cboAgingInt1
        '
        Me.cboAgingInt1.DropDownHeight = 300
        Me.cboAgingInt1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboAgingInt1.FormattingEnabled = True
        Me.cboAgingInt1.IntegralHeight = False
        Me.cboAgingInt1.ItemHeight = 13
        Me.cboAgingInt1.Items.AddRange(New Object() {"0", "30", "60", "90", "120", "150", "180", "210", "240", "270", "300", "330", "360"})
        Me.cboAgingInt1.Location = New System.Drawing.Point(319, 80)
        Me.cboAgingInt1.MinimumSize = New System.Drawing.Size(100, 0)
        Me.cboAgingInt1.Name = "cboAgingInt1"
        Me.cboAgingInt1.Size = New System.Drawing.Size(100, 21)
        Me.cboAgingInt1.TabIndex = 13
        Me.cboAgingInt1.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(323, 106)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 38
        Me.Label15.Text = "STEP 3:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(321, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 37
        Me.Label16.Text = "STEP 2:"
        '
        'dgIntervals1
        '
        Me.dgIntervals1.AllowUserToDeleteRows = False
        Me.dgIntervals1.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.dgIntervals1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals1.Location = New System.Drawing.Point(13, 15)
        Me.dgIntervals1.Name = "dgIntervals1"
        Me.dgIntervals1.Size = New System.Drawing.Size(283, 165)
        Me.dgIntervals1.TabIndex = 14
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Lower Limit"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 110
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 110
        '
        'Cbo_Pri_DateFld
        '
        Me.Cbo_Pri_DateFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Pri_DateFld.FormattingEnabled = True
        Me.Cbo_Pri_DateFld.Location = New System.Drawing.Point(140, 34)
        Me.Cbo_Pri_DateFld.Name = "Cbo_Pri_DateFld"
        Me.Cbo_Pri_DateFld.Size = New System.Drawing.Size(121, 21)
        Me.Cbo_Pri_DateFld.TabIndex = 8
        '
        'Cbo_Sec_DateFld
        '
        Me.Cbo_Sec_DateFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Sec_DateFld.FormattingEnabled = True
        Me.Cbo_Sec_DateFld.Location = New System.Drawing.Point(140, 71)
        Me.Cbo_Sec_DateFld.Name = "Cbo_Sec_DateFld"
        Me.Cbo_Sec_DateFld.Size = New System.Drawing.Size(121, 21)
        Me.Cbo_Sec_DateFld.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.dgIntervals1)
        Me.GroupBox1.Controls.Add(Me.buttonFill1)
        Me.GroupBox1.Controls.Add(Me.buttonClear1)
        Me.GroupBox1.Controls.Add(Me.radioAutoFill1)
        Me.GroupBox1.Controls.Add(Me.cboAgingInt1)
        Me.GroupBox1.Controls.Add(Me.radioFreeInterval1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 126)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(427, 194)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        '
        'radioAutoFill1
        '
        Me.radioAutoFill1.AutoSize = True
        Me.radioAutoFill1.Checked = True
        Me.radioAutoFill1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioAutoFill1.Location = New System.Drawing.Point(319, 38)
        Me.radioAutoFill1.Name = "radioAutoFill1"
        Me.radioAutoFill1.Size = New System.Drawing.Size(62, 17)
        Me.radioAutoFill1.TabIndex = 1
        Me.radioAutoFill1.TabStop = True
        Me.radioAutoFill1.Text = "Auto Fill"
        Me.radioAutoFill1.UseVisualStyleBackColor = True
        '
        'radioFreeInterval1
        '
        Me.radioFreeInterval1.AutoSize = True
        Me.radioFreeInterval1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioFreeInterval1.Location = New System.Drawing.Point(319, 61)
        Me.radioFreeInterval1.Name = "radioFreeInterval1"
        Me.radioFreeInterval1.Size = New System.Drawing.Size(84, 17)
        Me.radioFreeInterval1.TabIndex = 2
        Me.radioFreeInterval1.Text = "Free Interval"
        Me.radioFreeInterval1.UseVisualStyleBackColor = True
        '
        'dgIntervals11
        '
        Me.dgIntervals11.AllowUserToDeleteRows = False
        Me.dgIntervals11.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals11.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals11.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.dgIntervals11.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals11.Location = New System.Drawing.Point(84, 103)
        Me.dgIntervals11.Name = "dgIntervals11"
        Me.dgIntervals11.Size = New System.Drawing.Size(52, 22)
        Me.dgIntervals11.TabIndex = 5
        Me.dgIntervals11.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Intervals"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 110
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 110
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(273, 112)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(76, 13)
        Me.Label18.TabIndex = 64
        Me.Label18.Text = "(CUSTOMIZE)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(19, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 13)
        Me.Label17.TabIndex = 63
        Me.Label17.Text = "STEP 1:"
        '
        'Grp_TwoFlds
        '
        Me.Grp_TwoFlds.Controls.Add(Me.GroupBox2)
        Me.Grp_TwoFlds.Controls.Add(Me.Label18)
        Me.Grp_TwoFlds.Controls.Add(Me.Label17)
        Me.Grp_TwoFlds.Controls.Add(Me.dgIntervals11)
        Me.Grp_TwoFlds.Controls.Add(Me.Cbo_Pri_DateFld)
        Me.Grp_TwoFlds.Controls.Add(Me.Cbo_Sec_DateFld)
        Me.Grp_TwoFlds.Controls.Add(Me.GroupBox1)
        Me.Grp_TwoFlds.Controls.Add(Me.Label13)
        Me.Grp_TwoFlds.Controls.Add(Me.Txt_TF_IncVal)
        Me.Grp_TwoFlds.Controls.Add(Me.Txt_TF_MaxVal)
        Me.Grp_TwoFlds.Controls.Add(Me.Txt_TF_MinVal)
        Me.Grp_TwoFlds.Controls.Add(Me.Label10)
        Me.Grp_TwoFlds.Controls.Add(Me.Label11)
        Me.Grp_TwoFlds.Controls.Add(Me.Label12)
        Me.Grp_TwoFlds.Controls.Add(Me.Label8)
        Me.Grp_TwoFlds.Controls.Add(Me.Label9)
        Me.Grp_TwoFlds.Location = New System.Drawing.Point(9, 9)
        Me.Grp_TwoFlds.Name = "Grp_TwoFlds"
        Me.Grp_TwoFlds.Size = New System.Drawing.Size(439, 380)
        Me.Grp_TwoFlds.TabIndex = 8
        Me.Grp_TwoFlds.TabStop = False
        Me.Grp_TwoFlds.Text = "Two Fields :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_DisplayCount)
        Me.GroupBox2.Controls.Add(Me.Chk_PivotResults)
        Me.GroupBox2.Controls.Add(Me.Chk_ColumnTotal)
        Me.GroupBox2.Controls.Add(Me.Chk_RowTotal)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 326)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(423, 45)
        Me.GroupBox2.TabIndex = 87
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Options :"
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
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(32, 138)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 13)
        Me.Label13.TabIndex = 20
        Me.Label13.Text = "Aging Intervals :"
        '
        'Txt_TF_IncVal
        '
        Me.Txt_TF_IncVal.Location = New System.Drawing.Point(341, 88)
        Me.Txt_TF_IncVal.Name = "Txt_TF_IncVal"
        Me.Txt_TF_IncVal.Size = New System.Drawing.Size(83, 20)
        Me.Txt_TF_IncVal.TabIndex = 19
        Me.Txt_TF_IncVal.Text = "30"
        '
        'Txt_TF_MaxVal
        '
        Me.Txt_TF_MaxVal.Location = New System.Drawing.Point(341, 62)
        Me.Txt_TF_MaxVal.Name = "Txt_TF_MaxVal"
        Me.Txt_TF_MaxVal.Size = New System.Drawing.Size(83, 20)
        Me.Txt_TF_MaxVal.TabIndex = 18
        '
        'Txt_TF_MinVal
        '
        Me.Txt_TF_MinVal.Location = New System.Drawing.Point(341, 33)
        Me.Txt_TF_MinVal.Name = "Txt_TF_MinVal"
        Me.Txt_TF_MinVal.Size = New System.Drawing.Size(83, 20)
        Me.Txt_TF_MinVal.TabIndex = 17
        Me.Txt_TF_MinVal.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(273, 89)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Increment"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(273, 65)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Max Interval"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(273, 39)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Min Interval"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(38, 34)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(98, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Primary Date Field :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(21, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(115, 13)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Secondary Date Field :"
        '
        'SelectAgingField
        '
        Me.SelectAgingField.AccessibleName = "tabAnalysisAgingSelect Aging Field"
        Me.SelectAgingField.BackColor = System.Drawing.SystemColors.Control
        Me.SelectAgingField.Controls.Add(Me.Grp_TwoFlds)
        Me.SelectAgingField.Location = New System.Drawing.Point(4, 27)
        Me.SelectAgingField.Name = "SelectAgingField"
        Me.SelectAgingField.Padding = New System.Windows.Forms.Padding(3)
        Me.SelectAgingField.Size = New System.Drawing.Size(455, 394)
        Me.SelectAgingField.TabIndex = 0
        Me.SelectAgingField.Text = "Aging Field"
        '
        'tabCtrlAnalysisAging
        '
        Me.tabCtrlAnalysisAging.Controls.Add(Me.SelectAgingField)
        Me.tabCtrlAnalysisAging.Controls.Add(Me.TabPage1)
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
        Me.tabCtrlAnalysisAging.Location = New System.Drawing.Point(3, 1)
        Me.tabCtrlAnalysisAging.Name = "tabCtrlAnalysisAging"
        Me.tabCtrlAnalysisAging.SelectedIndex = 0
        Me.tabCtrlAnalysisAging.Size = New System.Drawing.Size(463, 425)
        Me.tabCtrlAnalysisAging.TabIndex = 22
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Intervals"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 110
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 110
        '
        'FrmStratifyAgingTwoFlds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(469, 456)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.tabCtrlAnalysisAging)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStratifyAgingTwoFlds"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Statify - Aging"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxAnalysisCount.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgIntervals1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgIntervals11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_TwoFlds.ResumeLayout(False)
        Me.Grp_TwoFlds.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.SelectAgingField.ResumeLayout(False)
        Me.tabCtrlAnalysisAging.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
