Partial Class Frm_LuhnAlgorithm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_LuhnAlgorithm))
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_SelectFields = New System.Windows.Forms.ComboBox()
        Me.Grp_Uniform = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Cbo_SelectNoofDigit = New System.Windows.Forms.ComboBox()
        Me.Grp_Multiple = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cbo_Mul_ColName = New System.Windows.Forms.ComboBox()
        Me.Rb_ValidPattern = New System.Windows.Forms.RadioButton()
        Me.Rb_InvalidPattern = New System.Windows.Forms.RadioButton()
        Me.Rb_Both = New System.Windows.Forms.RadioButton()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tabDataTopLast = New System.Windows.Forms.CustomTabControl()
        Me.LuhnAlgorithm = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Rb_MultipleCol = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleCol = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Rb_Multiple = New System.Windows.Forms.RadioButton()
        Me.Rb_Uniform = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Chk_Mul_MulSelectAll = New System.Windows.Forms.CheckBox()
        Me.Chlb_Mul_MulColname = New System.Windows.Forms.CheckedListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Chk_Mul_Uniform_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chlb_Mul_UniCol = New System.Windows.Forms.CheckedListBox()
        Me.Cbo_Mul_NoofDigits = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SelectFlds = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Grp_Uniform.SuspendLayout()
        Me.Grp_Multiple.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDataTopLast.SuspendLayout()
        Me.LuhnAlgorithm.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SelectFlds.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(4, 476)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 0
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(249, 476)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 1
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(330, 476)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Select No. of Digits"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Select Column Name"
        '
        'Cbo_SelectFields
        '
        Me.Cbo_SelectFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectFields.FormattingEnabled = True
        Me.Cbo_SelectFields.Location = New System.Drawing.Point(153, 94)
        Me.Cbo_SelectFields.Name = "Cbo_SelectFields"
        Me.Cbo_SelectFields.Size = New System.Drawing.Size(184, 21)
        Me.Cbo_SelectFields.TabIndex = 6
        '
        'Grp_Uniform
        '
        Me.Grp_Uniform.Controls.Add(Me.Label12)
        Me.Grp_Uniform.Controls.Add(Me.Label11)
        Me.Grp_Uniform.Controls.Add(Me.Cbo_SelectNoofDigit)
        Me.Grp_Uniform.Controls.Add(Me.Cbo_SelectFields)
        Me.Grp_Uniform.Controls.Add(Me.Label1)
        Me.Grp_Uniform.Controls.Add(Me.Label2)
        Me.Grp_Uniform.Location = New System.Drawing.Point(19, 121)
        Me.Grp_Uniform.Name = "Grp_Uniform"
        Me.Grp_Uniform.Size = New System.Drawing.Size(365, 239)
        Me.Grp_Uniform.TabIndex = 7
        Me.Grp_Uniform.TabStop = False
        Me.Grp_Uniform.Text = "Select Column(s)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(36, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "STEP 3:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(36, 78)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "STEP 4:"
        '
        'Cbo_SelectNoofDigit
        '
        Me.Cbo_SelectNoofDigit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectNoofDigit.FormattingEnabled = True
        Me.Cbo_SelectNoofDigit.Items.AddRange(New Object() {"--Please Select No of Digit--", "12", "13", "14", "15", "16", "17", "18", "19"})
        Me.Cbo_SelectNoofDigit.Location = New System.Drawing.Point(153, 46)
        Me.Cbo_SelectNoofDigit.Name = "Cbo_SelectNoofDigit"
        Me.Cbo_SelectNoofDigit.Size = New System.Drawing.Size(184, 21)
        Me.Cbo_SelectNoofDigit.TabIndex = 5
        '
        'Grp_Multiple
        '
        Me.Grp_Multiple.Controls.Add(Me.Label13)
        Me.Grp_Multiple.Controls.Add(Me.Label3)
        Me.Grp_Multiple.Controls.Add(Me.Cbo_Mul_ColName)
        Me.Grp_Multiple.Location = New System.Drawing.Point(19, 121)
        Me.Grp_Multiple.Name = "Grp_Multiple"
        Me.Grp_Multiple.Size = New System.Drawing.Size(365, 239)
        Me.Grp_Multiple.TabIndex = 9
        Me.Grp_Multiple.TabStop = False
        Me.Grp_Multiple.Text = "Select Column(s)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(31, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "STEP 3:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Select Column Name"
        '
        'Cbo_Mul_ColName
        '
        Me.Cbo_Mul_ColName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Mul_ColName.FormattingEnabled = True
        Me.Cbo_Mul_ColName.Location = New System.Drawing.Point(153, 51)
        Me.Cbo_Mul_ColName.Name = "Cbo_Mul_ColName"
        Me.Cbo_Mul_ColName.Size = New System.Drawing.Size(184, 21)
        Me.Cbo_Mul_ColName.TabIndex = 9
        '
        'Rb_ValidPattern
        '
        Me.Rb_ValidPattern.AutoSize = True
        Me.Rb_ValidPattern.Checked = True
        Me.Rb_ValidPattern.Location = New System.Drawing.Point(77, 19)
        Me.Rb_ValidPattern.Name = "Rb_ValidPattern"
        Me.Rb_ValidPattern.Size = New System.Drawing.Size(85, 17)
        Me.Rb_ValidPattern.TabIndex = 8
        Me.Rb_ValidPattern.TabStop = True
        Me.Rb_ValidPattern.Text = "Valid Pattern"
        Me.Rb_ValidPattern.UseVisualStyleBackColor = True
        '
        'Rb_InvalidPattern
        '
        Me.Rb_InvalidPattern.AutoSize = True
        Me.Rb_InvalidPattern.Location = New System.Drawing.Point(179, 19)
        Me.Rb_InvalidPattern.Name = "Rb_InvalidPattern"
        Me.Rb_InvalidPattern.Size = New System.Drawing.Size(93, 17)
        Me.Rb_InvalidPattern.TabIndex = 9
        Me.Rb_InvalidPattern.Text = "Invalid Pattern"
        Me.Rb_InvalidPattern.UseVisualStyleBackColor = True
        '
        'Rb_Both
        '
        Me.Rb_Both.AutoSize = True
        Me.Rb_Both.Location = New System.Drawing.Point(290, 19)
        Me.Rb_Both.Name = "Rb_Both"
        Me.Rb_Both.Size = New System.Drawing.Size(47, 17)
        Me.Rb_Both.TabIndex = 10
        Me.Rb_Both.Text = "Both"
        Me.Rb_Both.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'tabDataTopLast
        '
        Me.tabDataTopLast.Controls.Add(Me.LuhnAlgorithm)
        Me.tabDataTopLast.Controls.Add(Me.SelectFlds)
        Me.tabDataTopLast.DisplayStyle = System.Windows.Forms.TabStyle.VisualStudio2013
        '
        '
        '
        Me.tabDataTopLast.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabDataTopLast.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabDataTopLast.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabDataTopLast.DisplayStyleProvider.FocusTrack = False
        Me.tabDataTopLast.DisplayStyleProvider.HotTrack = True
        Me.tabDataTopLast.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabDataTopLast.DisplayStyleProvider.Opacity = 1.0!
        Me.tabDataTopLast.DisplayStyleProvider.Overlap = 16
        Me.tabDataTopLast.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabDataTopLast.DisplayStyleProvider.Radius = 16
        Me.tabDataTopLast.DisplayStyleProvider.ShowTabCloser = False
        Me.tabDataTopLast.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.HotTrack = True
        Me.tabDataTopLast.Location = New System.Drawing.Point(0, 1)
        Me.tabDataTopLast.Name = "tabDataTopLast"
        Me.tabDataTopLast.SelectedIndex = 0
        Me.tabDataTopLast.Size = New System.Drawing.Size(409, 447)
        Me.tabDataTopLast.TabIndex = 8
        '
        'LuhnAlgorithm
        '
        Me.LuhnAlgorithm.AccessibleName = "tabCtrlTopLast"
        Me.LuhnAlgorithm.BackColor = System.Drawing.SystemColors.Control
        Me.LuhnAlgorithm.Controls.Add(Me.GroupBox5)
        Me.LuhnAlgorithm.Controls.Add(Me.GroupBox3)
        Me.LuhnAlgorithm.Controls.Add(Me.GroupBox4)
        Me.LuhnAlgorithm.Controls.Add(Me.GroupBox2)
        Me.LuhnAlgorithm.Controls.Add(Me.GroupBox1)
        Me.LuhnAlgorithm.Controls.Add(Me.Grp_Uniform)
        Me.LuhnAlgorithm.Controls.Add(Me.Grp_Multiple)
        Me.LuhnAlgorithm.Location = New System.Drawing.Point(4, 27)
        Me.LuhnAlgorithm.Name = "LuhnAlgorithm"
        Me.LuhnAlgorithm.Padding = New System.Windows.Forms.Padding(3)
        Me.LuhnAlgorithm.Size = New System.Drawing.Size(401, 416)
        Me.LuhnAlgorithm.TabIndex = 0
        Me.LuhnAlgorithm.Text = "Input"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Rb_Both)
        Me.GroupBox5.Controls.Add(Me.Rb_ValidPattern)
        Me.GroupBox5.Controls.Add(Me.Rb_InvalidPattern)
        Me.GroupBox5.Location = New System.Drawing.Point(19, 365)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(365, 45)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Show"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(9, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "STEP 5:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Rb_MultipleCol)
        Me.GroupBox3.Controls.Add(Me.Rb_SingleCol)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(365, 52)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Column Options"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(9, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "STEP 1:"
        '
        'Rb_MultipleCol
        '
        Me.Rb_MultipleCol.AutoSize = True
        Me.Rb_MultipleCol.Location = New System.Drawing.Point(195, 21)
        Me.Rb_MultipleCol.Name = "Rb_MultipleCol"
        Me.Rb_MultipleCol.Size = New System.Drawing.Size(104, 17)
        Me.Rb_MultipleCol.TabIndex = 1
        Me.Rb_MultipleCol.Text = "Multiple Columns"
        Me.Rb_MultipleCol.UseVisualStyleBackColor = True
        '
        'Rb_SingleCol
        '
        Me.Rb_SingleCol.AutoSize = True
        Me.Rb_SingleCol.Checked = True
        Me.Rb_SingleCol.Location = New System.Drawing.Point(81, 21)
        Me.Rb_SingleCol.Name = "Rb_SingleCol"
        Me.Rb_SingleCol.Size = New System.Drawing.Size(92, 17)
        Me.Rb_SingleCol.TabIndex = 0
        Me.Rb_SingleCol.TabStop = True
        Me.Rb_SingleCol.Text = "Single Column"
        Me.Rb_SingleCol.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Rb_Multiple)
        Me.GroupBox4.Controls.Add(Me.Rb_Uniform)
        Me.GroupBox4.Location = New System.Drawing.Point(19, 70)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(365, 45)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Select Display Option"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(9, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "STEP 2:"
        '
        'Rb_Multiple
        '
        Me.Rb_Multiple.AutoSize = True
        Me.Rb_Multiple.Location = New System.Drawing.Point(195, 19)
        Me.Rb_Multiple.Name = "Rb_Multiple"
        Me.Rb_Multiple.Size = New System.Drawing.Size(102, 17)
        Me.Rb_Multiple.TabIndex = 1
        Me.Rb_Multiple.Text = "Multiple Lengths"
        Me.Rb_Multiple.UseVisualStyleBackColor = True
        '
        'Rb_Uniform
        '
        Me.Rb_Uniform.AutoSize = True
        Me.Rb_Uniform.Checked = True
        Me.Rb_Uniform.Location = New System.Drawing.Point(81, 19)
        Me.Rb_Uniform.Name = "Rb_Uniform"
        Me.Rb_Uniform.Size = New System.Drawing.Size(86, 17)
        Me.Rb_Uniform.TabIndex = 0
        Me.Rb_Uniform.TabStop = True
        Me.Rb_Uniform.Text = "Fixed Length"
        Me.Rb_Uniform.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Chk_Mul_MulSelectAll)
        Me.GroupBox2.Controls.Add(Me.Chlb_Mul_MulColname)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 121)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(365, 239)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Column(s)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(36, 35)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 43
        Me.Label14.Text = "STEP 3:"
        '
        'Chk_Mul_MulSelectAll
        '
        Me.Chk_Mul_MulSelectAll.AutoSize = True
        Me.Chk_Mul_MulSelectAll.Location = New System.Drawing.Point(153, 215)
        Me.Chk_Mul_MulSelectAll.Name = "Chk_Mul_MulSelectAll"
        Me.Chk_Mul_MulSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Mul_MulSelectAll.TabIndex = 14
        Me.Chk_Mul_MulSelectAll.Text = "Select All"
        Me.Chk_Mul_MulSelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_Mul_MulColname
        '
        Me.Chlb_Mul_MulColname.CheckOnClick = True
        Me.Chlb_Mul_MulColname.FormattingEnabled = True
        Me.Chlb_Mul_MulColname.Location = New System.Drawing.Point(153, 35)
        Me.Chlb_Mul_MulColname.Name = "Chlb_Mul_MulColname"
        Me.Chlb_Mul_MulColname.Size = New System.Drawing.Size(179, 169)
        Me.Chlb_Mul_MulColname.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(36, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Select Column Name"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Chk_Mul_Uniform_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Chlb_Mul_UniCol)
        Me.GroupBox1.Controls.Add(Me.Cbo_Mul_NoofDigits)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(365, 239)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Column(s)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(31, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "STEP 3:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(36, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "STEP 4:"
        '
        'Chk_Mul_Uniform_SelectAll
        '
        Me.Chk_Mul_Uniform_SelectAll.AutoSize = True
        Me.Chk_Mul_Uniform_SelectAll.Location = New System.Drawing.Point(148, 218)
        Me.Chk_Mul_Uniform_SelectAll.Name = "Chk_Mul_Uniform_SelectAll"
        Me.Chk_Mul_Uniform_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Mul_Uniform_SelectAll.TabIndex = 11
        Me.Chk_Mul_Uniform_SelectAll.Text = "Select All"
        Me.Chk_Mul_Uniform_SelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_Mul_UniCol
        '
        Me.Chlb_Mul_UniCol.CheckOnClick = True
        Me.Chlb_Mul_UniCol.FormattingEnabled = True
        Me.Chlb_Mul_UniCol.Location = New System.Drawing.Point(148, 74)
        Me.Chlb_Mul_UniCol.Name = "Chlb_Mul_UniCol"
        Me.Chlb_Mul_UniCol.Size = New System.Drawing.Size(184, 139)
        Me.Chlb_Mul_UniCol.TabIndex = 10
        '
        'Cbo_Mul_NoofDigits
        '
        Me.Cbo_Mul_NoofDigits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Mul_NoofDigits.FormattingEnabled = True
        Me.Cbo_Mul_NoofDigits.Items.AddRange(New Object() {"--Please Select No of Digit--", "12", "13", "14", "15", "16", "17", "18", "19"})
        Me.Cbo_Mul_NoofDigits.Location = New System.Drawing.Point(148, 39)
        Me.Cbo_Mul_NoofDigits.Name = "Cbo_Mul_NoofDigits"
        Me.Cbo_Mul_NoofDigits.Size = New System.Drawing.Size(184, 21)
        Me.Cbo_Mul_NoofDigits.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Select No. of Digits"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Select Column Name"
        '
        'SelectFlds
        '
        Me.SelectFlds.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFlds.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.SelectFlds.Controls.Add(Me.Label8)
        Me.SelectFlds.Controls.Add(Me.Lst_SelInputFld)
        Me.SelectFlds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectFlds.Location = New System.Drawing.Point(4, 27)
        Me.SelectFlds.Name = "SelectFlds"
        Me.SelectFlds.Size = New System.Drawing.Size(401, 416)
        Me.SelectFlds.TabIndex = 3
        Me.SelectFlds.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(72, 253)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(10, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(72, 48)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(243, 199)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(4, 445)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(401, 31)
        Me.Grp_ResultOption.TabIndex = 56
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(214, 10)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(100, 10)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(82, 476)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 57
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_LuhnAlgorithm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 500)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.tabDataTopLast)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Help)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_LuhnAlgorithm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Luhn Algorithm"
        Me.Grp_Uniform.ResumeLayout(False)
        Me.Grp_Uniform.PerformLayout()
        Me.Grp_Multiple.ResumeLayout(False)
        Me.Grp_Multiple.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDataTopLast.ResumeLayout(False)
        Me.LuhnAlgorithm.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SelectFlds.ResumeLayout(False)
        Me.SelectFlds.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
