Partial Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Data_Aggregation1))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Chk_ListofWorkSheet2 = New System.Windows.Forms.CheckedListBox()
        Me.Btn_FullUp2 = New System.Windows.Forms.Button()
        Me.Btn_FullDown2 = New System.Windows.Forms.Button()
        Me.Btn_Up2 = New System.Windows.Forms.Button()
        Me.Btn_Down2 = New System.Windows.Forms.Button()
        Me.Chk_SelectAll2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Rb_Rowwise = New System.Windows.Forms.RadioButton()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Rb_Colwise = New System.Windows.Forms.RadioButton()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Rb_SingleColumn = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Rb_MultipleColName = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectColName = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Cbo_ColName = New System.Windows.Forms.ComboBox()
        Me.Chk_SelectMultipleColName = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Cbo_Sec_Workbook2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Btn_ColName_Clear = New System.Windows.Forms.Button()
        Me.Btn_Sec_FullUp2 = New System.Windows.Forms.Button()
        Me.Btn_Sec_FullDown2 = New System.Windows.Forms.Button()
        Me.Btn_Sec_Up2 = New System.Windows.Forms.Button()
        Me.Btn_Sec_Down2 = New System.Windows.Forms.Button()
        Me.Chk_Sec_SelectAll2 = New System.Windows.Forms.CheckBox()
        Me.Chk_Sec_ListofWorkSheet2 = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Rb_Aggregate2Workbooks2 = New System.Windows.Forms.RadioButton()
        Me.Rb_MultipleWorkBook2 = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleWorkBook2 = New System.Windows.Forms.RadioButton()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Chk_Transpose2 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Chk_ListofWorkSheet1 = New System.Windows.Forms.CheckedListBox()
        Me.Btn_FullDown1 = New System.Windows.Forms.Button()
        Me.Btn_FullUp1 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Btn_Up1 = New System.Windows.Forms.Button()
        Me.Btn_Down1 = New System.Windows.Forms.Button()
        Me.Chk_SelectAll1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Rb_Column = New System.Windows.Forms.RadioButton()
        Me.Rb_Row = New System.Windows.Forms.RadioButton()
        Me.Rb_Cells = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Txt_CellContent = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Cbo_Sec_Workbook1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Btn_CellCon_Clear = New System.Windows.Forms.Button()
        Me.Btn_Sec_FullDown1 = New System.Windows.Forms.Button()
        Me.Btn_Sec_FullUp1 = New System.Windows.Forms.Button()
        Me.Btn_Sec_Up1 = New System.Windows.Forms.Button()
        Me.Btn_Sec_Down1 = New System.Windows.Forms.Button()
        Me.Chk_Sec_SelectAll1 = New System.Windows.Forms.CheckBox()
        Me.Chk_Sec_ListofWorkSheet1 = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Rb_Aggregate2Workbooks1 = New System.Windows.Forms.RadioButton()
        Me.Rb_MultipleWorkBook1 = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleWorkBook1 = New System.Windows.Forms.RadioButton()
        Me.Chk_Transpose1 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grpBy = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyAccumulateDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Chk_ListofWorkSheet = New System.Windows.Forms.CheckedListBox()
        Me.Btn_FullDown = New System.Windows.Forms.Button()
        Me.Btn_FullUp = New System.Windows.Forms.Button()
        Me.Btn_Up = New System.Windows.Forms.Button()
        Me.Btn_Down = New System.Windows.Forms.Button()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Cbo_Sec_Workbook = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Btn_CellRef_Clear = New System.Windows.Forms.Button()
        Me.Btn_Sec_FullDown = New System.Windows.Forms.Button()
        Me.Btn_Sec_FullUp = New System.Windows.Forms.Button()
        Me.Btn_Sec_Up = New System.Windows.Forms.Button()
        Me.Btn_Sec_Down = New System.Windows.Forms.Button()
        Me.Chk_Sec_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_Sec_ListofWorkSheet = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Rb_Aggregate2Workbooks = New System.Windows.Forms.RadioButton()
        Me.Rb_MultipleWorkBook = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleWorkBook = New System.Windows.Forms.RadioButton()
        Me.Chk_Transpose = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_RangeTo = New System.Windows.Forms.TextBox()
        Me.Txt_RangeFrom = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.Grp_SelectColName.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.grpBy.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdOK, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 481)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(563, 42)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(486, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(74, 36)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp.Location = New System.Drawing.Point(3, 3)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(74, 36)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(406, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(74, 36)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlClassifyConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.Label23)
        Me.ConditionRange.Controls.Add(Me.Label21)
        Me.ConditionRange.Controls.Add(Me.GroupBox16)
        Me.ConditionRange.Controls.Add(Me.GroupBox8)
        Me.ConditionRange.Controls.Add(Me.GroupBox13)
        Me.ConditionRange.Controls.Add(Me.Grp_SelectColName)
        Me.ConditionRange.Controls.Add(Me.Chk_SelectMultipleColName)
        Me.ConditionRange.Controls.Add(Me.GroupBox9)
        Me.ConditionRange.Controls.Add(Me.GroupBox10)
        Me.ConditionRange.Controls.Add(Me.GroupBox11)
        Me.ConditionRange.Controls.Add(Me.Chk_Transpose2)
        Me.ConditionRange.Controls.Add(Me.Label7)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(555, 441)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Column Name"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(327, 144)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 13)
        Me.Label23.TabIndex = 81
        Me.Label23.Text = "STEP 7:"
        Me.Label23.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(327, 63)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(47, 13)
        Me.Label21.TabIndex = 80
        Me.Label21.Text = "STEP 6:"
        Me.Label21.Visible = False
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label18)
        Me.GroupBox16.Controls.Add(Me.Chk_ListofWorkSheet2)
        Me.GroupBox16.Controls.Add(Me.Btn_FullUp2)
        Me.GroupBox16.Controls.Add(Me.Btn_FullDown2)
        Me.GroupBox16.Controls.Add(Me.Btn_Up2)
        Me.GroupBox16.Controls.Add(Me.Btn_Down2)
        Me.GroupBox16.Controls.Add(Me.Chk_SelectAll2)
        Me.GroupBox16.Location = New System.Drawing.Point(21, 66)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(299, 198)
        Me.GroupBox16.TabIndex = 74
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Select Worksheets :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(6, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 76
        Me.Label18.Text = "STEP 2:"
        '
        'Chk_ListofWorkSheet2
        '
        Me.Chk_ListofWorkSheet2.CheckOnClick = True
        Me.Chk_ListofWorkSheet2.FormattingEnabled = True
        Me.Chk_ListofWorkSheet2.Location = New System.Drawing.Point(65, 19)
        Me.Chk_ListofWorkSheet2.Name = "Chk_ListofWorkSheet2"
        Me.Chk_ListofWorkSheet2.Size = New System.Drawing.Size(192, 154)
        Me.Chk_ListofWorkSheet2.TabIndex = 56
        '
        'Btn_FullUp2
        '
        Me.Btn_FullUp2.FlatAppearance.BorderSize = 0
        Me.Btn_FullUp2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullUp2.Image = My.Resources.Resources.FullUp
        Me.Btn_FullUp2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullUp2.Location = New System.Drawing.Point(263, 19)
        Me.Btn_FullUp2.Name = "Btn_FullUp2"
        Me.Btn_FullUp2.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullUp2.TabIndex = 71
        Me.Btn_FullUp2.UseVisualStyleBackColor = True
        '
        'Btn_FullDown2
        '
        Me.Btn_FullDown2.FlatAppearance.BorderSize = 0
        Me.Btn_FullDown2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullDown2.Image = My.Resources.Resources.FullDown
        Me.Btn_FullDown2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullDown2.Location = New System.Drawing.Point(263, 146)
        Me.Btn_FullDown2.Name = "Btn_FullDown2"
        Me.Btn_FullDown2.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullDown2.TabIndex = 72
        Me.Btn_FullDown2.UseVisualStyleBackColor = True
        '
        'Btn_Up2
        '
        Me.Btn_Up2.FlatAppearance.BorderSize = 0
        Me.Btn_Up2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Up2.Image = My.Resources.Resources.arrow_top
        Me.Btn_Up2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Up2.Location = New System.Drawing.Point(263, 59)
        Me.Btn_Up2.Name = "Btn_Up2"
        Me.Btn_Up2.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Up2.TabIndex = 69
        Me.Btn_Up2.UseVisualStyleBackColor = True
        '
        'Btn_Down2
        '
        Me.Btn_Down2.FlatAppearance.BorderSize = 0
        Me.Btn_Down2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Down2.Image = My.Resources.Resources.arrow_down
        Me.Btn_Down2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Down2.Location = New System.Drawing.Point(263, 102)
        Me.Btn_Down2.Name = "Btn_Down2"
        Me.Btn_Down2.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Down2.TabIndex = 70
        Me.Btn_Down2.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll2
        '
        Me.Chk_SelectAll2.AutoSize = True
        Me.Chk_SelectAll2.Location = New System.Drawing.Point(65, 177)
        Me.Chk_SelectAll2.Name = "Chk_SelectAll2"
        Me.Chk_SelectAll2.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll2.TabIndex = 57
        Me.Chk_SelectAll2.Text = "Select All"
        Me.Chk_SelectAll2.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Rb_Rowwise)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Controls.Add(Me.Rb_Colwise)
        Me.GroupBox8.Location = New System.Drawing.Point(21, 376)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(299, 39)
        Me.GroupBox8.TabIndex = 73
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Display Option :"
        '
        'Rb_Rowwise
        '
        Me.Rb_Rowwise.AutoSize = True
        Me.Rb_Rowwise.Checked = True
        Me.Rb_Rowwise.Location = New System.Drawing.Point(106, 15)
        Me.Rb_Rowwise.Name = "Rb_Rowwise"
        Me.Rb_Rowwise.Size = New System.Drawing.Size(71, 17)
        Me.Rb_Rowwise.TabIndex = 10
        Me.Rb_Rowwise.TabStop = True
        Me.Rb_Rowwise.Text = "Row-wise"
        Me.Rb_Rowwise.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(6, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(47, 13)
        Me.Label22.TabIndex = 78
        Me.Label22.Text = "STEP 5:"
        Me.Label22.Visible = False
        '
        'Rb_Colwise
        '
        Me.Rb_Colwise.AutoSize = True
        Me.Rb_Colwise.Location = New System.Drawing.Point(188, 15)
        Me.Rb_Colwise.Name = "Rb_Colwise"
        Me.Rb_Colwise.Size = New System.Drawing.Size(84, 17)
        Me.Rb_Colwise.TabIndex = 11
        Me.Rb_Colwise.Text = "Column-wise"
        Me.Rb_Colwise.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Rb_SingleColumn)
        Me.GroupBox13.Controls.Add(Me.Label19)
        Me.GroupBox13.Controls.Add(Me.Rb_MultipleColName)
        Me.GroupBox13.Location = New System.Drawing.Point(21, 270)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(299, 47)
        Me.GroupBox13.TabIndex = 10
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Select Columns :"
        '
        'Rb_SingleColumn
        '
        Me.Rb_SingleColumn.AutoSize = True
        Me.Rb_SingleColumn.Checked = True
        Me.Rb_SingleColumn.Location = New System.Drawing.Point(106, 18)
        Me.Rb_SingleColumn.Name = "Rb_SingleColumn"
        Me.Rb_SingleColumn.Size = New System.Drawing.Size(54, 17)
        Me.Rb_SingleColumn.TabIndex = 64
        Me.Rb_SingleColumn.TabStop = True
        Me.Rb_SingleColumn.Text = "Single"
        Me.Rb_SingleColumn.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(6, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(47, 13)
        Me.Label19.TabIndex = 77
        Me.Label19.Text = "STEP 3:"
        '
        'Rb_MultipleColName
        '
        Me.Rb_MultipleColName.AutoSize = True
        Me.Rb_MultipleColName.Location = New System.Drawing.Point(188, 18)
        Me.Rb_MultipleColName.Name = "Rb_MultipleColName"
        Me.Rb_MultipleColName.Size = New System.Drawing.Size(61, 17)
        Me.Rb_MultipleColName.TabIndex = 65
        Me.Rb_MultipleColName.Text = "Multiple"
        Me.Rb_MultipleColName.UseVisualStyleBackColor = True
        '
        'Grp_SelectColName
        '
        Me.Grp_SelectColName.Controls.Add(Me.Label20)
        Me.Grp_SelectColName.Controls.Add(Me.Cbo_ColName)
        Me.Grp_SelectColName.Location = New System.Drawing.Point(21, 320)
        Me.Grp_SelectColName.Name = "Grp_SelectColName"
        Me.Grp_SelectColName.Size = New System.Drawing.Size(299, 54)
        Me.Grp_SelectColName.TabIndex = 63
        Me.Grp_SelectColName.TabStop = False
        Me.Grp_SelectColName.Text = "Select Column Name :"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(6, 21)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 13)
        Me.Label20.TabIndex = 79
        Me.Label20.Text = "STEP 4:"
        Me.Label20.Visible = False
        '
        'Cbo_ColName
        '
        Me.Cbo_ColName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ColName.FormattingEnabled = True
        Me.Cbo_ColName.Location = New System.Drawing.Point(106, 21)
        Me.Cbo_ColName.Name = "Cbo_ColName"
        Me.Cbo_ColName.Size = New System.Drawing.Size(184, 21)
        Me.Cbo_ColName.TabIndex = 0
        '
        'Chk_SelectMultipleColName
        '
        Me.Chk_SelectMultipleColName.CheckOnClick = True
        Me.Chk_SelectMultipleColName.FormattingEnabled = True
        Me.Chk_SelectMultipleColName.Location = New System.Drawing.Point(241, 416)
        Me.Chk_SelectMultipleColName.Name = "Chk_SelectMultipleColName"
        Me.Chk_SelectMultipleColName.Size = New System.Drawing.Size(52, 19)
        Me.Chk_SelectMultipleColName.TabIndex = 10
        Me.Chk_SelectMultipleColName.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Cbo_Sec_Workbook2)
        Me.GroupBox9.Location = New System.Drawing.Point(326, 81)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(228, 57)
        Me.GroupBox9.TabIndex = 62
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Secondary Workbook Name :"
        '
        'Cbo_Sec_Workbook2
        '
        Me.Cbo_Sec_Workbook2.FormattingEnabled = True
        Me.Cbo_Sec_Workbook2.Location = New System.Drawing.Point(11, 22)
        Me.Cbo_Sec_Workbook2.Name = "Cbo_Sec_Workbook2"
        Me.Cbo_Sec_Workbook2.Size = New System.Drawing.Size(196, 21)
        Me.Cbo_Sec_Workbook2.TabIndex = 30
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Btn_ColName_Clear)
        Me.GroupBox10.Controls.Add(Me.Btn_Sec_FullUp2)
        Me.GroupBox10.Controls.Add(Me.Btn_Sec_FullDown2)
        Me.GroupBox10.Controls.Add(Me.Btn_Sec_Up2)
        Me.GroupBox10.Controls.Add(Me.Btn_Sec_Down2)
        Me.GroupBox10.Controls.Add(Me.Chk_Sec_SelectAll2)
        Me.GroupBox10.Controls.Add(Me.Chk_Sec_ListofWorkSheet2)
        Me.GroupBox10.Location = New System.Drawing.Point(326, 162)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(228, 274)
        Me.GroupBox10.TabIndex = 61
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Secondary Workbook's Sheets :"
        '
        'Btn_ColName_Clear
        '
        Me.Btn_ColName_Clear.Location = New System.Drawing.Point(113, 236)
        Me.Btn_ColName_Clear.Name = "Btn_ColName_Clear"
        Me.Btn_ColName_Clear.Size = New System.Drawing.Size(75, 23)
        Me.Btn_ColName_Clear.TabIndex = 77
        Me.Btn_ColName_Clear.Text = "Clear"
        Me.Btn_ColName_Clear.UseVisualStyleBackColor = True
        '
        'Btn_Sec_FullUp2
        '
        Me.Btn_Sec_FullUp2.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_FullUp2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_FullUp2.Image = My.Resources.Resources.FullUp
        Me.Btn_Sec_FullUp2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_FullUp2.Location = New System.Drawing.Point(195, 30)
        Me.Btn_Sec_FullUp2.Name = "Btn_Sec_FullUp2"
        Me.Btn_Sec_FullUp2.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_FullUp2.TabIndex = 75
        Me.Btn_Sec_FullUp2.UseVisualStyleBackColor = True
        '
        'Btn_Sec_FullDown2
        '
        Me.Btn_Sec_FullDown2.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_FullDown2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_FullDown2.Image = My.Resources.Resources.FullDown
        Me.Btn_Sec_FullDown2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_FullDown2.Location = New System.Drawing.Point(195, 202)
        Me.Btn_Sec_FullDown2.Name = "Btn_Sec_FullDown2"
        Me.Btn_Sec_FullDown2.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_FullDown2.TabIndex = 76
        Me.Btn_Sec_FullDown2.UseVisualStyleBackColor = True
        '
        'Btn_Sec_Up2
        '
        Me.Btn_Sec_Up2.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_Up2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_Up2.Image = My.Resources.Resources.arrow_top
        Me.Btn_Sec_Up2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_Up2.Location = New System.Drawing.Point(195, 84)
        Me.Btn_Sec_Up2.Name = "Btn_Sec_Up2"
        Me.Btn_Sec_Up2.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_Up2.TabIndex = 73
        Me.Btn_Sec_Up2.UseVisualStyleBackColor = True
        '
        'Btn_Sec_Down2
        '
        Me.Btn_Sec_Down2.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_Down2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_Down2.Image = My.Resources.Resources.arrow_down
        Me.Btn_Sec_Down2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_Down2.Location = New System.Drawing.Point(195, 147)
        Me.Btn_Sec_Down2.Name = "Btn_Sec_Down2"
        Me.Btn_Sec_Down2.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_Down2.TabIndex = 74
        Me.Btn_Sec_Down2.UseVisualStyleBackColor = True
        '
        'Chk_Sec_SelectAll2
        '
        Me.Chk_Sec_SelectAll2.AutoSize = True
        Me.Chk_Sec_SelectAll2.Location = New System.Drawing.Point(11, 238)
        Me.Chk_Sec_SelectAll2.Name = "Chk_Sec_SelectAll2"
        Me.Chk_Sec_SelectAll2.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Sec_SelectAll2.TabIndex = 1
        Me.Chk_Sec_SelectAll2.Text = "Select All"
        Me.Chk_Sec_SelectAll2.UseVisualStyleBackColor = True
        '
        'Chk_Sec_ListofWorkSheet2
        '
        Me.Chk_Sec_ListofWorkSheet2.CheckOnClick = True
        Me.Chk_Sec_ListofWorkSheet2.FormattingEnabled = True
        Me.Chk_Sec_ListofWorkSheet2.Location = New System.Drawing.Point(11, 30)
        Me.Chk_Sec_ListofWorkSheet2.Name = "Chk_Sec_ListofWorkSheet2"
        Me.Chk_Sec_ListofWorkSheet2.Size = New System.Drawing.Size(178, 199)
        Me.Chk_Sec_ListofWorkSheet2.TabIndex = 0
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Rb_Aggregate2Workbooks2)
        Me.GroupBox11.Controls.Add(Me.Rb_MultipleWorkBook2)
        Me.GroupBox11.Controls.Add(Me.Rb_SingleWorkBook2)
        Me.GroupBox11.Controls.Add(Me.Label17)
        Me.GroupBox11.Location = New System.Drawing.Point(21, 9)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(533, 51)
        Me.GroupBox11.TabIndex = 60
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Select Option :"
        '
        'Rb_Aggregate2Workbooks2
        '
        Me.Rb_Aggregate2Workbooks2.AutoSize = True
        Me.Rb_Aggregate2Workbooks2.Location = New System.Drawing.Point(235, 22)
        Me.Rb_Aggregate2Workbooks2.Name = "Rb_Aggregate2Workbooks2"
        Me.Rb_Aggregate2Workbooks2.Size = New System.Drawing.Size(151, 17)
        Me.Rb_Aggregate2Workbooks2.TabIndex = 2
        Me.Rb_Aggregate2Workbooks2.TabStop = True
        Me.Rb_Aggregate2Workbooks2.Text = "From Selected Workbooks"
        Me.Rb_Aggregate2Workbooks2.UseVisualStyleBackColor = True
        '
        'Rb_MultipleWorkBook2
        '
        Me.Rb_MultipleWorkBook2.AutoSize = True
        Me.Rb_MultipleWorkBook2.Location = New System.Drawing.Point(405, 22)
        Me.Rb_MultipleWorkBook2.Name = "Rb_MultipleWorkBook2"
        Me.Rb_MultipleWorkBook2.Size = New System.Drawing.Size(80, 17)
        Me.Rb_MultipleWorkBook2.TabIndex = 1
        Me.Rb_MultipleWorkBook2.Text = "From Folder"
        Me.Rb_MultipleWorkBook2.UseVisualStyleBackColor = True
        '
        'Rb_SingleWorkBook2
        '
        Me.Rb_SingleWorkBook2.AutoSize = True
        Me.Rb_SingleWorkBook2.Checked = True
        Me.Rb_SingleWorkBook2.Location = New System.Drawing.Point(69, 22)
        Me.Rb_SingleWorkBook2.Name = "Rb_SingleWorkBook2"
        Me.Rb_SingleWorkBook2.Size = New System.Drawing.Size(139, 17)
        Me.Rb_SingleWorkBook2.TabIndex = 0
        Me.Rb_SingleWorkBook2.TabStop = True
        Me.Rb_SingleWorkBook2.Text = "From Current WorkBook"
        Me.Rb_SingleWorkBook2.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(6, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 13)
        Me.Label17.TabIndex = 75
        Me.Label17.Text = "STEP 1:"
        '
        'Chk_Transpose2
        '
        Me.Chk_Transpose2.AutoSize = True
        Me.Chk_Transpose2.Location = New System.Drawing.Point(127, 418)
        Me.Chk_Transpose2.Name = "Chk_Transpose2"
        Me.Chk_Transpose2.Size = New System.Drawing.Size(76, 17)
        Me.Chk_Transpose2.TabIndex = 59
        Me.Chk_Transpose2.Text = "Transpose"
        Me.Chk_Transpose2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(47, 418)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 13)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Paste Option :"
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label16)
        Me.GrpBoxGroupOn.Controls.Add(Me.Label13)
        Me.GrpBoxGroupOn.Controls.Add(Me.GroupBox15)
        Me.GrpBoxGroupOn.Controls.Add(Me.GroupBox12)
        Me.GrpBoxGroupOn.Controls.Add(Me.GroupBox7)
        Me.GrpBoxGroupOn.Controls.Add(Me.GroupBox4)
        Me.GrpBoxGroupOn.Controls.Add(Me.GroupBox5)
        Me.GrpBoxGroupOn.Controls.Add(Me.GroupBox6)
        Me.GrpBoxGroupOn.Controls.Add(Me.Chk_Transpose1)
        Me.GrpBoxGroupOn.Controls.Add(Me.Label5)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(555, 441)
        Me.GrpBoxGroupOn.TabIndex = 2
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(332, 156)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 74
        Me.Label16.Text = "STEP 6:"
        Me.Label16.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(332, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 73
        Me.Label13.Text = "STEP 5:"
        Me.Label13.Visible = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Chk_ListofWorkSheet1)
        Me.GroupBox15.Controls.Add(Me.Btn_FullDown1)
        Me.GroupBox15.Controls.Add(Me.Btn_FullUp1)
        Me.GroupBox15.Controls.Add(Me.Label15)
        Me.GroupBox15.Controls.Add(Me.Btn_Up1)
        Me.GroupBox15.Controls.Add(Me.Btn_Down1)
        Me.GroupBox15.Controls.Add(Me.Chk_SelectAll1)
        Me.GroupBox15.Location = New System.Drawing.Point(19, 70)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(299, 228)
        Me.GroupBox15.TabIndex = 69
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Select Worksheets :"
        '
        'Chk_ListofWorkSheet1
        '
        Me.Chk_ListofWorkSheet1.CheckOnClick = True
        Me.Chk_ListofWorkSheet1.FormattingEnabled = True
        Me.Chk_ListofWorkSheet1.Location = New System.Drawing.Point(72, 18)
        Me.Chk_ListofWorkSheet1.Name = "Chk_ListofWorkSheet1"
        Me.Chk_ListofWorkSheet1.Size = New System.Drawing.Size(184, 184)
        Me.Chk_ListofWorkSheet1.TabIndex = 45
        '
        'Btn_FullDown1
        '
        Me.Btn_FullDown1.FlatAppearance.BorderSize = 0
        Me.Btn_FullDown1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullDown1.Image = My.Resources.Resources.FullDown
        Me.Btn_FullDown1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullDown1.Location = New System.Drawing.Point(265, 162)
        Me.Btn_FullDown1.Name = "Btn_FullDown1"
        Me.Btn_FullDown1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullDown1.TabIndex = 68
        Me.Btn_FullDown1.UseVisualStyleBackColor = True
        '
        'Btn_FullUp1
        '
        Me.Btn_FullUp1.FlatAppearance.BorderSize = 0
        Me.Btn_FullUp1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullUp1.Image = My.Resources.Resources.FullUp
        Me.Btn_FullUp1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullUp1.Location = New System.Drawing.Point(265, 31)
        Me.Btn_FullUp1.Name = "Btn_FullUp1"
        Me.Btn_FullUp1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullUp1.TabIndex = 67
        Me.Btn_FullUp1.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(7, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "STEP 2:"
        '
        'Btn_Up1
        '
        Me.Btn_Up1.FlatAppearance.BorderSize = 0
        Me.Btn_Up1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Up1.Image = My.Resources.Resources.arrow_top
        Me.Btn_Up1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Up1.Location = New System.Drawing.Point(265, 72)
        Me.Btn_Up1.Name = "Btn_Up1"
        Me.Btn_Up1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Up1.TabIndex = 65
        Me.Btn_Up1.UseVisualStyleBackColor = True
        '
        'Btn_Down1
        '
        Me.Btn_Down1.FlatAppearance.BorderSize = 0
        Me.Btn_Down1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Down1.Image = My.Resources.Resources.arrow_down
        Me.Btn_Down1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Down1.Location = New System.Drawing.Point(265, 116)
        Me.Btn_Down1.Name = "Btn_Down1"
        Me.Btn_Down1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Down1.TabIndex = 66
        Me.Btn_Down1.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll1
        '
        Me.Chk_SelectAll1.AutoSize = True
        Me.Chk_SelectAll1.Location = New System.Drawing.Point(72, 205)
        Me.Chk_SelectAll1.Name = "Chk_SelectAll1"
        Me.Chk_SelectAll1.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll1.TabIndex = 48
        Me.Chk_SelectAll1.Text = "Select All"
        Me.Chk_SelectAll1.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label12)
        Me.GroupBox12.Controls.Add(Me.Rb_Column)
        Me.GroupBox12.Controls.Add(Me.Rb_Row)
        Me.GroupBox12.Controls.Add(Me.Rb_Cells)
        Me.GroupBox12.Location = New System.Drawing.Point(19, 364)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(299, 40)
        Me.GroupBox12.TabIndex = 55
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Display :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(6, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 74
        Me.Label12.Text = "STEP 4:"
        Me.Label12.Visible = False
        '
        'Rb_Column
        '
        Me.Rb_Column.AutoSize = True
        Me.Rb_Column.Location = New System.Drawing.Point(212, 16)
        Me.Rb_Column.Name = "Rb_Column"
        Me.Rb_Column.Size = New System.Drawing.Size(60, 17)
        Me.Rb_Column.TabIndex = 56
        Me.Rb_Column.Text = "Column"
        Me.Rb_Column.UseVisualStyleBackColor = True
        '
        'Rb_Row
        '
        Me.Rb_Row.AutoSize = True
        Me.Rb_Row.Location = New System.Drawing.Point(145, 17)
        Me.Rb_Row.Name = "Rb_Row"
        Me.Rb_Row.Size = New System.Drawing.Size(47, 17)
        Me.Rb_Row.TabIndex = 57
        Me.Rb_Row.Text = "Row"
        Me.Rb_Row.UseVisualStyleBackColor = True
        '
        'Rb_Cells
        '
        Me.Rb_Cells.AutoSize = True
        Me.Rb_Cells.Checked = True
        Me.Rb_Cells.Location = New System.Drawing.Point(75, 16)
        Me.Rb_Cells.Name = "Rb_Cells"
        Me.Rb_Cells.Size = New System.Drawing.Size(42, 17)
        Me.Rb_Cells.TabIndex = 58
        Me.Rb_Cells.TabStop = True
        Me.Rb_Cells.Text = "Cell"
        Me.Rb_Cells.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Txt_CellContent)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Location = New System.Drawing.Point(19, 304)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(299, 54)
        Me.GroupBox7.TabIndex = 54
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Selected Cell Content :"
        '
        'Txt_CellContent
        '
        Me.Txt_CellContent.Location = New System.Drawing.Point(72, 22)
        Me.Txt_CellContent.Name = "Txt_CellContent"
        Me.Txt_CellContent.Size = New System.Drawing.Size(184, 20)
        Me.Txt_CellContent.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(6, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 72
        Me.Label14.Text = "STEP 3:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Cbo_Sec_Workbook1)
        Me.GroupBox4.Location = New System.Drawing.Point(324, 87)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(219, 57)
        Me.GroupBox4.TabIndex = 53
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Secondary Workbook Name :"
        '
        'Cbo_Sec_Workbook1
        '
        Me.Cbo_Sec_Workbook1.FormattingEnabled = True
        Me.Cbo_Sec_Workbook1.Location = New System.Drawing.Point(11, 22)
        Me.Cbo_Sec_Workbook1.Name = "Cbo_Sec_Workbook1"
        Me.Cbo_Sec_Workbook1.Size = New System.Drawing.Size(196, 21)
        Me.Cbo_Sec_Workbook1.TabIndex = 30
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Btn_CellCon_Clear)
        Me.GroupBox5.Controls.Add(Me.Btn_Sec_FullDown1)
        Me.GroupBox5.Controls.Add(Me.Btn_Sec_FullUp1)
        Me.GroupBox5.Controls.Add(Me.Btn_Sec_Up1)
        Me.GroupBox5.Controls.Add(Me.Btn_Sec_Down1)
        Me.GroupBox5.Controls.Add(Me.Chk_Sec_SelectAll1)
        Me.GroupBox5.Controls.Add(Me.Chk_Sec_ListofWorkSheet1)
        Me.GroupBox5.Location = New System.Drawing.Point(324, 174)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(219, 248)
        Me.GroupBox5.TabIndex = 52
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Secondary Workbook's Sheets :"
        '
        'Btn_CellCon_Clear
        '
        Me.Btn_CellCon_Clear.Location = New System.Drawing.Point(106, 218)
        Me.Btn_CellCon_Clear.Name = "Btn_CellCon_Clear"
        Me.Btn_CellCon_Clear.Size = New System.Drawing.Size(75, 23)
        Me.Btn_CellCon_Clear.TabIndex = 73
        Me.Btn_CellCon_Clear.Text = "Clear"
        Me.Btn_CellCon_Clear.UseVisualStyleBackColor = True
        '
        'Btn_Sec_FullDown1
        '
        Me.Btn_Sec_FullDown1.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_FullDown1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_FullDown1.Image = My.Resources.Resources.FullDown
        Me.Btn_Sec_FullDown1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_FullDown1.Location = New System.Drawing.Point(187, 173)
        Me.Btn_Sec_FullDown1.Name = "Btn_Sec_FullDown1"
        Me.Btn_Sec_FullDown1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_FullDown1.TabIndex = 72
        Me.Btn_Sec_FullDown1.UseVisualStyleBackColor = True
        '
        'Btn_Sec_FullUp1
        '
        Me.Btn_Sec_FullUp1.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_FullUp1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_FullUp1.Image = My.Resources.Resources.FullUp
        Me.Btn_Sec_FullUp1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_FullUp1.Location = New System.Drawing.Point(187, 42)
        Me.Btn_Sec_FullUp1.Name = "Btn_Sec_FullUp1"
        Me.Btn_Sec_FullUp1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_FullUp1.TabIndex = 71
        Me.Btn_Sec_FullUp1.UseVisualStyleBackColor = True
        '
        'Btn_Sec_Up1
        '
        Me.Btn_Sec_Up1.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_Up1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_Up1.Image = My.Resources.Resources.arrow_top
        Me.Btn_Sec_Up1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_Up1.Location = New System.Drawing.Point(187, 83)
        Me.Btn_Sec_Up1.Name = "Btn_Sec_Up1"
        Me.Btn_Sec_Up1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_Up1.TabIndex = 69
        Me.Btn_Sec_Up1.UseVisualStyleBackColor = True
        '
        'Btn_Sec_Down1
        '
        Me.Btn_Sec_Down1.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_Down1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_Down1.Image = My.Resources.Resources.arrow_down
        Me.Btn_Sec_Down1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_Down1.Location = New System.Drawing.Point(187, 127)
        Me.Btn_Sec_Down1.Name = "Btn_Sec_Down1"
        Me.Btn_Sec_Down1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_Down1.TabIndex = 70
        Me.Btn_Sec_Down1.UseVisualStyleBackColor = True
        '
        'Chk_Sec_SelectAll1
        '
        Me.Chk_Sec_SelectAll1.AutoSize = True
        Me.Chk_Sec_SelectAll1.Location = New System.Drawing.Point(11, 219)
        Me.Chk_Sec_SelectAll1.Name = "Chk_Sec_SelectAll1"
        Me.Chk_Sec_SelectAll1.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Sec_SelectAll1.TabIndex = 1
        Me.Chk_Sec_SelectAll1.Text = "Select All"
        Me.Chk_Sec_SelectAll1.UseVisualStyleBackColor = True
        '
        'Chk_Sec_ListofWorkSheet1
        '
        Me.Chk_Sec_ListofWorkSheet1.CheckOnClick = True
        Me.Chk_Sec_ListofWorkSheet1.FormattingEnabled = True
        Me.Chk_Sec_ListofWorkSheet1.Location = New System.Drawing.Point(11, 30)
        Me.Chk_Sec_ListofWorkSheet1.Name = "Chk_Sec_ListofWorkSheet1"
        Me.Chk_Sec_ListofWorkSheet1.Size = New System.Drawing.Size(171, 184)
        Me.Chk_Sec_ListofWorkSheet1.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.Rb_Aggregate2Workbooks1)
        Me.GroupBox6.Controls.Add(Me.Rb_MultipleWorkBook1)
        Me.GroupBox6.Controls.Add(Me.Rb_SingleWorkBook1)
        Me.GroupBox6.Location = New System.Drawing.Point(19, 14)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(524, 51)
        Me.GroupBox6.TabIndex = 51
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Select Option :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(7, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 70
        Me.Label11.Text = "STEP 1:"
        '
        'Rb_Aggregate2Workbooks1
        '
        Me.Rb_Aggregate2Workbooks1.AutoSize = True
        Me.Rb_Aggregate2Workbooks1.Location = New System.Drawing.Point(226, 22)
        Me.Rb_Aggregate2Workbooks1.Name = "Rb_Aggregate2Workbooks1"
        Me.Rb_Aggregate2Workbooks1.Size = New System.Drawing.Size(151, 17)
        Me.Rb_Aggregate2Workbooks1.TabIndex = 2
        Me.Rb_Aggregate2Workbooks1.TabStop = True
        Me.Rb_Aggregate2Workbooks1.Text = "From Selected Workbooks"
        Me.Rb_Aggregate2Workbooks1.UseVisualStyleBackColor = True
        '
        'Rb_MultipleWorkBook1
        '
        Me.Rb_MultipleWorkBook1.AutoSize = True
        Me.Rb_MultipleWorkBook1.Location = New System.Drawing.Point(394, 22)
        Me.Rb_MultipleWorkBook1.Name = "Rb_MultipleWorkBook1"
        Me.Rb_MultipleWorkBook1.Size = New System.Drawing.Size(80, 17)
        Me.Rb_MultipleWorkBook1.TabIndex = 1
        Me.Rb_MultipleWorkBook1.Text = "From Folder"
        Me.Rb_MultipleWorkBook1.UseVisualStyleBackColor = True
        '
        'Rb_SingleWorkBook1
        '
        Me.Rb_SingleWorkBook1.AutoSize = True
        Me.Rb_SingleWorkBook1.Checked = True
        Me.Rb_SingleWorkBook1.Location = New System.Drawing.Point(67, 22)
        Me.Rb_SingleWorkBook1.Name = "Rb_SingleWorkBook1"
        Me.Rb_SingleWorkBook1.Size = New System.Drawing.Size(139, 17)
        Me.Rb_SingleWorkBook1.TabIndex = 0
        Me.Rb_SingleWorkBook1.TabStop = True
        Me.Rb_SingleWorkBook1.Text = "From Current WorkBook"
        Me.Rb_SingleWorkBook1.UseVisualStyleBackColor = True
        '
        'Chk_Transpose1
        '
        Me.Chk_Transpose1.AutoSize = True
        Me.Chk_Transpose1.Location = New System.Drawing.Point(103, 414)
        Me.Chk_Transpose1.Name = "Chk_Transpose1"
        Me.Chk_Transpose1.Size = New System.Drawing.Size(76, 17)
        Me.Chk_Transpose1.TabIndex = 50
        Me.Chk_Transpose1.Text = "Transpose"
        Me.Chk_Transpose1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 414)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Paste Option :"
        '
        'grpBy
        '
        Me.grpBy.BackColor = System.Drawing.SystemColors.Window
        Me.grpBy.Controls.Add(Me.GrpBoxGroupOn)
        Me.grpBy.Location = New System.Drawing.Point(4, 27)
        Me.grpBy.Name = "grpBy"
        Me.grpBy.Size = New System.Drawing.Size(555, 441)
        Me.grpBy.TabIndex = 2
        Me.grpBy.Text = "Cell Content"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.grpBy)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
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
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ItemSize = New System.Drawing.Size(120, 22)
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(563, 472)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 4
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxAnalysisClassifyAccumulateDummy)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(555, 441)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Cell Reference"
        '
        'GrpBoxAnalysisClassifyAccumulateDummy
        '
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label10)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label9)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label8)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label6)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox14)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox2)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox1)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_Transpose)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label4)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Txt_RangeTo)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Txt_RangeFrom)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label2)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Name = "GrpBoxAnalysisClassifyAccumulateDummy"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Size = New System.Drawing.Size(549, 435)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabIndex = 2
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(329, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 69
        Me.Label10.Text = "STEP 4:"
        Me.Label10.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(329, 150)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 68
        Me.Label9.Text = "STEP 5:"
        Me.Label9.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(23, 330)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 67
        Me.Label8.Text = "STEP 3:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(23, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "STEP 2:"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Chk_ListofWorkSheet)
        Me.GroupBox14.Controls.Add(Me.Btn_FullDown)
        Me.GroupBox14.Controls.Add(Me.Btn_FullUp)
        Me.GroupBox14.Controls.Add(Me.Btn_Up)
        Me.GroupBox14.Controls.Add(Me.Btn_Down)
        Me.GroupBox14.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox14.Location = New System.Drawing.Point(16, 94)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(299, 233)
        Me.GroupBox14.TabIndex = 65
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Select Worksheets :"
        '
        'Chk_ListofWorkSheet
        '
        Me.Chk_ListofWorkSheet.CheckOnClick = True
        Me.Chk_ListofWorkSheet.FormattingEnabled = True
        Me.Chk_ListofWorkSheet.Location = New System.Drawing.Point(75, 19)
        Me.Chk_ListofWorkSheet.Name = "Chk_ListofWorkSheet"
        Me.Chk_ListofWorkSheet.Size = New System.Drawing.Size(184, 184)
        Me.Chk_ListofWorkSheet.TabIndex = 33
        '
        'Btn_FullDown
        '
        Me.Btn_FullDown.FlatAppearance.BorderSize = 0
        Me.Btn_FullDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullDown.Image = My.Resources.Resources.FullDown
        Me.Btn_FullDown.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullDown.Location = New System.Drawing.Point(264, 176)
        Me.Btn_FullDown.Name = "Btn_FullDown"
        Me.Btn_FullDown.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullDown.TabIndex = 64
        Me.Btn_FullDown.UseVisualStyleBackColor = True
        '
        'Btn_FullUp
        '
        Me.Btn_FullUp.FlatAppearance.BorderSize = 0
        Me.Btn_FullUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullUp.Image = My.Resources.Resources.FullUp
        Me.Btn_FullUp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullUp.Location = New System.Drawing.Point(264, 19)
        Me.Btn_FullUp.Name = "Btn_FullUp"
        Me.Btn_FullUp.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullUp.TabIndex = 63
        Me.Btn_FullUp.UseVisualStyleBackColor = True
        '
        'Btn_Up
        '
        Me.Btn_Up.FlatAppearance.BorderSize = 0
        Me.Btn_Up.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Up.Image = My.Resources.Resources.arrow_top
        Me.Btn_Up.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Up.Location = New System.Drawing.Point(264, 70)
        Me.Btn_Up.Name = "Btn_Up"
        Me.Btn_Up.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Up.TabIndex = 61
        Me.Btn_Up.UseVisualStyleBackColor = True
        '
        'Btn_Down
        '
        Me.Btn_Down.FlatAppearance.BorderSize = 0
        Me.Btn_Down.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Down.Image = My.Resources.Resources.arrow_down
        Me.Btn_Down.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Down.Location = New System.Drawing.Point(264, 122)
        Me.Btn_Down.Name = "Btn_Down"
        Me.Btn_Down.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Down.TabIndex = 62
        Me.Btn_Down.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(75, 210)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 36
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Cbo_Sec_Workbook)
        Me.GroupBox3.Location = New System.Drawing.Point(321, 88)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(222, 57)
        Me.GroupBox3.TabIndex = 41
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Secondary Workbook Name :"
        '
        'Cbo_Sec_Workbook
        '
        Me.Cbo_Sec_Workbook.FormattingEnabled = True
        Me.Cbo_Sec_Workbook.Location = New System.Drawing.Point(11, 22)
        Me.Cbo_Sec_Workbook.Name = "Cbo_Sec_Workbook"
        Me.Cbo_Sec_Workbook.Size = New System.Drawing.Size(196, 21)
        Me.Cbo_Sec_Workbook.TabIndex = 30
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Btn_CellRef_Clear)
        Me.GroupBox2.Controls.Add(Me.Btn_Sec_FullDown)
        Me.GroupBox2.Controls.Add(Me.Btn_Sec_FullUp)
        Me.GroupBox2.Controls.Add(Me.Btn_Sec_Up)
        Me.GroupBox2.Controls.Add(Me.Btn_Sec_Down)
        Me.GroupBox2.Controls.Add(Me.Chk_Sec_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Chk_Sec_ListofWorkSheet)
        Me.GroupBox2.Location = New System.Drawing.Point(321, 166)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(222, 260)
        Me.GroupBox2.TabIndex = 40
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Secondary Workbook's Sheets :"
        '
        'Btn_CellRef_Clear
        '
        Me.Btn_CellRef_Clear.Location = New System.Drawing.Point(107, 231)
        Me.Btn_CellRef_Clear.Name = "Btn_CellRef_Clear"
        Me.Btn_CellRef_Clear.Size = New System.Drawing.Size(75, 23)
        Me.Btn_CellRef_Clear.TabIndex = 69
        Me.Btn_CellRef_Clear.Text = "Clear"
        Me.Btn_CellRef_Clear.UseVisualStyleBackColor = True
        '
        'Btn_Sec_FullDown
        '
        Me.Btn_Sec_FullDown.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_FullDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_FullDown.Image = My.Resources.Resources.FullDown
        Me.Btn_Sec_FullDown.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_FullDown.Location = New System.Drawing.Point(189, 190)
        Me.Btn_Sec_FullDown.Name = "Btn_Sec_FullDown"
        Me.Btn_Sec_FullDown.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_FullDown.TabIndex = 68
        Me.Btn_Sec_FullDown.UseVisualStyleBackColor = True
        '
        'Btn_Sec_FullUp
        '
        Me.Btn_Sec_FullUp.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_FullUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_FullUp.Image = My.Resources.Resources.FullUp
        Me.Btn_Sec_FullUp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_FullUp.Location = New System.Drawing.Point(189, 40)
        Me.Btn_Sec_FullUp.Name = "Btn_Sec_FullUp"
        Me.Btn_Sec_FullUp.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_FullUp.TabIndex = 67
        Me.Btn_Sec_FullUp.UseVisualStyleBackColor = True
        '
        'Btn_Sec_Up
        '
        Me.Btn_Sec_Up.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_Up.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_Up.Image = My.Resources.Resources.arrow_top
        Me.Btn_Sec_Up.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_Up.Location = New System.Drawing.Point(189, 91)
        Me.Btn_Sec_Up.Name = "Btn_Sec_Up"
        Me.Btn_Sec_Up.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_Up.TabIndex = 65
        Me.Btn_Sec_Up.UseVisualStyleBackColor = True
        '
        'Btn_Sec_Down
        '
        Me.Btn_Sec_Down.FlatAppearance.BorderSize = 0
        Me.Btn_Sec_Down.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Sec_Down.Image = My.Resources.Resources.arrow_down
        Me.Btn_Sec_Down.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Sec_Down.Location = New System.Drawing.Point(188, 142)
        Me.Btn_Sec_Down.Name = "Btn_Sec_Down"
        Me.Btn_Sec_Down.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Sec_Down.TabIndex = 66
        Me.Btn_Sec_Down.UseVisualStyleBackColor = True
        '
        'Chk_Sec_SelectAll
        '
        Me.Chk_Sec_SelectAll.AutoSize = True
        Me.Chk_Sec_SelectAll.Location = New System.Drawing.Point(11, 234)
        Me.Chk_Sec_SelectAll.Name = "Chk_Sec_SelectAll"
        Me.Chk_Sec_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Sec_SelectAll.TabIndex = 1
        Me.Chk_Sec_SelectAll.Text = "Select All"
        Me.Chk_Sec_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_Sec_ListofWorkSheet
        '
        Me.Chk_Sec_ListofWorkSheet.CheckOnClick = True
        Me.Chk_Sec_ListofWorkSheet.FormattingEnabled = True
        Me.Chk_Sec_ListofWorkSheet.Location = New System.Drawing.Point(11, 30)
        Me.Chk_Sec_ListofWorkSheet.Name = "Chk_Sec_ListofWorkSheet"
        Me.Chk_Sec_ListofWorkSheet.Size = New System.Drawing.Size(171, 199)
        Me.Chk_Sec_ListofWorkSheet.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Rb_Aggregate2Workbooks)
        Me.GroupBox1.Controls.Add(Me.Rb_MultipleWorkBook)
        Me.GroupBox1.Controls.Add(Me.Rb_SingleWorkBook)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(527, 51)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Option :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(7, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "STEP 1:"
        '
        'Rb_Aggregate2Workbooks
        '
        Me.Rb_Aggregate2Workbooks.AutoSize = True
        Me.Rb_Aggregate2Workbooks.Location = New System.Drawing.Point(229, 22)
        Me.Rb_Aggregate2Workbooks.Name = "Rb_Aggregate2Workbooks"
        Me.Rb_Aggregate2Workbooks.Size = New System.Drawing.Size(151, 17)
        Me.Rb_Aggregate2Workbooks.TabIndex = 2
        Me.Rb_Aggregate2Workbooks.TabStop = True
        Me.Rb_Aggregate2Workbooks.Text = "From Selected Workbooks"
        Me.Rb_Aggregate2Workbooks.UseVisualStyleBackColor = True
        '
        'Rb_MultipleWorkBook
        '
        Me.Rb_MultipleWorkBook.AutoSize = True
        Me.Rb_MultipleWorkBook.Location = New System.Drawing.Point(407, 22)
        Me.Rb_MultipleWorkBook.Name = "Rb_MultipleWorkBook"
        Me.Rb_MultipleWorkBook.Size = New System.Drawing.Size(80, 17)
        Me.Rb_MultipleWorkBook.TabIndex = 1
        Me.Rb_MultipleWorkBook.Text = "From Folder"
        Me.Rb_MultipleWorkBook.UseVisualStyleBackColor = True
        '
        'Rb_SingleWorkBook
        '
        Me.Rb_SingleWorkBook.AutoSize = True
        Me.Rb_SingleWorkBook.Checked = True
        Me.Rb_SingleWorkBook.Location = New System.Drawing.Point(67, 22)
        Me.Rb_SingleWorkBook.Name = "Rb_SingleWorkBook"
        Me.Rb_SingleWorkBook.Size = New System.Drawing.Size(139, 17)
        Me.Rb_SingleWorkBook.TabIndex = 0
        Me.Rb_SingleWorkBook.TabStop = True
        Me.Rb_SingleWorkBook.Text = "From Current WorkBook"
        Me.Rb_SingleWorkBook.UseVisualStyleBackColor = True
        '
        'Chk_Transpose
        '
        Me.Chk_Transpose.AutoSize = True
        Me.Chk_Transpose.Location = New System.Drawing.Point(91, 411)
        Me.Chk_Transpose.Name = "Chk_Transpose"
        Me.Chk_Transpose.Size = New System.Drawing.Size(76, 17)
        Me.Chk_Transpose.TabIndex = 38
        Me.Chk_Transpose.Text = "Transpose"
        Me.Chk_Transpose.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 412)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Paste Option :"
        '
        'Txt_RangeTo
        '
        Me.Txt_RangeTo.Location = New System.Drawing.Point(91, 380)
        Me.Txt_RangeTo.Name = "Txt_RangeTo"
        Me.Txt_RangeTo.Size = New System.Drawing.Size(131, 20)
        Me.Txt_RangeTo.TabIndex = 35
        '
        'Txt_RangeFrom
        '
        Me.Txt_RangeFrom.Location = New System.Drawing.Point(91, 349)
        Me.Txt_RangeFrom.Name = "Txt_RangeFrom"
        Me.Txt_RangeFrom.Size = New System.Drawing.Size(131, 20)
        Me.Txt_RangeFrom.TabIndex = 34
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 349)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Range From :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 380)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Range To :"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(569, 526)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 36)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_Data_Aggregation1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(569, 526)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Data_Aggregation1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Collate"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ConditionRange.ResumeLayout(False)
        Me.ConditionRange.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.Grp_SelectColName.ResumeLayout(False)
        Me.Grp_SelectColName.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.grpBy.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
