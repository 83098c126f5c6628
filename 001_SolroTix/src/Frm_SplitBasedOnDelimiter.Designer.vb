Partial Class Frm_SplitBasedOnDelimiter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SplitBasedOnDelimiter))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grp_Type = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rb_Same = New System.Windows.Forms.RadioButton()
        Me.rb_Different = New System.Windows.Forms.RadioButton()
        Me.grp_SelectDelimiter = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cb_SelectDelimType = New System.Windows.Forms.ComboBox()
        Me.txt_SecondDelim = New System.Windows.Forms.TextBox()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rb_Columns = New System.Windows.Forms.RadioButton()
        Me.rb_Rows = New System.Windows.Forms.RadioButton()
        Me.grp_FillFromAbove = New System.Windows.Forms.GroupBox()
        Me.chkl_SelectFillFromAboveCols = New System.Windows.Forms.CheckedListBox()
        Me.chk_FillFromAbove = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rb_MultipleColumn = New System.Windows.Forms.RadioButton()
        Me.rb_singleColumn = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_MaxNoOfSplits = New System.Windows.Forms.Label()
        Me.txt_MaxNoOfSplits = New System.Windows.Forms.TextBox()
        Me.rb_Single = New System.Windows.Forms.RadioButton()
        Me.rb_Multiple = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lb_InputValue = New System.Windows.Forms.Label()
        Me.cbo_InputValue = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lb_SplitValue = New System.Windows.Forms.Label()
        Me.grp_SplitValue = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValue = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue = New System.Windows.Forms.TextBox()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grp_Type.SuspendLayout()
        Me.grp_SelectDelimiter.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grp_FillFromAbove.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grp_SplitValue.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.grp_Type, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Tab_BottomRow, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.grp_FillFromAbove, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox5, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 127.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(437, 520)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'grp_Type
        '
        Me.grp_Type.Controls.Add(Me.Label5)
        Me.grp_Type.Controls.Add(Me.rb_Same)
        Me.grp_Type.Controls.Add(Me.rb_Different)
        Me.grp_Type.Controls.Add(Me.grp_SelectDelimiter)
        Me.grp_Type.Location = New System.Drawing.Point(3, 155)
        Me.grp_Type.Name = "grp_Type"
        Me.grp_Type.Size = New System.Drawing.Size(431, 70)
        Me.grp_Type.TabIndex = 18
        Me.grp_Type.TabStop = False
        Me.grp_Type.Text = "Delimiter (Nos.) :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(9, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "STEP 4:"
        '
        'rb_Same
        '
        Me.rb_Same.AutoSize = True
        Me.rb_Same.Checked = True
        Me.rb_Same.Location = New System.Drawing.Point(122, 14)
        Me.rb_Same.Name = "rb_Same"
        Me.rb_Same.Size = New System.Drawing.Size(45, 17)
        Me.rb_Same.TabIndex = 8
        Me.rb_Same.TabStop = True
        Me.rb_Same.Text = "One"
        Me.rb_Same.UseVisualStyleBackColor = True
        '
        'rb_Different
        '
        Me.rb_Different.AutoSize = True
        Me.rb_Different.Location = New System.Drawing.Point(252, 14)
        Me.rb_Different.Name = "rb_Different"
        Me.rb_Different.Size = New System.Drawing.Size(46, 17)
        Me.rb_Different.TabIndex = 9
        Me.rb_Different.Text = "Two"
        Me.rb_Different.UseVisualStyleBackColor = True
        '
        'grp_SelectDelimiter
        '
        Me.grp_SelectDelimiter.Controls.Add(Me.Label1)
        Me.grp_SelectDelimiter.Controls.Add(Me.cb_SelectDelimType)
        Me.grp_SelectDelimiter.Controls.Add(Me.txt_SecondDelim)
        Me.grp_SelectDelimiter.Location = New System.Drawing.Point(56, 30)
        Me.grp_SelectDelimiter.Name = "grp_SelectDelimiter"
        Me.grp_SelectDelimiter.Size = New System.Drawing.Size(323, 37)
        Me.grp_SelectDelimiter.TabIndex = 7
        Me.grp_SelectDelimiter.TabStop = False
        Me.grp_SelectDelimiter.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Add Delimiter :"
        '
        'cb_SelectDelimType
        '
        Me.cb_SelectDelimType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cb_SelectDelimType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SelectDelimType.FormattingEnabled = True
        Me.cb_SelectDelimType.Items.AddRange(New Object() {"Semi colon(;)", "Comma(,)", "Space", "Back Slash(\)", "@", "Others"})
        Me.cb_SelectDelimType.Location = New System.Drawing.Point(98, 10)
        Me.cb_SelectDelimType.Name = "cb_SelectDelimType"
        Me.cb_SelectDelimType.Size = New System.Drawing.Size(138, 21)
        Me.cb_SelectDelimType.TabIndex = 16
        '
        'txt_SecondDelim
        '
        Me.txt_SecondDelim.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txt_SecondDelim.Location = New System.Drawing.Point(243, 10)
        Me.txt_SecondDelim.Name = "txt_SecondDelim"
        Me.txt_SecondDelim.Size = New System.Drawing.Size(68, 20)
        Me.txt_SecondDelim.TabIndex = 3
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 174.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Help, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_OK, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Location = New System.Drawing.Point(3, 486)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(431, 33)
        Me.Tab_BottomRow.TabIndex = 13
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 27)
        Me.btn_Help.TabIndex = 4
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_OK.Location = New System.Drawing.Point(273, 3)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(74, 27)
        Me.btn_OK.TabIndex = 2
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(353, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 27)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.rb_Columns)
        Me.GroupBox1.Controls.Add(Me.rb_Rows)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 307)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(431, 43)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Add Result As:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(9, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "STEP 6:"
        '
        'rb_Columns
        '
        Me.rb_Columns.AutoSize = True
        Me.rb_Columns.Checked = True
        Me.rb_Columns.Location = New System.Drawing.Point(122, 18)
        Me.rb_Columns.Name = "rb_Columns"
        Me.rb_Columns.Size = New System.Drawing.Size(65, 17)
        Me.rb_Columns.TabIndex = 1
        Me.rb_Columns.TabStop = True
        Me.rb_Columns.Text = "Columns"
        Me.rb_Columns.UseVisualStyleBackColor = True
        '
        'rb_Rows
        '
        Me.rb_Rows.AutoSize = True
        Me.rb_Rows.Location = New System.Drawing.Point(252, 18)
        Me.rb_Rows.Name = "rb_Rows"
        Me.rb_Rows.Size = New System.Drawing.Size(52, 17)
        Me.rb_Rows.TabIndex = 0
        Me.rb_Rows.Text = "Rows"
        Me.rb_Rows.UseVisualStyleBackColor = True
        '
        'grp_FillFromAbove
        '
        Me.grp_FillFromAbove.Controls.Add(Me.chkl_SelectFillFromAboveCols)
        Me.grp_FillFromAbove.Controls.Add(Me.chk_FillFromAbove)
        Me.grp_FillFromAbove.Location = New System.Drawing.Point(3, 359)
        Me.grp_FillFromAbove.Name = "grp_FillFromAbove"
        Me.grp_FillFromAbove.Size = New System.Drawing.Size(431, 121)
        Me.grp_FillFromAbove.TabIndex = 20
        Me.grp_FillFromAbove.TabStop = False
        Me.grp_FillFromAbove.Text = "Fill From Above :"
        '
        'chkl_SelectFillFromAboveCols
        '
        Me.chkl_SelectFillFromAboveCols.CheckOnClick = True
        Me.chkl_SelectFillFromAboveCols.FormattingEnabled = True
        Me.chkl_SelectFillFromAboveCols.Location = New System.Drawing.Point(104, 17)
        Me.chkl_SelectFillFromAboveCols.Name = "chkl_SelectFillFromAboveCols"
        Me.chkl_SelectFillFromAboveCols.Size = New System.Drawing.Size(207, 94)
        Me.chkl_SelectFillFromAboveCols.TabIndex = 18
        '
        'chk_FillFromAbove
        '
        Me.chk_FillFromAbove.AutoSize = True
        Me.chk_FillFromAbove.Location = New System.Drawing.Point(322, 53)
        Me.chk_FillFromAbove.Name = "chk_FillFromAbove"
        Me.chk_FillFromAbove.Size = New System.Drawing.Size(73, 17)
        Me.chk_FillFromAbove.TabIndex = 17
        Me.chk_FillFromAbove.Text = "Select All "
        Me.chk_FillFromAbove.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.rb_MultipleColumn)
        Me.GroupBox2.Controls.Add(Me.rb_singleColumn)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(431, 42)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select No. of Column(s) :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(9, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 1:"
        '
        'rb_MultipleColumn
        '
        Me.rb_MultipleColumn.AutoSize = True
        Me.rb_MultipleColumn.Location = New System.Drawing.Point(252, 19)
        Me.rb_MultipleColumn.Name = "rb_MultipleColumn"
        Me.rb_MultipleColumn.Size = New System.Drawing.Size(61, 17)
        Me.rb_MultipleColumn.TabIndex = 1
        Me.rb_MultipleColumn.Text = "Multiple"
        Me.rb_MultipleColumn.UseVisualStyleBackColor = True
        '
        'rb_singleColumn
        '
        Me.rb_singleColumn.AutoSize = True
        Me.rb_singleColumn.Checked = True
        Me.rb_singleColumn.Location = New System.Drawing.Point(122, 19)
        Me.rb_singleColumn.Name = "rb_singleColumn"
        Me.rb_singleColumn.Size = New System.Drawing.Size(54, 17)
        Me.rb_singleColumn.TabIndex = 0
        Me.rb_singleColumn.TabStop = True
        Me.rb_singleColumn.Text = "Single"
        Me.rb_singleColumn.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox3.Controls.Add(Me.lbl_MaxNoOfSplits)
        Me.GroupBox3.Controls.Add(Me.txt_MaxNoOfSplits)
        Me.GroupBox3.Controls.Add(Me.rb_Single)
        Me.GroupBox3.Controls.Add(Me.rb_Multiple)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 231)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(431, 70)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "No of Splits :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(9, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "STEP 5:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(219, 43)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Size = New System.Drawing.Size(73, 20)
        Me.NumericUpDown1.TabIndex = 6
        Me.NumericUpDown1.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lbl_MaxNoOfSplits
        '
        Me.lbl_MaxNoOfSplits.AutoSize = True
        Me.lbl_MaxNoOfSplits.Location = New System.Drawing.Point(120, 46)
        Me.lbl_MaxNoOfSplits.Name = "lbl_MaxNoOfSplits"
        Me.lbl_MaxNoOfSplits.Size = New System.Drawing.Size(93, 13)
        Me.lbl_MaxNoOfSplits.TabIndex = 3
        Me.lbl_MaxNoOfSplits.Text = "Max No. of Splits :"
        '
        'txt_MaxNoOfSplits
        '
        Me.txt_MaxNoOfSplits.Location = New System.Drawing.Point(295, 44)
        Me.txt_MaxNoOfSplits.Name = "txt_MaxNoOfSplits"
        Me.txt_MaxNoOfSplits.Size = New System.Drawing.Size(44, 20)
        Me.txt_MaxNoOfSplits.TabIndex = 2
        Me.txt_MaxNoOfSplits.Visible = False
        '
        'rb_Single
        '
        Me.rb_Single.AutoSize = True
        Me.rb_Single.Location = New System.Drawing.Point(252, 19)
        Me.rb_Single.Name = "rb_Single"
        Me.rb_Single.Size = New System.Drawing.Size(60, 17)
        Me.rb_Single.TabIndex = 0
        Me.rb_Single.Text = "Manual"
        Me.rb_Single.UseVisualStyleBackColor = True
        '
        'rb_Multiple
        '
        Me.rb_Multiple.AutoSize = True
        Me.rb_Multiple.Checked = True
        Me.rb_Multiple.Location = New System.Drawing.Point(122, 19)
        Me.rb_Multiple.Name = "rb_Multiple"
        Me.rb_Multiple.Size = New System.Drawing.Size(47, 17)
        Me.rb_Multiple.TabIndex = 1
        Me.rb_Multiple.TabStop = True
        Me.rb_Multiple.Text = "Auto"
        Me.rb_Multiple.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.lb_InputValue)
        Me.GroupBox4.Controls.Add(Me.cbo_InputValue)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 52)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(431, 35)
        Me.GroupBox4.TabIndex = 22
        Me.GroupBox4.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(9, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "STEP 2:"
        '
        'lb_InputValue
        '
        Me.lb_InputValue.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lb_InputValue.AutoSize = True
        Me.lb_InputValue.Location = New System.Drawing.Point(67, 13)
        Me.lb_InputValue.Name = "lb_InputValue"
        Me.lb_InputValue.Size = New System.Drawing.Size(81, 13)
        Me.lb_InputValue.TabIndex = 0
        Me.lb_InputValue.Text = "Select Column :"
        '
        'cbo_InputValue
        '
        Me.cbo_InputValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_InputValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_InputValue.FormattingEnabled = True
        Me.cbo_InputValue.Location = New System.Drawing.Point(191, 10)
        Me.cbo_InputValue.Name = "cbo_InputValue"
        Me.cbo_InputValue.Size = New System.Drawing.Size(219, 21)
        Me.cbo_InputValue.TabIndex = 5
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.lb_SplitValue)
        Me.GroupBox5.Controls.Add(Me.grp_SplitValue)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 93)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(431, 56)
        Me.GroupBox5.TabIndex = 23
        Me.GroupBox5.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(9, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "STEP 3:"
        '
        'lb_SplitValue
        '
        Me.lb_SplitValue.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lb_SplitValue.AutoSize = True
        Me.lb_SplitValue.Location = New System.Drawing.Point(67, 22)
        Me.lb_SplitValue.Name = "lb_SplitValue"
        Me.lb_SplitValue.Size = New System.Drawing.Size(86, 13)
        Me.lb_SplitValue.TabIndex = 1
        Me.lb_SplitValue.Text = "Select Delimiter :"
        '
        'grp_SplitValue
        '
        Me.grp_SplitValue.Controls.Add(Me.cbo_SplitValue)
        Me.grp_SplitValue.Controls.Add(Me.tb_SplitValue)
        Me.grp_SplitValue.Location = New System.Drawing.Point(191, 13)
        Me.grp_SplitValue.Name = "grp_SplitValue"
        Me.grp_SplitValue.Size = New System.Drawing.Size(229, 37)
        Me.grp_SplitValue.TabIndex = 6
        Me.grp_SplitValue.TabStop = False
        '
        'cbo_SplitValue
        '
        Me.cbo_SplitValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValue.FormattingEnabled = True
        Me.cbo_SplitValue.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValue.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValue.Name = "cbo_SplitValue"
        Me.cbo_SplitValue.Size = New System.Drawing.Size(138, 21)
        Me.cbo_SplitValue.TabIndex = 16
        '
        'tb_SplitValue
        '
        Me.tb_SplitValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValue.Location = New System.Drawing.Point(151, 11)
        Me.tb_SplitValue.Name = "tb_SplitValue"
        Me.tb_SplitValue.Size = New System.Drawing.Size(68, 20)
        Me.tb_SplitValue.TabIndex = 3
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 27)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_SplitBasedOnDelimiter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 519)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SplitBasedOnDelimiter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "By Delimiter"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grp_Type.ResumeLayout(False)
        Me.grp_Type.PerformLayout()
        Me.grp_SelectDelimiter.ResumeLayout(False)
        Me.grp_SelectDelimiter.PerformLayout()
        Me.Tab_BottomRow.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grp_FillFromAbove.ResumeLayout(False)
        Me.grp_FillFromAbove.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.grp_SplitValue.ResumeLayout(False)
        Me.grp_SplitValue.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lb_InputValue As System.Windows.Forms.Label
    Friend WithEvents lb_SplitValue As System.Windows.Forms.Label
    Friend WithEvents Tab_BottomRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button


End Class
