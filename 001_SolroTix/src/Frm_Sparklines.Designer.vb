Partial Class Frm_Sparklines
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Sparklines))
        Me.tabCtrlNumericStrat = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rb_PriDescending = New System.Windows.Forms.RadioButton()
        Me.Chk_CombineMultipleDrCr = New System.Windows.Forms.RadioButton()
        Me.rb_PriAscending = New System.Windows.Forms.RadioButton()
        Me.rad_OptionCombine = New System.Windows.Forms.RadioButton()
        Me.cb_BaseColumn = New System.Windows.Forms.ComboBox()
        Me.Grp_Combine_MultipleCol = New System.Windows.Forms.GroupBox()
        Me.Rb_minuscredit1 = New System.Windows.Forms.RadioButton()
        Me.Rb_minusdebit1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Grp_Combine_Column = New System.Windows.Forms.GroupBox()
        Me.cmb_DebitColumn = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Rb_minuscredit = New System.Windows.Forms.RadioButton()
        Me.Rb_minusdebit = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmb_CreditColumn = New System.Windows.Forms.ComboBox()
        Me.lb_CreditColumn = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txt_selectRange = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rb_SparkLine = New System.Windows.Forms.RadioButton()
        Me.rb_Chart = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Grp_TrendCondition = New System.Windows.Forms.GroupBox()
        Me.Chk_Variances = New System.Windows.Forms.CheckBox()
        Me.Chk_Count_Occurrence = New System.Windows.Forms.CheckBox()
        Me.txt_Resultcondition = New System.Windows.Forms.TextBox()
        Me.txt_TrendCondtion = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Chk_MVF = New System.Windows.Forms.CheckBox()
        Me.Chk_Maximum = New System.Windows.Forms.CheckBox()
        Me.Chk_Minimum = New System.Windows.Forms.CheckBox()
        Me.Chk_Average = New System.Windows.Forms.CheckBox()
        Me.Chk_Sum = New System.Windows.Forms.CheckBox()
        Me.Chk_Count = New System.Windows.Forms.CheckBox()
        Me.Grp_Sparklines = New System.Windows.Forms.GroupBox()
        Me.rb_winLoss = New System.Windows.Forms.RadioButton()
        Me.rb_Column = New System.Windows.Forms.RadioButton()
        Me.rb_Lines = New System.Windows.Forms.RadioButton()
        Me.grp_chart = New System.Windows.Forms.GroupBox()
        Me.Grp_ChartOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_DisplayForm = New System.Windows.Forms.RadioButton()
        Me.Rb_WorkSheet = New System.Windows.Forms.RadioButton()
        Me.Grp_SelPos = New System.Windows.Forms.GroupBox()
        Me.rb_BelowData = New System.Windows.Forms.RadioButton()
        Me.rb_RightofData = New System.Windows.Forms.RadioButton()
        Me.grp_Selworksheet = New System.Windows.Forms.GroupBox()
        Me.rb_newsheet = New System.Windows.Forms.RadioButton()
        Me.rb_Activesheet = New System.Windows.Forms.RadioButton()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tabCtrlNumericStrat.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.Grp_Combine_MultipleCol.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_Combine_Column.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Grp_TrendCondition.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Grp_Sparklines.SuspendLayout()
        Me.grp_chart.SuspendLayout()
        Me.Grp_ChartOptions.SuspendLayout()
        Me.Grp_SelPos.SuspendLayout()
        Me.grp_Selworksheet.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'tabCtrlNumericStrat
        Me.tabCtrlNumericStrat.Controls.Add(Me.Input)
        Me.tabCtrlNumericStrat.Controls.Add(Me.TabPage3)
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
        Me.tabCtrlNumericStrat.Location = New System.Drawing.Point(3, 3)
        Me.tabCtrlNumericStrat.Name = "tabCtrlNumericStrat"
        Me.tabCtrlNumericStrat.SelectedIndex = 0
        Me.tabCtrlNumericStrat.Size = New System.Drawing.Size(437, 416)
        Me.tabCtrlNumericStrat.TabIndex = 10
        'Input
        Me.Input.AccessibleName = "tabCtrlNumericStratIndex"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Label5)
        Me.Input.Controls.Add(Me.Chk_CombineMultipleDrCr)
        Me.Input.Controls.Add(Me.rad_OptionCombine)
        Me.Input.Controls.Add(Me.cb_BaseColumn)
        Me.Input.Controls.Add(Me.Grp_Combine_MultipleCol)
        Me.Input.Controls.Add(Me.Label1)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.Grp_Combine_Column)
        Me.Input.Controls.Add(Me.GroupBox3)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(429, 385)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(174, 157)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 3:"
        'rb_PriDescending
        Me.rb_PriDescending.AutoSize = True
        Me.rb_PriDescending.Location = New System.Drawing.Point(271, 45)
        Me.rb_PriDescending.Name = "rb_PriDescending"
        Me.rb_PriDescending.Size = New System.Drawing.Size(82, 17)
        Me.rb_PriDescending.TabIndex = 1
        Me.rb_PriDescending.Text = "Descending"
        Me.rb_PriDescending.UseVisualStyleBackColor = True
        'Chk_CombineMultipleDrCr
        Me.Chk_CombineMultipleDrCr.AutoSize = True
        Me.Chk_CombineMultipleDrCr.Location = New System.Drawing.Point(22, 299)
        Me.Chk_CombineMultipleDrCr.Name = "Chk_CombineMultipleDrCr"
        Me.Chk_CombineMultipleDrCr.Size = New System.Drawing.Size(284, 17)
        Me.Chk_CombineMultipleDrCr.TabIndex = 34
        Me.Chk_CombineMultipleDrCr.Text = "Combine Multiple Debits and Credits into Single Column"
        Me.Chk_CombineMultipleDrCr.UseVisualStyleBackColor = True
        'rb_PriAscending
        Me.rb_PriAscending.AutoSize = True
        Me.rb_PriAscending.Checked = True
        Me.rb_PriAscending.Location = New System.Drawing.Point(162, 45)
        Me.rb_PriAscending.Name = "rb_PriAscending"
        Me.rb_PriAscending.Size = New System.Drawing.Size(75, 17)
        Me.rb_PriAscending.TabIndex = 0
        Me.rb_PriAscending.TabStop = True
        Me.rb_PriAscending.Text = "Ascending"
        Me.rb_PriAscending.UseVisualStyleBackColor = True
        'rad_OptionCombine
        Me.rad_OptionCombine.AutoSize = True
        Me.rad_OptionCombine.Location = New System.Drawing.Point(22, 176)
        Me.rad_OptionCombine.Name = "rad_OptionCombine"
        Me.rad_OptionCombine.Size = New System.Drawing.Size(254, 17)
        Me.rad_OptionCombine.TabIndex = 33
        Me.rad_OptionCombine.Text = "Combine Debits and Credits into a Single Column"
        Me.rad_OptionCombine.UseVisualStyleBackColor = True
        'cb_BaseColumn
        Me.cb_BaseColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_BaseColumn.FormattingEnabled = True
        Me.cb_BaseColumn.Location = New System.Drawing.Point(181, 27)
        Me.cb_BaseColumn.Name = "cb_BaseColumn"
        Me.cb_BaseColumn.Size = New System.Drawing.Size(191, 21)
        Me.cb_BaseColumn.TabIndex = 2
        'Grp_Combine_MultipleCol
        Me.Grp_Combine_MultipleCol.Controls.Add(Me.Rb_minuscredit1)
        Me.Grp_Combine_MultipleCol.Controls.Add(Me.Rb_minusdebit1)
        Me.Grp_Combine_MultipleCol.Location = New System.Drawing.Point(19, 324)
        Me.Grp_Combine_MultipleCol.Name = "Grp_Combine_MultipleCol"
        Me.Grp_Combine_MultipleCol.Size = New System.Drawing.Size(398, 52)
        Me.Grp_Combine_MultipleCol.TabIndex = 32
        Me.Grp_Combine_MultipleCol.TabStop = False
        Me.Grp_Combine_MultipleCol.Text = "Dr / Cr Options for Symbol :"
        Me.Grp_Combine_MultipleCol.Visible = False
        'Rb_minuscredit1
        Me.Rb_minuscredit1.AutoSize = True
        Me.Rb_minuscredit1.Checked = True
        Me.Rb_minuscredit1.Location = New System.Drawing.Point(205, 19)
        Me.Rb_minuscredit1.Name = "Rb_minuscredit1"
        Me.Rb_minuscredit1.Size = New System.Drawing.Size(110, 17)
        Me.Rb_minuscredit1.TabIndex = 8
        Me.Rb_minuscredit1.TabStop = True
        Me.Rb_minuscredit1.Text = "Minus (-) As Credit"
        Me.Rb_minuscredit1.UseVisualStyleBackColor = True
        'Rb_minusdebit1
        Me.Rb_minusdebit1.AutoSize = True
        Me.Rb_minusdebit1.Location = New System.Drawing.Point(76, 19)
        Me.Rb_minusdebit1.Name = "Rb_minusdebit1"
        Me.Rb_minusdebit1.Size = New System.Drawing.Size(108, 17)
        Me.Rb_minusdebit1.TabIndex = 7
        Me.Rb_minusdebit1.Text = "Minus (-) As Debit"
        Me.Rb_minusdebit1.UseVisualStyleBackColor = True
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(85, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Primary Column :"
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.rb_PriDescending)
        Me.GroupBox1.Controls.Add(Me.rb_PriAscending)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(392, 75)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select :"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(8, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "STEP 1:"
        'Grp_Combine_Column
        Me.Grp_Combine_Column.Controls.Add(Me.cmb_DebitColumn)
        Me.Grp_Combine_Column.Controls.Add(Me.GroupBox6)
        Me.Grp_Combine_Column.Controls.Add(Me.Label7)
        Me.Grp_Combine_Column.Controls.Add(Me.cmb_CreditColumn)
        Me.Grp_Combine_Column.Controls.Add(Me.lb_CreditColumn)
        Me.Grp_Combine_Column.Location = New System.Drawing.Point(19, 201)
        Me.Grp_Combine_Column.Name = "Grp_Combine_Column"
        Me.Grp_Combine_Column.Size = New System.Drawing.Size(398, 91)
        Me.Grp_Combine_Column.TabIndex = 28
        Me.Grp_Combine_Column.TabStop = False
        Me.Grp_Combine_Column.Text = "Select Column to Combine :"
        Me.Grp_Combine_Column.Visible = False
        'cmb_DebitColumn
        Me.cmb_DebitColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_DebitColumn.FormattingEnabled = True
        Me.cmb_DebitColumn.Location = New System.Drawing.Point(76, 23)
        Me.cmb_DebitColumn.Name = "cmb_DebitColumn"
        Me.cmb_DebitColumn.Size = New System.Drawing.Size(147, 21)
        Me.cmb_DebitColumn.TabIndex = 4
        'GroupBox6
        Me.GroupBox6.Controls.Add(Me.Rb_minuscredit)
        Me.GroupBox6.Controls.Add(Me.Rb_minusdebit)
        Me.GroupBox6.Location = New System.Drawing.Point(235, 14)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(153, 71)
        Me.GroupBox6.TabIndex = 7
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Dr / Cr Options for Symbol :"
        'Rb_minuscredit
        Me.Rb_minuscredit.AutoSize = True
        Me.Rb_minuscredit.Checked = True
        Me.Rb_minuscredit.Location = New System.Drawing.Point(34, 42)
        Me.Rb_minuscredit.Name = "Rb_minuscredit"
        Me.Rb_minuscredit.Size = New System.Drawing.Size(110, 17)
        Me.Rb_minuscredit.TabIndex = 8
        Me.Rb_minuscredit.TabStop = True
        Me.Rb_minuscredit.Text = "Minus (-) As Credit"
        Me.Rb_minuscredit.UseVisualStyleBackColor = True
        'Rb_minusdebit
        Me.Rb_minusdebit.AutoSize = True
        Me.Rb_minusdebit.Location = New System.Drawing.Point(34, 19)
        Me.Rb_minusdebit.Name = "Rb_minusdebit"
        Me.Rb_minusdebit.Size = New System.Drawing.Size(108, 17)
        Me.Rb_minusdebit.TabIndex = 7
        Me.Rb_minusdebit.Text = "Minus (-) As Debit"
        Me.Rb_minusdebit.UseVisualStyleBackColor = True
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Primary :"
        'cmb_CreditColumn
        Me.cmb_CreditColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_CreditColumn.FormattingEnabled = True
        Me.cmb_CreditColumn.Location = New System.Drawing.Point(76, 53)
        Me.cmb_CreditColumn.Name = "cmb_CreditColumn"
        Me.cmb_CreditColumn.Size = New System.Drawing.Size(147, 21)
        Me.cmb_CreditColumn.TabIndex = 6
        'lb_CreditColumn
        Me.lb_CreditColumn.AutoSize = True
        Me.lb_CreditColumn.Location = New System.Drawing.Point(8, 53)
        Me.lb_CreditColumn.Name = "lb_CreditColumn"
        Me.lb_CreditColumn.Size = New System.Drawing.Size(64, 13)
        Me.lb_CreditColumn.TabIndex = 5
        Me.lb_CreditColumn.Text = "Secondary :"
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.txt_selectRange)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 91)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(392, 59)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select :"
        'txt_selectRange
        Me.txt_selectRange.Location = New System.Drawing.Point(158, 32)
        Me.txt_selectRange.Name = "txt_selectRange"
        Me.txt_selectRange.Size = New System.Drawing.Size(191, 20)
        Me.txt_selectRange.TabIndex = 6
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 2:"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(35, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Range for Sparklines :"
        'TabPage3
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.Chk_SelectAll)
        Me.TabPage3.Controls.Add(Me.Grp_TrendCondition)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Controls.Add(Me.Grp_Sparklines)
        Me.TabPage3.Controls.Add(Me.grp_chart)
        Me.TabPage3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(429, 385)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "Options"
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.rb_SparkLine)
        Me.GroupBox2.Controls.Add(Me.rb_Chart)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 174)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(314, 32)
        Me.GroupBox2.TabIndex = 78
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Options :"
        'rb_SparkLine
        Me.rb_SparkLine.AutoSize = True
        Me.rb_SparkLine.Checked = True
        Me.rb_SparkLine.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_SparkLine.Location = New System.Drawing.Point(126, 10)
        Me.rb_SparkLine.Name = "rb_SparkLine"
        Me.rb_SparkLine.Size = New System.Drawing.Size(74, 17)
        Me.rb_SparkLine.TabIndex = 43
        Me.rb_SparkLine.TabStop = True
        Me.rb_SparkLine.Text = "Sparklines"
        Me.rb_SparkLine.UseVisualStyleBackColor = True
        'rb_Chart
        Me.rb_Chart.AutoSize = True
        Me.rb_Chart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_Chart.Location = New System.Drawing.Point(229, 10)
        Me.rb_Chart.Name = "rb_Chart"
        Me.rb_Chart.Size = New System.Drawing.Size(50, 17)
        Me.rb_Chart.TabIndex = 44
        Me.rb_Chart.Text = "Chart"
        Me.rb_Chart.UseVisualStyleBackColor = True
        'Chk_SelectAll
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_SelectAll.Location = New System.Drawing.Point(338, 173)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 76
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        'Grp_TrendCondition
        Me.Grp_TrendCondition.Controls.Add(Me.Chk_Variances)
        Me.Grp_TrendCondition.Controls.Add(Me.Chk_Count_Occurrence)
        Me.Grp_TrendCondition.Controls.Add(Me.txt_Resultcondition)
        Me.Grp_TrendCondition.Controls.Add(Me.txt_TrendCondtion)
        Me.Grp_TrendCondition.Location = New System.Drawing.Point(7, 15)
        Me.Grp_TrendCondition.Name = "Grp_TrendCondition"
        Me.Grp_TrendCondition.Size = New System.Drawing.Size(414, 98)
        Me.Grp_TrendCondition.TabIndex = 74
        Me.Grp_TrendCondition.TabStop = False
        Me.Grp_TrendCondition.Text = "Result Conditions/Options : "
        'Chk_Variances
        Me.Chk_Variances.AutoSize = True
        Me.Chk_Variances.Location = New System.Drawing.Point(89, 59)
        Me.Chk_Variances.Name = "Chk_Variances"
        Me.Chk_Variances.Size = New System.Drawing.Size(135, 17)
        Me.Chk_Variances.TabIndex = 49
        Me.Chk_Variances.Text = "Values (Variance %) > :"
        Me.Chk_Variances.UseVisualStyleBackColor = True
        'Chk_Count_Occurrence
        Me.Chk_Count_Occurrence.AutoSize = True
        Me.Chk_Count_Occurrence.Location = New System.Drawing.Point(90, 22)
        Me.Chk_Count_Occurrence.Name = "Chk_Count_Occurrence"
        Me.Chk_Count_Occurrence.Size = New System.Drawing.Size(134, 17)
        Me.Chk_Count_Occurrence.TabIndex = 48
        Me.Chk_Count_Occurrence.Text = "Count (Occurrence) > :"
        Me.Chk_Count_Occurrence.UseVisualStyleBackColor = True
        'txt_Resultcondition
        Me.txt_Resultcondition.Location = New System.Drawing.Point(232, 59)
        Me.txt_Resultcondition.Name = "txt_Resultcondition"
        Me.txt_Resultcondition.Size = New System.Drawing.Size(64, 20)
        Me.txt_Resultcondition.TabIndex = 47
        'txt_TrendCondtion
        Me.txt_TrendCondtion.Location = New System.Drawing.Point(232, 22)
        Me.txt_TrendCondtion.Name = "txt_TrendCondtion"
        Me.txt_TrendCondtion.Size = New System.Drawing.Size(64, 20)
        Me.txt_TrendCondtion.TabIndex = 41
        'GroupBox5
        Me.GroupBox5.Controls.Add(Me.Chk_MVF)
        Me.GroupBox5.Controls.Add(Me.Chk_Maximum)
        Me.GroupBox5.Controls.Add(Me.Chk_Minimum)
        Me.GroupBox5.Controls.Add(Me.Chk_Average)
        Me.GroupBox5.Controls.Add(Me.Chk_Sum)
        Me.GroupBox5.Controls.Add(Me.Chk_Count)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 119)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(414, 48)
        Me.GroupBox5.TabIndex = 75
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Statistics :"
        'Chk_MVF
        Me.Chk_MVF.AutoSize = True
        Me.Chk_MVF.Location = New System.Drawing.Point(361, 19)
        Me.Chk_MVF.Name = "Chk_MVF"
        Me.Chk_MVF.Size = New System.Drawing.Size(48, 17)
        Me.Chk_MVF.TabIndex = 6
        Me.Chk_MVF.Text = "MVF"
        Me.Chk_MVF.UseVisualStyleBackColor = True
        'Chk_Maximum
        Me.Chk_Maximum.AutoSize = True
        Me.Chk_Maximum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Maximum.Location = New System.Drawing.Point(306, 19)
        Me.Chk_Maximum.Name = "Chk_Maximum"
        Me.Chk_Maximum.Size = New System.Drawing.Size(49, 17)
        Me.Chk_Maximum.TabIndex = 4
        Me.Chk_Maximum.Text = "Max."
        Me.Chk_Maximum.UseVisualStyleBackColor = True
        'Chk_Minimum
        Me.Chk_Minimum.AutoSize = True
        Me.Chk_Minimum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Minimum.Location = New System.Drawing.Point(247, 19)
        Me.Chk_Minimum.Name = "Chk_Minimum"
        Me.Chk_Minimum.Size = New System.Drawing.Size(46, 17)
        Me.Chk_Minimum.TabIndex = 3
        Me.Chk_Minimum.Text = "Min."
        Me.Chk_Minimum.UseVisualStyleBackColor = True
        'Chk_Average
        Me.Chk_Average.AutoSize = True
        Me.Chk_Average.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Average.Location = New System.Drawing.Point(166, 19)
        Me.Chk_Average.Name = "Chk_Average"
        Me.Chk_Average.Size = New System.Drawing.Size(66, 17)
        Me.Chk_Average.TabIndex = 2
        Me.Chk_Average.Text = "Average"
        Me.Chk_Average.UseVisualStyleBackColor = True
        'Chk_Sum
        Me.Chk_Sum.AutoSize = True
        Me.Chk_Sum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Sum.Location = New System.Drawing.Point(100, 19)
        Me.Chk_Sum.Name = "Chk_Sum"
        Me.Chk_Sum.Size = New System.Drawing.Size(47, 17)
        Me.Chk_Sum.TabIndex = 1
        Me.Chk_Sum.Text = "Sum"
        Me.Chk_Sum.UseVisualStyleBackColor = True
        'Chk_Count
        Me.Chk_Count.AutoSize = True
        Me.Chk_Count.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Count.Location = New System.Drawing.Point(35, 19)
        Me.Chk_Count.Name = "Chk_Count"
        Me.Chk_Count.Size = New System.Drawing.Size(54, 17)
        Me.Chk_Count.TabIndex = 0
        Me.Chk_Count.Text = "Count"
        Me.Chk_Count.UseVisualStyleBackColor = True
        'Grp_Sparklines
        Me.Grp_Sparklines.Controls.Add(Me.rb_winLoss)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Column)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Lines)
        Me.Grp_Sparklines.Location = New System.Drawing.Point(7, 210)
        Me.Grp_Sparklines.Name = "Grp_Sparklines"
        Me.Grp_Sparklines.Size = New System.Drawing.Size(412, 59)
        Me.Grp_Sparklines.TabIndex = 78
        Me.Grp_Sparklines.TabStop = False
        Me.Grp_Sparklines.Text = "Select Type :"
        'rb_winLoss
        Me.rb_winLoss.AutoSize = True
        Me.rb_winLoss.Location = New System.Drawing.Point(256, 26)
        Me.rb_winLoss.Name = "rb_winLoss"
        Me.rb_winLoss.Size = New System.Drawing.Size(77, 17)
        Me.rb_winLoss.TabIndex = 2
        Me.rb_winLoss.TabStop = True
        Me.rb_winLoss.Text = "Win / Loss"
        Me.rb_winLoss.UseVisualStyleBackColor = True
        'rb_Column
        Me.rb_Column.AutoSize = True
        Me.rb_Column.Location = New System.Drawing.Point(155, 26)
        Me.rb_Column.Name = "rb_Column"
        Me.rb_Column.Size = New System.Drawing.Size(60, 17)
        Me.rb_Column.TabIndex = 1
        Me.rb_Column.TabStop = True
        Me.rb_Column.Text = "Column"
        Me.rb_Column.UseVisualStyleBackColor = True
        'rb_Lines
        Me.rb_Lines.AutoSize = True
        Me.rb_Lines.Checked = True
        Me.rb_Lines.Location = New System.Drawing.Point(61, 26)
        Me.rb_Lines.Name = "rb_Lines"
        Me.rb_Lines.Size = New System.Drawing.Size(45, 17)
        Me.rb_Lines.TabIndex = 0
        Me.rb_Lines.TabStop = True
        Me.rb_Lines.Text = "Line"
        Me.rb_Lines.UseVisualStyleBackColor = True
        'grp_chart
        Me.grp_chart.Controls.Add(Me.Grp_ChartOptions)
        Me.grp_chart.Controls.Add(Me.Grp_SelPos)
        Me.grp_chart.Controls.Add(Me.grp_Selworksheet)
        Me.grp_chart.Location = New System.Drawing.Point(7, 207)
        Me.grp_chart.Name = "grp_chart"
        Me.grp_chart.Size = New System.Drawing.Size(412, 171)
        Me.grp_chart.TabIndex = 14
        Me.grp_chart.TabStop = False
        'Grp_ChartOptions
        Me.Grp_ChartOptions.Controls.Add(Me.Rb_DisplayForm)
        Me.Grp_ChartOptions.Controls.Add(Me.Rb_WorkSheet)
        Me.Grp_ChartOptions.Location = New System.Drawing.Point(6, 13)
        Me.Grp_ChartOptions.Name = "Grp_ChartOptions"
        Me.Grp_ChartOptions.Size = New System.Drawing.Size(396, 46)
        Me.Grp_ChartOptions.TabIndex = 77
        Me.Grp_ChartOptions.TabStop = False
        Me.Grp_ChartOptions.Text = "Chart Options :"
        Me.Grp_ChartOptions.Visible = False
        'Rb_DisplayForm
        Me.Rb_DisplayForm.AutoSize = True
        Me.Rb_DisplayForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_DisplayForm.Location = New System.Drawing.Point(229, 19)
        Me.Rb_DisplayForm.Name = "Rb_DisplayForm"
        Me.Rb_DisplayForm.Size = New System.Drawing.Size(85, 17)
        Me.Rb_DisplayForm.TabIndex = 1
        Me.Rb_DisplayForm.Text = "Display Form"
        Me.Rb_DisplayForm.UseVisualStyleBackColor = True
        'Rb_WorkSheet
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
        'Grp_SelPos
        Me.Grp_SelPos.Controls.Add(Me.rb_BelowData)
        Me.Grp_SelPos.Controls.Add(Me.rb_RightofData)
        Me.Grp_SelPos.Location = New System.Drawing.Point(6, 115)
        Me.Grp_SelPos.Name = "Grp_SelPos"
        Me.Grp_SelPos.Size = New System.Drawing.Size(396, 45)
        Me.Grp_SelPos.TabIndex = 73
        Me.Grp_SelPos.TabStop = False
        Me.Grp_SelPos.Text = "Chart Position :"
        Me.Grp_SelPos.Visible = False
        'rb_BelowData
        Me.rb_BelowData.AutoSize = True
        Me.rb_BelowData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_BelowData.Location = New System.Drawing.Point(229, 16)
        Me.rb_BelowData.Name = "rb_BelowData"
        Me.rb_BelowData.Size = New System.Drawing.Size(80, 17)
        Me.rb_BelowData.TabIndex = 1
        Me.rb_BelowData.Text = "Below Data"
        Me.rb_BelowData.UseVisualStyleBackColor = True
        'rb_RightofData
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
        'grp_Selworksheet
        Me.grp_Selworksheet.Controls.Add(Me.rb_newsheet)
        Me.grp_Selworksheet.Controls.Add(Me.rb_Activesheet)
        Me.grp_Selworksheet.Location = New System.Drawing.Point(6, 65)
        Me.grp_Selworksheet.Name = "grp_Selworksheet"
        Me.grp_Selworksheet.Size = New System.Drawing.Size(396, 44)
        Me.grp_Selworksheet.TabIndex = 72
        Me.grp_Selworksheet.TabStop = False
        Me.grp_Selworksheet.Text = "Select Worksheet :"
        Me.grp_Selworksheet.Visible = False
        'rb_newsheet
        Me.rb_newsheet.AutoSize = True
        Me.rb_newsheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_newsheet.Location = New System.Drawing.Point(229, 17)
        Me.rb_newsheet.Name = "rb_newsheet"
        Me.rb_newsheet.Size = New System.Drawing.Size(78, 17)
        Me.rb_newsheet.TabIndex = 1
        Me.rb_newsheet.Text = "New Sheet"
        Me.rb_newsheet.UseVisualStyleBackColor = True
        'rb_Activesheet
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
        'btn_ok
        Me.btn_ok.Location = New System.Drawing.Point(280, 421)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 25)
        Me.btn_ok.TabIndex = 13
        Me.btn_ok.Text = "Ok"
        Me.btn_ok.UseVisualStyleBackColor = True
        'btn_Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(361, 421)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.btn_Cancel.TabIndex = 12
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        'btn_Help
        Me.btn_Help.Location = New System.Drawing.Point(7, 421)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 25)
        Me.btn_Help.TabIndex = 11
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        'ErrorProvider1
        Me.ErrorProvider1.ContainerControl = Me
        'Btn_QuickTip
        Me.Btn_QuickTip.Location = New System.Drawing.Point(88, 421)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 14
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        'Frm_Sparklines
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 448)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.tabCtrlNumericStrat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Sparklines"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "for Sparklines"
        Me.tabCtrlNumericStrat.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.Grp_Combine_MultipleCol.ResumeLayout(False)
        Me.Grp_Combine_MultipleCol.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_Combine_Column.ResumeLayout(False)
        Me.Grp_Combine_Column.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Grp_TrendCondition.ResumeLayout(False)
        Me.Grp_TrendCondition.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Grp_Sparklines.ResumeLayout(False)
        Me.Grp_Sparklines.PerformLayout()
        Me.grp_chart.ResumeLayout(False)
        Me.Grp_ChartOptions.ResumeLayout(False)
        Me.Grp_ChartOptions.PerformLayout()
        Me.Grp_SelPos.ResumeLayout(False)
        Me.Grp_SelPos.PerformLayout()
        Me.grp_Selworksheet.ResumeLayout(False)
        Me.grp_Selworksheet.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
