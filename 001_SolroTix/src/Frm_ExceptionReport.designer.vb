Partial Class Frm_ExceptionReport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ExceptionReport))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grp_3 = New System.Windows.Forms.GroupBox()
        Me.Lb_Con3_Value2 = New System.Windows.Forms.Label()
        Me.Lb_Con3_Value1 = New System.Windows.Forms.Label()
        Me.tb_Between3 = New System.Windows.Forms.TextBox()
        Me.tb_Con3 = New System.Windows.Forms.TextBox()
        Me.cmb_Con3 = New System.Windows.Forms.ComboBox()
        Me.rbtn_Dates3 = New System.Windows.Forms.RadioButton()
        Me.rbtn_Column3 = New System.Windows.Forms.RadioButton()
        Me.rbtn_Value3 = New System.Windows.Forms.RadioButton()
        Me.cmb_Action3 = New System.Windows.Forms.ComboBox()
        Me.cmb_column3 = New System.Windows.Forms.ComboBox()
        Me.lb_Action3 = New System.Windows.Forms.Label()
        Me.b_column3 = New System.Windows.Forms.Label()
        Me.grp_1 = New System.Windows.Forms.GroupBox()
        Me.Lb_Con1Value2 = New System.Windows.Forms.Label()
        Me.Lb_Con1Value1 = New System.Windows.Forms.Label()
        Me.tb_Between1 = New System.Windows.Forms.TextBox()
        Me.rbtn_Dates1 = New System.Windows.Forms.RadioButton()
        Me.rbtn_Column1 = New System.Windows.Forms.RadioButton()
        Me.rbtn_Value1 = New System.Windows.Forms.RadioButton()
        Me.cmb_Action1 = New System.Windows.Forms.ComboBox()
        Me.cmb_column1 = New System.Windows.Forms.ComboBox()
        Me.lb_Action1 = New System.Windows.Forms.Label()
        Me.lb_column1 = New System.Windows.Forms.Label()
        Me.tb_Con1 = New System.Windows.Forms.TextBox()
        Me.cmb_Con1 = New System.Windows.Forms.ComboBox()
        Me.tab_1 = New System.Windows.Forms.TableLayoutPanel()
        Me.rbtn_or1 = New System.Windows.Forms.RadioButton()
        Me.rbtn_and1 = New System.Windows.Forms.RadioButton()
        Me.rbtn_DSecond1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grp_2 = New System.Windows.Forms.GroupBox()
        Me.Lb_Con2_Value2 = New System.Windows.Forms.Label()
        Me.Lb_Con2_Value1 = New System.Windows.Forms.Label()
        Me.tb_Between2 = New System.Windows.Forms.TextBox()
        Me.tb_Con2 = New System.Windows.Forms.TextBox()
        Me.cmb_Con2 = New System.Windows.Forms.ComboBox()
        Me.rbtn_Dates2 = New System.Windows.Forms.RadioButton()
        Me.rbtn_Column2 = New System.Windows.Forms.RadioButton()
        Me.rbtn_Value2 = New System.Windows.Forms.RadioButton()
        Me.cmb_Action2 = New System.Windows.Forms.ComboBox()
        Me.cmb_column2 = New System.Windows.Forms.ComboBox()
        Me.lb_Action2 = New System.Windows.Forms.Label()
        Me.b_column2 = New System.Windows.Forms.Label()
        Me.Tab_2 = New System.Windows.Forms.TableLayoutPanel()
        Me.rbtn_DSecond2 = New System.Windows.Forms.RadioButton()
        Me.rbtn_or2 = New System.Windows.Forms.RadioButton()
        Me.rbtn_and2 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_3DReports = New System.Windows.Forms.CheckBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grp_3.SuspendLayout()
        Me.grp_1.SuspendLayout()
        Me.tab_1.SuspendLayout()
        Me.grp_2.SuspendLayout()
        Me.Tab_2.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.grp_3, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.grp_1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tab_1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.grp_2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Tab_2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Tab_BottomRow, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.38461!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 84.61539!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 138.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 132.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(691, 578)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'grp_3
        '
        Me.grp_3.Controls.Add(Me.Lb_Con3_Value2)
        Me.grp_3.Controls.Add(Me.Lb_Con3_Value1)
        Me.grp_3.Controls.Add(Me.tb_Between3)
        Me.grp_3.Controls.Add(Me.tb_Con3)
        Me.grp_3.Controls.Add(Me.cmb_Con3)
        Me.grp_3.Controls.Add(Me.rbtn_Dates3)
        Me.grp_3.Controls.Add(Me.rbtn_Column3)
        Me.grp_3.Controls.Add(Me.rbtn_Value3)
        Me.grp_3.Controls.Add(Me.cmb_Action3)
        Me.grp_3.Controls.Add(Me.cmb_column3)
        Me.grp_3.Controls.Add(Me.lb_Action3)
        Me.grp_3.Controls.Add(Me.b_column3)
        Me.grp_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_3.Location = New System.Drawing.Point(3, 374)
        Me.grp_3.Name = "grp_3"
        Me.grp_3.Size = New System.Drawing.Size(685, 126)
        Me.grp_3.TabIndex = 13
        Me.grp_3.TabStop = False
        Me.grp_3.Text = "Exception Criteria 3"
        '
        'Lb_Con3_Value2
        '
        Me.Lb_Con3_Value2.AutoSize = True
        Me.Lb_Con3_Value2.Location = New System.Drawing.Point(438, 85)
        Me.Lb_Con3_Value2.Name = "Lb_Con3_Value2"
        Me.Lb_Con3_Value2.Size = New System.Drawing.Size(40, 13)
        Me.Lb_Con3_Value2.TabIndex = 15
        Me.Lb_Con3_Value2.Text = "Value2"
        '
        'Lb_Con3_Value1
        '
        Me.Lb_Con3_Value1.AutoSize = True
        Me.Lb_Con3_Value1.Location = New System.Drawing.Point(438, 39)
        Me.Lb_Con3_Value1.Name = "Lb_Con3_Value1"
        Me.Lb_Con3_Value1.Size = New System.Drawing.Size(40, 13)
        Me.Lb_Con3_Value1.TabIndex = 14
        Me.Lb_Con3_Value1.Text = "Value1"
        '
        'tb_Between3
        '
        Me.tb_Between3.Location = New System.Drawing.Point(441, 101)
        Me.tb_Between3.Name = "tb_Between3"
        Me.tb_Between3.Size = New System.Drawing.Size(177, 20)
        Me.tb_Between3.TabIndex = 11
        '
        'tb_Con3
        '
        Me.tb_Con3.Location = New System.Drawing.Point(441, 58)
        Me.tb_Con3.Name = "tb_Con3"
        Me.tb_Con3.Size = New System.Drawing.Size(177, 20)
        Me.tb_Con3.TabIndex = 8
        '
        'cmb_Con3
        '
        Me.cmb_Con3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Con3.FormattingEnabled = True
        Me.cmb_Con3.Location = New System.Drawing.Point(441, 58)
        Me.cmb_Con3.Name = "cmb_Con3"
        Me.cmb_Con3.Size = New System.Drawing.Size(177, 21)
        Me.cmb_Con3.TabIndex = 7
        '
        'rbtn_Dates3
        '
        Me.rbtn_Dates3.AutoSize = True
        Me.rbtn_Dates3.Location = New System.Drawing.Point(565, 17)
        Me.rbtn_Dates3.Name = "rbtn_Dates3"
        Me.rbtn_Dates3.Size = New System.Drawing.Size(53, 17)
        Me.rbtn_Dates3.TabIndex = 6
        Me.rbtn_Dates3.TabStop = True
        Me.rbtn_Dates3.Text = "Dates"
        Me.rbtn_Dates3.UseVisualStyleBackColor = True
        '
        'rbtn_Column3
        '
        Me.rbtn_Column3.AutoSize = True
        Me.rbtn_Column3.Location = New System.Drawing.Point(499, 17)
        Me.rbtn_Column3.Name = "rbtn_Column3"
        Me.rbtn_Column3.Size = New System.Drawing.Size(60, 17)
        Me.rbtn_Column3.TabIndex = 5
        Me.rbtn_Column3.TabStop = True
        Me.rbtn_Column3.Text = "Column"
        Me.rbtn_Column3.UseVisualStyleBackColor = True
        '
        'rbtn_Value3
        '
        Me.rbtn_Value3.AutoSize = True
        Me.rbtn_Value3.Checked = True
        Me.rbtn_Value3.Location = New System.Drawing.Point(441, 17)
        Me.rbtn_Value3.Name = "rbtn_Value3"
        Me.rbtn_Value3.Size = New System.Drawing.Size(57, 17)
        Me.rbtn_Value3.TabIndex = 4
        Me.rbtn_Value3.TabStop = True
        Me.rbtn_Value3.Text = "Values"
        Me.rbtn_Value3.UseVisualStyleBackColor = True
        '
        'cmb_Action3
        '
        Me.cmb_Action3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Action3.FormattingEnabled = True
        Me.cmb_Action3.Location = New System.Drawing.Point(216, 55)
        Me.cmb_Action3.Name = "cmb_Action3"
        Me.cmb_Action3.Size = New System.Drawing.Size(162, 21)
        Me.cmb_Action3.TabIndex = 3
        '
        'cmb_column3
        '
        Me.cmb_column3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_column3.FormattingEnabled = True
        Me.cmb_column3.Location = New System.Drawing.Point(40, 58)
        Me.cmb_column3.Name = "cmb_column3"
        Me.cmb_column3.Size = New System.Drawing.Size(121, 21)
        Me.cmb_column3.TabIndex = 2
        '
        'lb_Action3
        '
        Me.lb_Action3.AutoSize = True
        Me.lb_Action3.Location = New System.Drawing.Point(231, 16)
        Me.lb_Action3.Name = "lb_Action3"
        Me.lb_Action3.Size = New System.Drawing.Size(54, 13)
        Me.lb_Action3.TabIndex = 1
        Me.lb_Action3.Text = "Condition:"
        '
        'b_column3
        '
        Me.b_column3.AutoSize = True
        Me.b_column3.Location = New System.Drawing.Point(37, 19)
        Me.b_column3.Name = "b_column3"
        Me.b_column3.Size = New System.Drawing.Size(96, 13)
        Me.b_column3.TabIndex = 0
        Me.b_column3.Text = "Select Field Name:"
        '
        'grp_1
        '
        Me.grp_1.Controls.Add(Me.Lb_Con1Value2)
        Me.grp_1.Controls.Add(Me.Lb_Con1Value1)
        Me.grp_1.Controls.Add(Me.tb_Between1)
        Me.grp_1.Controls.Add(Me.rbtn_Dates1)
        Me.grp_1.Controls.Add(Me.rbtn_Column1)
        Me.grp_1.Controls.Add(Me.rbtn_Value1)
        Me.grp_1.Controls.Add(Me.cmb_Action1)
        Me.grp_1.Controls.Add(Me.cmb_column1)
        Me.grp_1.Controls.Add(Me.lb_Action1)
        Me.grp_1.Controls.Add(Me.lb_column1)
        Me.grp_1.Controls.Add(Me.tb_Con1)
        Me.grp_1.Controls.Add(Me.cmb_Con1)
        Me.grp_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_1.Location = New System.Drawing.Point(3, 28)
        Me.grp_1.Name = "grp_1"
        Me.grp_1.Size = New System.Drawing.Size(685, 137)
        Me.grp_1.TabIndex = 6
        Me.grp_1.TabStop = False
        Me.grp_1.Text = "Exception Criteria 1"
        '
        'Lb_Con1Value2
        '
        Me.Lb_Con1Value2.AutoSize = True
        Me.Lb_Con1Value2.Location = New System.Drawing.Point(438, 91)
        Me.Lb_Con1Value2.Name = "Lb_Con1Value2"
        Me.Lb_Con1Value2.Size = New System.Drawing.Size(40, 13)
        Me.Lb_Con1Value2.TabIndex = 11
        Me.Lb_Con1Value2.Text = "Value2"
        '
        'Lb_Con1Value1
        '
        Me.Lb_Con1Value1.AutoSize = True
        Me.Lb_Con1Value1.Location = New System.Drawing.Point(438, 44)
        Me.Lb_Con1Value1.Name = "Lb_Con1Value1"
        Me.Lb_Con1Value1.Size = New System.Drawing.Size(40, 13)
        Me.Lb_Con1Value1.TabIndex = 10
        Me.Lb_Con1Value1.Text = "Value1"
        '
        'tb_Between1
        '
        Me.tb_Between1.Location = New System.Drawing.Point(441, 109)
        Me.tb_Between1.Name = "tb_Between1"
        Me.tb_Between1.Size = New System.Drawing.Size(177, 20)
        Me.tb_Between1.TabIndex = 9
        '
        'rbtn_Dates1
        '
        Me.rbtn_Dates1.AutoSize = True
        Me.rbtn_Dates1.Location = New System.Drawing.Point(565, 17)
        Me.rbtn_Dates1.Name = "rbtn_Dates1"
        Me.rbtn_Dates1.Size = New System.Drawing.Size(53, 17)
        Me.rbtn_Dates1.TabIndex = 6
        Me.rbtn_Dates1.Text = "Dates"
        Me.rbtn_Dates1.UseVisualStyleBackColor = True
        '
        'rbtn_Column1
        '
        Me.rbtn_Column1.AutoSize = True
        Me.rbtn_Column1.Location = New System.Drawing.Point(499, 17)
        Me.rbtn_Column1.Name = "rbtn_Column1"
        Me.rbtn_Column1.Size = New System.Drawing.Size(60, 17)
        Me.rbtn_Column1.TabIndex = 5
        Me.rbtn_Column1.Text = "Column"
        Me.rbtn_Column1.UseVisualStyleBackColor = True
        '
        'rbtn_Value1
        '
        Me.rbtn_Value1.AutoSize = True
        Me.rbtn_Value1.Checked = True
        Me.rbtn_Value1.Location = New System.Drawing.Point(441, 17)
        Me.rbtn_Value1.Name = "rbtn_Value1"
        Me.rbtn_Value1.Size = New System.Drawing.Size(57, 17)
        Me.rbtn_Value1.TabIndex = 4
        Me.rbtn_Value1.TabStop = True
        Me.rbtn_Value1.Text = "Values"
        Me.rbtn_Value1.UseVisualStyleBackColor = True
        '
        'cmb_Action1
        '
        Me.cmb_Action1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Action1.FormattingEnabled = True
        Me.cmb_Action1.Location = New System.Drawing.Point(216, 62)
        Me.cmb_Action1.Name = "cmb_Action1"
        Me.cmb_Action1.Size = New System.Drawing.Size(162, 21)
        Me.cmb_Action1.TabIndex = 3
        '
        'cmb_column1
        '
        Me.cmb_column1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_column1.FormattingEnabled = True
        Me.cmb_column1.Location = New System.Drawing.Point(40, 62)
        Me.cmb_column1.Name = "cmb_column1"
        Me.cmb_column1.Size = New System.Drawing.Size(121, 21)
        Me.cmb_column1.TabIndex = 2
        '
        'lb_Action1
        '
        Me.lb_Action1.AutoSize = True
        Me.lb_Action1.Location = New System.Drawing.Point(231, 21)
        Me.lb_Action1.Name = "lb_Action1"
        Me.lb_Action1.Size = New System.Drawing.Size(54, 13)
        Me.lb_Action1.TabIndex = 1
        Me.lb_Action1.Text = "Condition:"
        '
        'lb_column1
        '
        Me.lb_column1.AutoSize = True
        Me.lb_column1.Location = New System.Drawing.Point(37, 21)
        Me.lb_column1.Name = "lb_column1"
        Me.lb_column1.Size = New System.Drawing.Size(96, 13)
        Me.lb_column1.TabIndex = 0
        Me.lb_column1.Text = "Select Field Name:"
        '
        'tb_Con1
        '
        Me.tb_Con1.Location = New System.Drawing.Point(441, 61)
        Me.tb_Con1.Name = "tb_Con1"
        Me.tb_Con1.Size = New System.Drawing.Size(177, 20)
        Me.tb_Con1.TabIndex = 8
        '
        'cmb_Con1
        '
        Me.cmb_Con1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Con1.FormattingEnabled = True
        Me.cmb_Con1.Location = New System.Drawing.Point(441, 61)
        Me.cmb_Con1.Name = "cmb_Con1"
        Me.cmb_Con1.Size = New System.Drawing.Size(177, 21)
        Me.cmb_Con1.TabIndex = 7
        '
        'tab_1
        '
        Me.tab_1.ColumnCount = 5
        Me.tab_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.5283!))
        Me.tab_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.4717!))
        Me.tab_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.tab_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 176.0!))
        Me.tab_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 372.0!))
        Me.tab_1.Controls.Add(Me.rbtn_or1, 2, 0)
        Me.tab_1.Controls.Add(Me.rbtn_and1, 1, 0)
        Me.tab_1.Controls.Add(Me.rbtn_DSecond1, 3, 0)
        Me.tab_1.Controls.Add(Me.Label1, 4, 0)
        Me.tab_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tab_1.Location = New System.Drawing.Point(3, 171)
        Me.tab_1.Name = "tab_1"
        Me.tab_1.RowCount = 1
        Me.tab_1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tab_1.Size = New System.Drawing.Size(685, 26)
        Me.tab_1.TabIndex = 9
        '
        'rbtn_or1
        '
        Me.rbtn_or1.AutoSize = True
        Me.rbtn_or1.Location = New System.Drawing.Point(92, 3)
        Me.rbtn_or1.Name = "rbtn_or1"
        Me.rbtn_or1.Size = New System.Drawing.Size(41, 17)
        Me.rbtn_or1.TabIndex = 1
        Me.rbtn_or1.Text = "OR"
        Me.rbtn_or1.UseVisualStyleBackColor = True
        '
        'rbtn_and1
        '
        Me.rbtn_and1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtn_and1.AutoSize = True
        Me.rbtn_and1.Checked = True
        Me.rbtn_and1.Location = New System.Drawing.Point(47, 3)
        Me.rbtn_and1.Name = "rbtn_and1"
        Me.rbtn_and1.Size = New System.Drawing.Size(39, 17)
        Me.rbtn_and1.TabIndex = 0
        Me.rbtn_and1.TabStop = True
        Me.rbtn_and1.Text = "AND"
        Me.rbtn_and1.UseVisualStyleBackColor = True
        '
        'rbtn_DSecond1
        '
        Me.rbtn_DSecond1.AutoSize = True
        Me.rbtn_DSecond1.Location = New System.Drawing.Point(139, 3)
        Me.rbtn_DSecond1.Name = "rbtn_DSecond1"
        Me.rbtn_DSecond1.Size = New System.Drawing.Size(151, 17)
        Me.rbtn_DSecond1.TabIndex = 2
        Me.rbtn_DSecond1.Text = "Do Not use second criteria"
        Me.rbtn_DSecond1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(315, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "(CUSTOMIZE)"
        '
        'grp_2
        '
        Me.grp_2.Controls.Add(Me.Lb_Con2_Value2)
        Me.grp_2.Controls.Add(Me.Lb_Con2_Value1)
        Me.grp_2.Controls.Add(Me.tb_Between2)
        Me.grp_2.Controls.Add(Me.tb_Con2)
        Me.grp_2.Controls.Add(Me.cmb_Con2)
        Me.grp_2.Controls.Add(Me.rbtn_Dates2)
        Me.grp_2.Controls.Add(Me.rbtn_Column2)
        Me.grp_2.Controls.Add(Me.rbtn_Value2)
        Me.grp_2.Controls.Add(Me.cmb_Action2)
        Me.grp_2.Controls.Add(Me.cmb_column2)
        Me.grp_2.Controls.Add(Me.lb_Action2)
        Me.grp_2.Controls.Add(Me.b_column2)
        Me.grp_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_2.Location = New System.Drawing.Point(3, 203)
        Me.grp_2.Name = "grp_2"
        Me.grp_2.Size = New System.Drawing.Size(685, 132)
        Me.grp_2.TabIndex = 12
        Me.grp_2.TabStop = False
        Me.grp_2.Text = "Exception Criteria 2"
        '
        'Lb_Con2_Value2
        '
        Me.Lb_Con2_Value2.AutoSize = True
        Me.Lb_Con2_Value2.Location = New System.Drawing.Point(438, 89)
        Me.Lb_Con2_Value2.Name = "Lb_Con2_Value2"
        Me.Lb_Con2_Value2.Size = New System.Drawing.Size(40, 13)
        Me.Lb_Con2_Value2.TabIndex = 13
        Me.Lb_Con2_Value2.Text = "Value2"
        '
        'Lb_Con2_Value1
        '
        Me.Lb_Con2_Value1.AutoSize = True
        Me.Lb_Con2_Value1.Location = New System.Drawing.Point(438, 45)
        Me.Lb_Con2_Value1.Name = "Lb_Con2_Value1"
        Me.Lb_Con2_Value1.Size = New System.Drawing.Size(40, 13)
        Me.Lb_Con2_Value1.TabIndex = 12
        Me.Lb_Con2_Value1.Text = "Value1"
        '
        'tb_Between2
        '
        Me.tb_Between2.Location = New System.Drawing.Point(441, 102)
        Me.tb_Between2.Name = "tb_Between2"
        Me.tb_Between2.Size = New System.Drawing.Size(177, 20)
        Me.tb_Between2.TabIndex = 10
        '
        'tb_Con2
        '
        Me.tb_Con2.Location = New System.Drawing.Point(441, 61)
        Me.tb_Con2.Name = "tb_Con2"
        Me.tb_Con2.Size = New System.Drawing.Size(177, 20)
        Me.tb_Con2.TabIndex = 8
        '
        'cmb_Con2
        '
        Me.cmb_Con2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Con2.FormattingEnabled = True
        Me.cmb_Con2.Location = New System.Drawing.Point(441, 61)
        Me.cmb_Con2.Name = "cmb_Con2"
        Me.cmb_Con2.Size = New System.Drawing.Size(177, 21)
        Me.cmb_Con2.TabIndex = 7
        '
        'rbtn_Dates2
        '
        Me.rbtn_Dates2.AutoSize = True
        Me.rbtn_Dates2.Location = New System.Drawing.Point(565, 17)
        Me.rbtn_Dates2.Name = "rbtn_Dates2"
        Me.rbtn_Dates2.Size = New System.Drawing.Size(53, 17)
        Me.rbtn_Dates2.TabIndex = 6
        Me.rbtn_Dates2.Text = "Dates"
        Me.rbtn_Dates2.UseVisualStyleBackColor = True
        '
        'rbtn_Column2
        '
        Me.rbtn_Column2.AutoSize = True
        Me.rbtn_Column2.Location = New System.Drawing.Point(499, 17)
        Me.rbtn_Column2.Name = "rbtn_Column2"
        Me.rbtn_Column2.Size = New System.Drawing.Size(60, 17)
        Me.rbtn_Column2.TabIndex = 5
        Me.rbtn_Column2.Text = "Column"
        Me.rbtn_Column2.UseVisualStyleBackColor = True
        '
        'rbtn_Value2
        '
        Me.rbtn_Value2.AutoSize = True
        Me.rbtn_Value2.Checked = True
        Me.rbtn_Value2.Location = New System.Drawing.Point(441, 17)
        Me.rbtn_Value2.Name = "rbtn_Value2"
        Me.rbtn_Value2.Size = New System.Drawing.Size(57, 17)
        Me.rbtn_Value2.TabIndex = 4
        Me.rbtn_Value2.TabStop = True
        Me.rbtn_Value2.Text = "Values"
        Me.rbtn_Value2.UseVisualStyleBackColor = True
        '
        'cmb_Action2
        '
        Me.cmb_Action2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Action2.FormattingEnabled = True
        Me.cmb_Action2.Location = New System.Drawing.Point(216, 59)
        Me.cmb_Action2.Name = "cmb_Action2"
        Me.cmb_Action2.Size = New System.Drawing.Size(162, 21)
        Me.cmb_Action2.TabIndex = 3
        '
        'cmb_column2
        '
        Me.cmb_column2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_column2.FormattingEnabled = True
        Me.cmb_column2.Location = New System.Drawing.Point(40, 60)
        Me.cmb_column2.Name = "cmb_column2"
        Me.cmb_column2.Size = New System.Drawing.Size(121, 21)
        Me.cmb_column2.TabIndex = 2
        '
        'lb_Action2
        '
        Me.lb_Action2.AutoSize = True
        Me.lb_Action2.Location = New System.Drawing.Point(231, 19)
        Me.lb_Action2.Name = "lb_Action2"
        Me.lb_Action2.Size = New System.Drawing.Size(54, 13)
        Me.lb_Action2.TabIndex = 1
        Me.lb_Action2.Text = "Condition:"
        '
        'b_column2
        '
        Me.b_column2.AutoSize = True
        Me.b_column2.Location = New System.Drawing.Point(37, 20)
        Me.b_column2.Name = "b_column2"
        Me.b_column2.Size = New System.Drawing.Size(96, 13)
        Me.b_column2.TabIndex = 0
        Me.b_column2.Text = "Select Field Name:"
        '
        'Tab_2
        '
        Me.Tab_2.ColumnCount = 5
        Me.Tab_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.5283!))
        Me.Tab_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.4717!))
        Me.Tab_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.Tab_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 179.0!))
        Me.Tab_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 372.0!))
        Me.Tab_2.Controls.Add(Me.rbtn_DSecond2, 3, 0)
        Me.Tab_2.Controls.Add(Me.rbtn_or2, 2, 0)
        Me.Tab_2.Controls.Add(Me.rbtn_and2, 1, 0)
        Me.Tab_2.Controls.Add(Me.Label2, 4, 0)
        Me.Tab_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_2.Location = New System.Drawing.Point(3, 341)
        Me.Tab_2.Name = "Tab_2"
        Me.Tab_2.RowCount = 1
        Me.Tab_2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_2.Size = New System.Drawing.Size(685, 27)
        Me.Tab_2.TabIndex = 14
        '
        'rbtn_DSecond2
        '
        Me.rbtn_DSecond2.AutoSize = True
        Me.rbtn_DSecond2.Location = New System.Drawing.Point(136, 3)
        Me.rbtn_DSecond2.Name = "rbtn_DSecond2"
        Me.rbtn_DSecond2.Size = New System.Drawing.Size(136, 17)
        Me.rbtn_DSecond2.TabIndex = 2
        Me.rbtn_DSecond2.Text = "Do Not use third criteria"
        Me.rbtn_DSecond2.UseVisualStyleBackColor = True
        '
        'rbtn_or2
        '
        Me.rbtn_or2.AutoSize = True
        Me.rbtn_or2.Location = New System.Drawing.Point(88, 3)
        Me.rbtn_or2.Name = "rbtn_or2"
        Me.rbtn_or2.Size = New System.Drawing.Size(41, 17)
        Me.rbtn_or2.TabIndex = 1
        Me.rbtn_or2.Text = "OR"
        Me.rbtn_or2.UseVisualStyleBackColor = True
        '
        'rbtn_and2
        '
        Me.rbtn_and2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtn_and2.AutoSize = True
        Me.rbtn_and2.Checked = True
        Me.rbtn_and2.Location = New System.Drawing.Point(45, 3)
        Me.rbtn_and2.Name = "rbtn_and2"
        Me.rbtn_and2.Size = New System.Drawing.Size(37, 17)
        Me.rbtn_and2.TabIndex = 0
        Me.rbtn_and2.TabStop = True
        Me.rbtn_and2.Text = "AND"
        Me.rbtn_and2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(315, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "(CUSTOMIZE)"
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 4
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Ok, 2, 0)
        Me.Tab_BottomRow.Controls.Add(Me.Btn_Help, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 3, 0)
        Me.Tab_BottomRow.Location = New System.Drawing.Point(3, 542)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(685, 31)
        Me.Tab_BottomRow.TabIndex = 5
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(92, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Ok.Location = New System.Drawing.Point(510, 3)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(84, 25)
        Me.btn_Ok.TabIndex = 2
        Me.btn_Ok.Text = "OK"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(83, 25)
        Me.Btn_Help.TabIndex = 4
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(600, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(82, 25)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_3DReports)
        Me.GroupBox1.Controls.Add(Me.Rb_ExcelSheet)
        Me.GroupBox1.Controls.Add(Me.Rb_ResultForm)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 506)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(685, 30)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Results In"
        '
        'Chk_3DReports
        '
        Me.Chk_3DReports.AutoSize = True
        Me.Chk_3DReports.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_3DReports.Location = New System.Drawing.Point(453, 9)
        Me.Chk_3DReports.Name = "Chk_3DReports"
        Me.Chk_3DReports.Size = New System.Drawing.Size(80, 17)
        Me.Chk_3DReports.TabIndex = 79
        Me.Chk_3DReports.Text = "3D Reports"
        Me.Chk_3DReports.UseVisualStyleBackColor = True
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(304, 9)
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(82, 17)
        Me.Rb_ExcelSheet.TabIndex = 2
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.AutoSize = True
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ResultForm.Location = New System.Drawing.Point(162, 10)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 1
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_ExceptionReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(691, 573)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ExceptionReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exceptions"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grp_3.ResumeLayout(False)
        Me.grp_3.PerformLayout()
        Me.grp_1.ResumeLayout(False)
        Me.grp_1.PerformLayout()
        Me.tab_1.ResumeLayout(False)
        Me.tab_1.PerformLayout()
        Me.grp_2.ResumeLayout(False)
        Me.grp_2.PerformLayout()
        Me.Tab_2.ResumeLayout(False)
        Me.Tab_2.PerformLayout()
        Me.Tab_BottomRow.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
