Partial Class Frm_Fuzzy_Near
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Fuzzy_Near))
        Me.grp_Option = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbtn_Values = New System.Windows.Forms.RadioButton()
        Me.rbtn_Columns = New System.Windows.Forms.RadioButton()
        Me.grp_Options = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbtn_Time = New System.Windows.Forms.RadioButton()
        Me.rbtn_Number = New System.Windows.Forms.RadioButton()
        Me.rbtn_Date = New System.Windows.Forms.RadioButton()
        Me.rbtn_Character = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grp_TimeOptions = New System.Windows.Forms.GroupBox()
        Me.rbtn_Second = New System.Windows.Forms.RadioButton()
        Me.rbtn_Minute = New System.Windows.Forms.RadioButton()
        Me.rbtn_hour = New System.Windows.Forms.RadioButton()
        Me.grp_Value = New System.Windows.Forms.GroupBox()
        Me.Nud_IntervalPerc = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Rb_Percentage = New System.Windows.Forms.CheckBox()
        Me.Rb_Difference = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_Negative = New System.Windows.Forms.CheckBox()
        Me.Rb_Positive = New System.Windows.Forms.CheckBox()
        Me.tb_Interval = New System.Windows.Forms.TextBox()
        Me.cbo_Value2 = New System.Windows.Forms.ComboBox()
        Me.Nud_Interval = New System.Windows.Forms.NumericUpDown()
        Me.cbo_Value1 = New System.Windows.Forms.ComboBox()
        Me.lb_InputValue2 = New System.Windows.Forms.Label()
        Me.lb_InputValue1 = New System.Windows.Forms.Label()
        Me.lb_Interval = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chk_Duplicates_False = New System.Windows.Forms.CheckBox()
        Me.Chk_Duplicates = New System.Windows.Forms.CheckBox()
        Me.lb_Result = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.Grp_Ignore = New System.Windows.Forms.GroupBox()
        Me.Chlb_IgnoreText = New System.Windows.Forms.CheckedListBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Rb_SoundEx_Others = New System.Windows.Forms.RadioButton()
        Me.Rb_SoundEx_Ignore = New System.Windows.Forms.RadioButton()
        Me.Txt_Others = New System.Windows.Forms.TextBox()
        Me.grp_Option.SuspendLayout()
        Me.grp_Options.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grp_TimeOptions.SuspendLayout()
        Me.grp_Value.SuspendLayout()
        CType(Me.Nud_IntervalPerc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.Nud_Interval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_Ignore.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp_Option
        '
        Me.grp_Option.Controls.Add(Me.Label2)
        Me.grp_Option.Controls.Add(Me.rbtn_Values)
        Me.grp_Option.Controls.Add(Me.rbtn_Columns)
        Me.grp_Option.Location = New System.Drawing.Point(2, 4)
        Me.grp_Option.Name = "grp_Option"
        Me.grp_Option.Size = New System.Drawing.Size(383, 45)
        Me.grp_Option.TabIndex = 0
        Me.grp_Option.TabStop = False
        Me.grp_Option.Text = "Select Near Option based On :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(27, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "STEP 1:"
        '
        'rbtn_Values
        '
        Me.rbtn_Values.AutoSize = True
        Me.rbtn_Values.Location = New System.Drawing.Point(177, 20)
        Me.rbtn_Values.Name = "rbtn_Values"
        Me.rbtn_Values.Size = New System.Drawing.Size(57, 17)
        Me.rbtn_Values.TabIndex = 44
        Me.rbtn_Values.Text = "Values"
        Me.rbtn_Values.UseVisualStyleBackColor = True
        '
        'rbtn_Columns
        '
        Me.rbtn_Columns.AutoSize = True
        Me.rbtn_Columns.Location = New System.Drawing.Point(87, 20)
        Me.rbtn_Columns.Name = "rbtn_Columns"
        Me.rbtn_Columns.Size = New System.Drawing.Size(65, 17)
        Me.rbtn_Columns.TabIndex = 43
        Me.rbtn_Columns.Text = "Columns"
        Me.rbtn_Columns.UseVisualStyleBackColor = True
        '
        'grp_Options
        '
        Me.grp_Options.Controls.Add(Me.Label1)
        Me.grp_Options.Controls.Add(Me.rbtn_Time)
        Me.grp_Options.Controls.Add(Me.rbtn_Number)
        Me.grp_Options.Controls.Add(Me.rbtn_Date)
        Me.grp_Options.Controls.Add(Me.rbtn_Character)
        Me.grp_Options.Location = New System.Drawing.Point(3, 49)
        Me.grp_Options.Name = "grp_Options"
        Me.grp_Options.Size = New System.Drawing.Size(383, 40)
        Me.grp_Options.TabIndex = 1
        Me.grp_Options.TabStop = False
        Me.grp_Options.Text = "Near Option :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(26, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "STEP 2:"
        '
        'rbtn_Time
        '
        Me.rbtn_Time.AutoSize = True
        Me.rbtn_Time.Location = New System.Drawing.Point(324, 15)
        Me.rbtn_Time.Name = "rbtn_Time"
        Me.rbtn_Time.Size = New System.Drawing.Size(48, 17)
        Me.rbtn_Time.TabIndex = 47
        Me.rbtn_Time.Text = "Time"
        Me.rbtn_Time.UseVisualStyleBackColor = True
        '
        'rbtn_Number
        '
        Me.rbtn_Number.AutoSize = True
        Me.rbtn_Number.Location = New System.Drawing.Point(176, 15)
        Me.rbtn_Number.Name = "rbtn_Number"
        Me.rbtn_Number.Size = New System.Drawing.Size(64, 17)
        Me.rbtn_Number.TabIndex = 46
        Me.rbtn_Number.Text = "Numeric"
        Me.rbtn_Number.UseVisualStyleBackColor = True
        '
        'rbtn_Date
        '
        Me.rbtn_Date.AutoSize = True
        Me.rbtn_Date.Location = New System.Drawing.Point(259, 15)
        Me.rbtn_Date.Name = "rbtn_Date"
        Me.rbtn_Date.Size = New System.Drawing.Size(48, 17)
        Me.rbtn_Date.TabIndex = 45
        Me.rbtn_Date.Text = "Date"
        Me.rbtn_Date.UseVisualStyleBackColor = True
        '
        'rbtn_Character
        '
        Me.rbtn_Character.AutoSize = True
        Me.rbtn_Character.Location = New System.Drawing.Point(86, 15)
        Me.rbtn_Character.Name = "rbtn_Character"
        Me.rbtn_Character.Size = New System.Drawing.Size(71, 17)
        Me.rbtn_Character.TabIndex = 44
        Me.rbtn_Character.Text = "Character"
        Me.rbtn_Character.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 200)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(383, 25)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(168, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "STEP 3:"
        '
        'grp_TimeOptions
        '
        Me.grp_TimeOptions.Controls.Add(Me.rbtn_Second)
        Me.grp_TimeOptions.Controls.Add(Me.rbtn_Minute)
        Me.grp_TimeOptions.Controls.Add(Me.rbtn_hour)
        Me.grp_TimeOptions.Location = New System.Drawing.Point(3, 224)
        Me.grp_TimeOptions.Name = "grp_TimeOptions"
        Me.grp_TimeOptions.Size = New System.Drawing.Size(383, 40)
        Me.grp_TimeOptions.TabIndex = 3
        Me.grp_TimeOptions.TabStop = False
        Me.grp_TimeOptions.Text = "Time Option :"
        '
        'rbtn_Second
        '
        Me.rbtn_Second.AutoSize = True
        Me.rbtn_Second.Location = New System.Drawing.Point(259, 15)
        Me.rbtn_Second.Name = "rbtn_Second"
        Me.rbtn_Second.Size = New System.Drawing.Size(62, 17)
        Me.rbtn_Second.TabIndex = 5
        Me.rbtn_Second.TabStop = True
        Me.rbtn_Second.Text = "Second"
        Me.rbtn_Second.UseVisualStyleBackColor = True
        '
        'rbtn_Minute
        '
        Me.rbtn_Minute.AutoSize = True
        Me.rbtn_Minute.Location = New System.Drawing.Point(176, 15)
        Me.rbtn_Minute.Name = "rbtn_Minute"
        Me.rbtn_Minute.Size = New System.Drawing.Size(57, 17)
        Me.rbtn_Minute.TabIndex = 4
        Me.rbtn_Minute.TabStop = True
        Me.rbtn_Minute.Text = "Minute"
        Me.rbtn_Minute.UseVisualStyleBackColor = True
        '
        'rbtn_hour
        '
        Me.rbtn_hour.AutoSize = True
        Me.rbtn_hour.Location = New System.Drawing.Point(86, 15)
        Me.rbtn_hour.Name = "rbtn_hour"
        Me.rbtn_hour.Size = New System.Drawing.Size(48, 17)
        Me.rbtn_hour.TabIndex = 3
        Me.rbtn_hour.TabStop = True
        Me.rbtn_hour.Text = "Hour"
        Me.rbtn_hour.UseVisualStyleBackColor = True
        '
        'grp_Value
        '
        Me.grp_Value.Controls.Add(Me.Nud_IntervalPerc)
        Me.grp_Value.Controls.Add(Me.GroupBox5)
        Me.grp_Value.Controls.Add(Me.GroupBox4)
        Me.grp_Value.Controls.Add(Me.tb_Interval)
        Me.grp_Value.Controls.Add(Me.cbo_Value2)
        Me.grp_Value.Controls.Add(Me.Nud_Interval)
        Me.grp_Value.Controls.Add(Me.cbo_Value1)
        Me.grp_Value.Controls.Add(Me.lb_InputValue2)
        Me.grp_Value.Controls.Add(Me.lb_InputValue1)
        Me.grp_Value.Controls.Add(Me.lb_Interval)
        Me.grp_Value.Location = New System.Drawing.Point(3, 265)
        Me.grp_Value.Name = "grp_Value"
        Me.grp_Value.Size = New System.Drawing.Size(382, 170)
        Me.grp_Value.TabIndex = 4
        Me.grp_Value.TabStop = False
        '
        'Nud_IntervalPerc
        '
        Me.Nud_IntervalPerc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Nud_IntervalPerc.Location = New System.Drawing.Point(235, 108)
        Me.Nud_IntervalPerc.Name = "Nud_IntervalPerc"
        Me.Nud_IntervalPerc.Size = New System.Drawing.Size(74, 20)
        Me.Nud_IntervalPerc.TabIndex = 33
        Me.Nud_IntervalPerc.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Rb_Percentage)
        Me.GroupBox5.Controls.Add(Me.Rb_Difference)
        Me.GroupBox5.Location = New System.Drawing.Point(39, 70)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(307, 32)
        Me.GroupBox5.TabIndex = 32
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Visible = False
        '
        'Rb_Percentage
        '
        Me.Rb_Percentage.AutoSize = True
        Me.Rb_Percentage.Location = New System.Drawing.Point(196, 11)
        Me.Rb_Percentage.Name = "Rb_Percentage"
        Me.Rb_Percentage.Size = New System.Drawing.Size(81, 17)
        Me.Rb_Percentage.TabIndex = 1
        Me.Rb_Percentage.Text = "Percentage"
        Me.Rb_Percentage.UseVisualStyleBackColor = True
        '
        'Rb_Difference
        '
        Me.Rb_Difference.AutoSize = True
        Me.Rb_Difference.Checked = True
        Me.Rb_Difference.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Rb_Difference.Location = New System.Drawing.Point(85, 11)
        Me.Rb_Difference.Name = "Rb_Difference"
        Me.Rb_Difference.Size = New System.Drawing.Size(75, 17)
        Me.Rb_Difference.TabIndex = 0
        Me.Rb_Difference.Text = "Difference"
        Me.Rb_Difference.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Rb_Negative)
        Me.GroupBox4.Controls.Add(Me.Rb_Positive)
        Me.GroupBox4.Location = New System.Drawing.Point(39, 131)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(307, 35)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Visible = False
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Options :"
        '
        'Rb_Negative
        '
        Me.Rb_Negative.AutoSize = True
        Me.Rb_Negative.Location = New System.Drawing.Point(186, 13)
        Me.Rb_Negative.Name = "Rb_Negative"
        Me.Rb_Negative.Size = New System.Drawing.Size(42, 17)
        Me.Rb_Negative.TabIndex = 2
        Me.Rb_Negative.Text = "-Ve"
        Me.Rb_Negative.UseVisualStyleBackColor = True
        '
        'Rb_Positive
        '
        Me.Rb_Positive.AutoSize = True
        Me.Rb_Positive.Location = New System.Drawing.Point(85, 13)
        Me.Rb_Positive.Name = "Rb_Positive"
        Me.Rb_Positive.Size = New System.Drawing.Size(45, 17)
        Me.Rb_Positive.TabIndex = 1
        Me.Rb_Positive.Text = "+Ve"
        Me.Rb_Positive.UseVisualStyleBackColor = True
        '
        'tb_Interval
        '
        Me.tb_Interval.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_Interval.Location = New System.Drawing.Point(9, 12)
        Me.tb_Interval.Name = "tb_Interval"
        Me.tb_Interval.Size = New System.Drawing.Size(41, 20)
        Me.tb_Interval.TabIndex = 28
        Me.tb_Interval.Visible = False
        '
        'cbo_Value2
        '
        Me.cbo_Value2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_Value2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cbo_Value2.FormattingEnabled = True
        Me.cbo_Value2.Location = New System.Drawing.Point(124, 47)
        Me.cbo_Value2.Name = "cbo_Value2"
        Me.cbo_Value2.Size = New System.Drawing.Size(212, 21)
        Me.cbo_Value2.TabIndex = 26
        '
        'Nud_Interval
        '
        Me.Nud_Interval.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Nud_Interval.Location = New System.Drawing.Point(124, 108)
        Me.Nud_Interval.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.Nud_Interval.Name = "Nud_Interval"
        Me.Nud_Interval.Size = New System.Drawing.Size(74, 20)
        Me.Nud_Interval.TabIndex = 27
        '
        'cbo_Value1
        '
        Me.cbo_Value1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_Value1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cbo_Value1.FormattingEnabled = True
        Me.cbo_Value1.Location = New System.Drawing.Point(124, 15)
        Me.cbo_Value1.Name = "cbo_Value1"
        Me.cbo_Value1.Size = New System.Drawing.Size(212, 21)
        Me.cbo_Value1.TabIndex = 25
        '
        'lb_InputValue2
        '
        Me.lb_InputValue2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_InputValue2.AutoSize = True
        Me.lb_InputValue2.Location = New System.Drawing.Point(36, 47)
        Me.lb_InputValue2.Name = "lb_InputValue2"
        Me.lb_InputValue2.Size = New System.Drawing.Size(64, 13)
        Me.lb_InputValue2.TabIndex = 22
        Me.lb_InputValue2.Text = "Secondary :"
        '
        'lb_InputValue1
        '
        Me.lb_InputValue1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_InputValue1.AutoSize = True
        Me.lb_InputValue1.Location = New System.Drawing.Point(53, 15)
        Me.lb_InputValue1.Name = "lb_InputValue1"
        Me.lb_InputValue1.Size = New System.Drawing.Size(47, 13)
        Me.lb_InputValue1.TabIndex = 21
        Me.lb_InputValue1.Text = "Primary :"
        '
        'lb_Interval
        '
        Me.lb_Interval.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Interval.AutoSize = True
        Me.lb_Interval.Location = New System.Drawing.Point(9, 108)
        Me.lb_Interval.Name = "lb_Interval"
        Me.lb_Interval.Size = New System.Drawing.Size(92, 13)
        Me.lb_Interval.TabIndex = 23
        Me.lb_Interval.Text = "Difference Value :"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Chk_Duplicates_False)
        Me.GroupBox1.Controls.Add(Me.Chk_Duplicates)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 435)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(383, 32)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Display Results :"
        '
        'Chk_Duplicates_False
        '
        Me.Chk_Duplicates_False.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Chk_Duplicates_False.AutoSize = True
        Me.Chk_Duplicates_False.Location = New System.Drawing.Point(225, 10)
        Me.Chk_Duplicates_False.Name = "Chk_Duplicates_False"
        Me.Chk_Duplicates_False.Size = New System.Drawing.Size(51, 17)
        Me.Chk_Duplicates_False.TabIndex = 24
        Me.Chk_Duplicates_False.Text = "False"
        Me.Chk_Duplicates_False.UseVisualStyleBackColor = True
        '
        'Chk_Duplicates
        '
        Me.Chk_Duplicates.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Chk_Duplicates.AutoSize = True
        Me.Chk_Duplicates.Location = New System.Drawing.Point(124, 10)
        Me.Chk_Duplicates.Name = "Chk_Duplicates"
        Me.Chk_Duplicates.Size = New System.Drawing.Size(48, 17)
        Me.Chk_Duplicates.TabIndex = 23
        Me.Chk_Duplicates.Text = "True"
        Me.Chk_Duplicates.UseVisualStyleBackColor = True
        '
        'lb_Result
        '
        Me.lb_Result.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Result.AutoSize = True
        Me.lb_Result.Location = New System.Drawing.Point(18, 11)
        Me.lb_Result.Name = "lb_Result"
        Me.lb_Result.Size = New System.Drawing.Size(43, 13)
        Me.lb_Result.TabIndex = 16
        Me.lb_Result.Text = "Result: "
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lb_Result)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 467)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(383, 31)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(76, 499)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 29
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Help.Location = New System.Drawing.Point(3, 499)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(70, 25)
        Me.Btn_Help.TabIndex = 28
        Me.Btn_Help.Text = "&Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_OK.Location = New System.Drawing.Point(240, 499)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(70, 25)
        Me.btn_OK.TabIndex = 30
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_Cancel.Location = New System.Drawing.Point(315, 499)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(70, 25)
        Me.btn_Cancel.TabIndex = 31
        Me.btn_Cancel.Text = "&Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Grp_Ignore
        '
        Me.Grp_Ignore.Controls.Add(Me.Chlb_IgnoreText)
        Me.Grp_Ignore.Controls.Add(Me.Label22)
        Me.Grp_Ignore.Controls.Add(Me.Rb_SoundEx_Others)
        Me.Grp_Ignore.Controls.Add(Me.Rb_SoundEx_Ignore)
        Me.Grp_Ignore.Controls.Add(Me.Txt_Others)
        Me.Grp_Ignore.Enabled = False
        Me.Grp_Ignore.Location = New System.Drawing.Point(3, 88)
        Me.Grp_Ignore.Name = "Grp_Ignore"
        Me.Grp_Ignore.Size = New System.Drawing.Size(382, 110)
        Me.Grp_Ignore.TabIndex = 32
        Me.Grp_Ignore.TabStop = False
        '
        'Chlb_IgnoreText
        '
        Me.Chlb_IgnoreText.CheckOnClick = True
        Me.Chlb_IgnoreText.Enabled = False
        Me.Chlb_IgnoreText.FormattingEnabled = True
        Me.Chlb_IgnoreText.Items.AddRange(New Object() {"Mr ", "Mr. ", "Mrs ", "Mrs. ", "Ms ", "Ms. ", "Smt ", "Smt. ", "Sri ", "Sri. "})
        Me.Chlb_IgnoreText.Location = New System.Drawing.Point(149, 11)
        Me.Chlb_IgnoreText.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Chlb_IgnoreText.Name = "Chlb_IgnoreText"
        Me.Chlb_IgnoreText.Size = New System.Drawing.Size(168, 49)
        Me.Chlb_IgnoreText.TabIndex = 58
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(114, 94)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(217, 13)
        Me.Label22.TabIndex = 56
        Me.Label22.Text = "*Use ,(comma) to add multiple text to remove"
        '
        'Rb_SoundEx_Others
        '
        Me.Rb_SoundEx_Others.AutoSize = True
        Me.Rb_SoundEx_Others.Location = New System.Drawing.Point(86, 73)
        Me.Rb_SoundEx_Others.Name = "Rb_SoundEx_Others"
        Me.Rb_SoundEx_Others.Size = New System.Drawing.Size(56, 17)
        Me.Rb_SoundEx_Others.TabIndex = 55
        Me.Rb_SoundEx_Others.TabStop = True
        Me.Rb_SoundEx_Others.Text = "Others"
        Me.Rb_SoundEx_Others.UseVisualStyleBackColor = True
        '
        'Rb_SoundEx_Ignore
        '
        Me.Rb_SoundEx_Ignore.AutoSize = True
        Me.Rb_SoundEx_Ignore.Location = New System.Drawing.Point(86, 11)
        Me.Rb_SoundEx_Ignore.Name = "Rb_SoundEx_Ignore"
        Me.Rb_SoundEx_Ignore.Size = New System.Drawing.Size(55, 17)
        Me.Rb_SoundEx_Ignore.TabIndex = 54
        Me.Rb_SoundEx_Ignore.TabStop = True
        Me.Rb_SoundEx_Ignore.Text = "Ignore"
        Me.Rb_SoundEx_Ignore.UseVisualStyleBackColor = True
        '
        'Txt_Others
        '
        Me.Txt_Others.Enabled = False
        Me.Txt_Others.Location = New System.Drawing.Point(149, 73)
        Me.Txt_Others.Name = "Txt_Others"
        Me.Txt_Others.Size = New System.Drawing.Size(168, 20)
        Me.Txt_Others.TabIndex = 53
        '
        'Frm_Fuzzy_Near
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(389, 526)
        Me.Controls.Add(Me.Grp_Ignore)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grp_TimeOptions)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grp_Options)
        Me.Controls.Add(Me.grp_Option)
        Me.Controls.Add(Me.grp_Value)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Fuzzy_Near"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Near"
        Me.grp_Option.ResumeLayout(False)
        Me.grp_Option.PerformLayout()
        Me.grp_Options.ResumeLayout(False)
        Me.grp_Options.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grp_TimeOptions.ResumeLayout(False)
        Me.grp_TimeOptions.PerformLayout()
        Me.grp_Value.ResumeLayout(False)
        Me.grp_Value.PerformLayout()
        CType(Me.Nud_IntervalPerc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.Nud_Interval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_Ignore.ResumeLayout(False)
        Me.Grp_Ignore.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grp_Option As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbtn_Values As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Columns As System.Windows.Forms.RadioButton
    Friend WithEvents grp_Options As System.Windows.Forms.GroupBox
End Class
