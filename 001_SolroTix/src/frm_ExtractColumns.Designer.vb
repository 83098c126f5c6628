Partial Class Frm_ExtractColumns
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ExtractColumns))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cb_SelectWorksheet = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.rb_Condition = New System.Windows.Forms.RadioButton()
        Me.ListArrangeColumn = New System.Windows.Forms.ListBox()
        Me.Rb_Range = New System.Windows.Forms.RadioButton()
        Me.Rb_Selection = New System.Windows.Forms.RadioButton()
        Me.cb_SelectCriteriaField = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Grp_Range = New System.Windows.Forms.GroupBox()
        Me.Txt_RangeTo = New System.Windows.Forms.TextBox()
        Me.Txt_RangeFrom = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.Grp_DateField = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Grp_Numeric = New System.Windows.Forms.GroupBox()
        Me.cb_NumberTo = New System.Windows.Forms.TextBox()
        Me.cb_NumberValFrom = New System.Windows.Forms.TextBox()
        Me.lbl_NumValueTo = New System.Windows.Forms.Label()
        Me.lbl_NumValueFrom = New System.Windows.Forms.Label()
        Me.grp_CharSelection = New System.Windows.Forms.GroupBox()
        Me.Rb_Contains = New System.Windows.Forms.RadioButton()
        Me.Rb_EntireContents = New System.Windows.Forms.RadioButton()
        Me.tb_FindValue = New System.Windows.Forms.TextBox()
        Me.lb_Find = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lbl_WBName = New System.Windows.Forms.Label()
        Me.Txt_WorkBookname = New System.Windows.Forms.TextBox()
        Me.btn_BrowseFolder = New System.Windows.Forms.Button()
        Me.txt_BrowseFolderPath = New System.Windows.Forms.TextBox()
        Me.rb_Newworkbook = New System.Windows.Forms.RadioButton()
        Me.rb_ActiveWorkbook = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Btn_Clear = New System.Windows.Forms.Button()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Btn_Down = New System.Windows.Forms.Button()
        Me.Btn_Up = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lb_OrderFields = New System.Windows.Forms.ListBox()
        Me.chkl_SelectFields = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn_BrowseWorkbook = New System.Windows.Forms.Button()
        Me.txt_WorkbookPath = New System.Windows.Forms.TextBox()
        Me.rb_SelectWorkbook = New System.Windows.Forms.RadioButton()
        Me.rb_CurrentWorkbook = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_Range.SuspendLayout()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.Grp_DateField.SuspendLayout()
        Me.Grp_Numeric.SuspendLayout()
        Me.grp_CharSelection.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox4, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox5, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 21.15385!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 78.84615!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 158.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(574, 629)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cb_SelectWorksheet)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 79)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(563, 47)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Worksheet :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(8, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "STEP 2:"
        '
        'cb_SelectWorksheet
        '
        Me.cb_SelectWorksheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SelectWorksheet.FormattingEnabled = True
        Me.cb_SelectWorksheet.Location = New System.Drawing.Point(183, 19)
        Me.cb_SelectWorksheet.Name = "cb_SelectWorksheet"
        Me.cb_SelectWorksheet.Size = New System.Drawing.Size(240, 21)
        Me.cb_SelectWorksheet.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(74, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Worksheet :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.rb_Condition)
        Me.GroupBox3.Controls.Add(Me.ListArrangeColumn)
        Me.GroupBox3.Controls.Add(Me.Rb_Range)
        Me.GroupBox3.Controls.Add(Me.Rb_Selection)
        Me.GroupBox3.Controls.Add(Me.cb_SelectCriteriaField)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Grp_Range)
        Me.GroupBox3.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GroupBox3.Controls.Add(Me.Grp_DateField)
        Me.GroupBox3.Controls.Add(Me.Grp_Numeric)
        Me.GroupBox3.Controls.Add(Me.grp_CharSelection)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 332)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(568, 152)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Criteria :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(8, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 76
        Me.Label14.Text = "STEP 4:"
        '
        'rb_Condition
        '
        Me.rb_Condition.AutoSize = True
        Me.rb_Condition.Location = New System.Drawing.Point(259, 17)
        Me.rb_Condition.Name = "rb_Condition"
        Me.rb_Condition.Size = New System.Drawing.Size(69, 17)
        Me.rb_Condition.TabIndex = 10
        Me.rb_Condition.TabStop = True
        Me.rb_Condition.Text = "Condition"
        Me.rb_Condition.UseVisualStyleBackColor = True
        '
        'ListArrangeColumn
        '
        Me.ListArrangeColumn.FormattingEnabled = True
        Me.ListArrangeColumn.Location = New System.Drawing.Point(391, 36)
        Me.ListArrangeColumn.Name = "ListArrangeColumn"
        Me.ListArrangeColumn.Size = New System.Drawing.Size(137, 30)
        Me.ListArrangeColumn.TabIndex = 5
        Me.ListArrangeColumn.Visible = False
        '
        'Rb_Range
        '
        Me.Rb_Range.AutoSize = True
        Me.Rb_Range.Checked = True
        Me.Rb_Range.Location = New System.Drawing.Point(76, 17)
        Me.Rb_Range.Name = "Rb_Range"
        Me.Rb_Range.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Range.TabIndex = 3
        Me.Rb_Range.TabStop = True
        Me.Rb_Range.Text = "Range"
        Me.Rb_Range.UseVisualStyleBackColor = True
        '
        'Rb_Selection
        '
        Me.Rb_Selection.AutoSize = True
        Me.Rb_Selection.Location = New System.Drawing.Point(160, 18)
        Me.Rb_Selection.Name = "Rb_Selection"
        Me.Rb_Selection.Size = New System.Drawing.Size(69, 17)
        Me.Rb_Selection.TabIndex = 2
        Me.Rb_Selection.Text = "Selection"
        Me.Rb_Selection.UseVisualStyleBackColor = True
        '
        'cb_SelectCriteriaField
        '
        Me.cb_SelectCriteriaField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SelectCriteriaField.FormattingEnabled = True
        Me.cb_SelectCriteriaField.Location = New System.Drawing.Point(131, 45)
        Me.cb_SelectCriteriaField.Name = "cb_SelectCriteriaField"
        Me.cb_SelectCriteriaField.Size = New System.Drawing.Size(204, 21)
        Me.cb_SelectCriteriaField.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(50, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Select Field :"
        '
        'Grp_Range
        '
        Me.Grp_Range.Controls.Add(Me.Txt_RangeTo)
        Me.Grp_Range.Controls.Add(Me.Txt_RangeFrom)
        Me.Grp_Range.Controls.Add(Me.Label8)
        Me.Grp_Range.Controls.Add(Me.Label7)
        Me.Grp_Range.Location = New System.Drawing.Point(53, 71)
        Me.Grp_Range.Name = "Grp_Range"
        Me.Grp_Range.Size = New System.Drawing.Size(460, 75)
        Me.Grp_Range.TabIndex = 4
        Me.Grp_Range.TabStop = False
        Me.Grp_Range.Text = "Range :"
        '
        'Txt_RangeTo
        '
        Me.Txt_RangeTo.Location = New System.Drawing.Point(261, 33)
        Me.Txt_RangeTo.Name = "Txt_RangeTo"
        Me.Txt_RangeTo.Size = New System.Drawing.Size(80, 20)
        Me.Txt_RangeTo.TabIndex = 3
        '
        'Txt_RangeFrom
        '
        Me.Txt_RangeFrom.Location = New System.Drawing.Point(122, 33)
        Me.Txt_RangeFrom.Name = "Txt_RangeFrom"
        Me.Txt_RangeFrom.Size = New System.Drawing.Size(80, 20)
        Me.Txt_RangeFrom.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(226, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "To :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(75, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "From :"
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(53, 71)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(460, 75)
        Me.GrpBoxConditionDummy.TabIndex = 9
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        Me.GrpBoxConditionDummy.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(53, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(340, 50)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(69, 13)
        Me.lblEnterQuery.TabIndex = 1
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(95, 22)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(314, 25)
        Me.txtCondition.TabIndex = 1
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(55, 19)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(35, 30)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'Grp_DateField
        '
        Me.Grp_DateField.Controls.Add(Me.DateTimePicker2)
        Me.Grp_DateField.Controls.Add(Me.DateTimePicker1)
        Me.Grp_DateField.Controls.Add(Me.Label9)
        Me.Grp_DateField.Controls.Add(Me.Label6)
        Me.Grp_DateField.Location = New System.Drawing.Point(53, 72)
        Me.Grp_DateField.Name = "Grp_DateField"
        Me.Grp_DateField.Size = New System.Drawing.Size(460, 75)
        Me.Grp_DateField.TabIndex = 2
        Me.Grp_DateField.TabStop = False
        Me.Grp_DateField.Text = "Date Selection :"
        Me.Grp_DateField.Visible = False
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(295, 33)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker2.TabIndex = 6
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(124, 35)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker1.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(75, 33)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "From :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(260, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "To :"
        '
        'Grp_Numeric
        '
        Me.Grp_Numeric.Controls.Add(Me.cb_NumberTo)
        Me.Grp_Numeric.Controls.Add(Me.cb_NumberValFrom)
        Me.Grp_Numeric.Controls.Add(Me.lbl_NumValueTo)
        Me.Grp_Numeric.Controls.Add(Me.lbl_NumValueFrom)
        Me.Grp_Numeric.Location = New System.Drawing.Point(53, 72)
        Me.Grp_Numeric.Name = "Grp_Numeric"
        Me.Grp_Numeric.Size = New System.Drawing.Size(460, 75)
        Me.Grp_Numeric.TabIndex = 3
        Me.Grp_Numeric.TabStop = False
        Me.Grp_Numeric.Text = "Numeric Selection :"
        Me.Grp_Numeric.Visible = False
        '
        'cb_NumberTo
        '
        Me.cb_NumberTo.Location = New System.Drawing.Point(262, 35)
        Me.cb_NumberTo.Name = "cb_NumberTo"
        Me.cb_NumberTo.Size = New System.Drawing.Size(100, 20)
        Me.cb_NumberTo.TabIndex = 24
        '
        'cb_NumberValFrom
        '
        Me.cb_NumberValFrom.Location = New System.Drawing.Point(102, 35)
        Me.cb_NumberValFrom.Name = "cb_NumberValFrom"
        Me.cb_NumberValFrom.Size = New System.Drawing.Size(100, 20)
        Me.cb_NumberValFrom.TabIndex = 23
        '
        'lbl_NumValueTo
        '
        Me.lbl_NumValueTo.AutoSize = True
        Me.lbl_NumValueTo.Location = New System.Drawing.Point(230, 35)
        Me.lbl_NumValueTo.Name = "lbl_NumValueTo"
        Me.lbl_NumValueTo.Size = New System.Drawing.Size(26, 13)
        Me.lbl_NumValueTo.TabIndex = 22
        Me.lbl_NumValueTo.Text = "To :"
        Me.lbl_NumValueTo.Visible = False
        '
        'lbl_NumValueFrom
        '
        Me.lbl_NumValueFrom.AutoSize = True
        Me.lbl_NumValueFrom.Location = New System.Drawing.Point(58, 35)
        Me.lbl_NumValueFrom.Name = "lbl_NumValueFrom"
        Me.lbl_NumValueFrom.Size = New System.Drawing.Size(36, 13)
        Me.lbl_NumValueFrom.TabIndex = 21
        Me.lbl_NumValueFrom.Text = "From :"
        Me.lbl_NumValueFrom.Visible = False
        '
        'grp_CharSelection
        '
        Me.grp_CharSelection.Controls.Add(Me.Rb_Contains)
        Me.grp_CharSelection.Controls.Add(Me.Rb_EntireContents)
        Me.grp_CharSelection.Controls.Add(Me.tb_FindValue)
        Me.grp_CharSelection.Controls.Add(Me.lb_Find)
        Me.grp_CharSelection.Location = New System.Drawing.Point(53, 71)
        Me.grp_CharSelection.Name = "grp_CharSelection"
        Me.grp_CharSelection.Size = New System.Drawing.Size(460, 75)
        Me.grp_CharSelection.TabIndex = 1
        Me.grp_CharSelection.TabStop = False
        Me.grp_CharSelection.Text = "String Selection :"
        Me.grp_CharSelection.Visible = False
        '
        'Rb_Contains
        '
        Me.Rb_Contains.AutoSize = True
        Me.Rb_Contains.Checked = True
        Me.Rb_Contains.Location = New System.Drawing.Point(77, 46)
        Me.Rb_Contains.Name = "Rb_Contains"
        Me.Rb_Contains.Size = New System.Drawing.Size(119, 17)
        Me.Rb_Contains.TabIndex = 37
        Me.Rb_Contains.TabStop = True
        Me.Rb_Contains.Text = "Match Cell Contains"
        Me.Rb_Contains.UseVisualStyleBackColor = True
        '
        'Rb_EntireContents
        '
        Me.Rb_EntireContents.AutoSize = True
        Me.Rb_EntireContents.Location = New System.Drawing.Point(234, 46)
        Me.Rb_EntireContents.Name = "Rb_EntireContents"
        Me.Rb_EntireContents.Size = New System.Drawing.Size(150, 17)
        Me.Rb_EntireContents.TabIndex = 36
        Me.Rb_EntireContents.Text = "Match Entire Cell Contents"
        Me.Rb_EntireContents.UseVisualStyleBackColor = True
        '
        'tb_FindValue
        '
        Me.tb_FindValue.Location = New System.Drawing.Point(154, 19)
        Me.tb_FindValue.Name = "tb_FindValue"
        Me.tb_FindValue.Size = New System.Drawing.Size(214, 20)
        Me.tb_FindValue.TabIndex = 35
        '
        'lb_Find
        '
        Me.lb_Find.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Find.AutoSize = True
        Me.lb_Find.Location = New System.Drawing.Point(74, 20)
        Me.lb_Find.Name = "lb_Find"
        Me.lb_Find.Size = New System.Drawing.Size(62, 13)
        Me.lb_Find.TabIndex = 34
        Me.lb_Find.Text = "Find Values"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lbl_WBName)
        Me.GroupBox4.Controls.Add(Me.Txt_WorkBookname)
        Me.GroupBox4.Controls.Add(Me.btn_BrowseFolder)
        Me.GroupBox4.Controls.Add(Me.txt_BrowseFolderPath)
        Me.GroupBox4.Controls.Add(Me.rb_Newworkbook)
        Me.GroupBox4.Controls.Add(Me.rb_ActiveWorkbook)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 490)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(568, 95)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Display Results (Output) :"
        '
        'lbl_WBName
        '
        Me.lbl_WBName.AutoSize = True
        Me.lbl_WBName.Location = New System.Drawing.Point(185, 71)
        Me.lbl_WBName.Name = "lbl_WBName"
        Me.lbl_WBName.Size = New System.Drawing.Size(94, 13)
        Me.lbl_WBName.TabIndex = 5
        Me.lbl_WBName.Text = "Workbook Name :"
        Me.lbl_WBName.Visible = False
        '
        'Txt_WorkBookname
        '
        Me.Txt_WorkBookname.Location = New System.Drawing.Point(286, 71)
        Me.Txt_WorkBookname.Name = "Txt_WorkBookname"
        Me.Txt_WorkBookname.Size = New System.Drawing.Size(205, 20)
        Me.Txt_WorkBookname.TabIndex = 4
        Me.Txt_WorkBookname.Visible = False
        '
        'btn_BrowseFolder
        '
        Me.btn_BrowseFolder.Location = New System.Drawing.Point(497, 43)
        Me.btn_BrowseFolder.Name = "btn_BrowseFolder"
        Me.btn_BrowseFolder.Size = New System.Drawing.Size(61, 20)
        Me.btn_BrowseFolder.TabIndex = 3
        Me.btn_BrowseFolder.Text = "Browse"
        Me.btn_BrowseFolder.UseVisualStyleBackColor = True
        Me.btn_BrowseFolder.Visible = False
        '
        'txt_BrowseFolderPath
        '
        Me.txt_BrowseFolderPath.Location = New System.Drawing.Point(185, 43)
        Me.txt_BrowseFolderPath.Name = "txt_BrowseFolderPath"
        Me.txt_BrowseFolderPath.ReadOnly = True
        Me.txt_BrowseFolderPath.Size = New System.Drawing.Size(306, 20)
        Me.txt_BrowseFolderPath.TabIndex = 2
        Me.txt_BrowseFolderPath.Visible = False
        '
        'rb_Newworkbook
        '
        Me.rb_Newworkbook.AutoSize = True
        Me.rb_Newworkbook.Location = New System.Drawing.Point(229, 17)
        Me.rb_Newworkbook.Name = "rb_Newworkbook"
        Me.rb_Newworkbook.Size = New System.Drawing.Size(97, 17)
        Me.rb_Newworkbook.TabIndex = 1
        Me.rb_Newworkbook.Text = "New workbook"
        Me.rb_Newworkbook.UseVisualStyleBackColor = True
        '
        'rb_ActiveWorkbook
        '
        Me.rb_ActiveWorkbook.AutoSize = True
        Me.rb_ActiveWorkbook.Checked = True
        Me.rb_ActiveWorkbook.Location = New System.Drawing.Point(102, 17)
        Me.rb_ActiveWorkbook.Name = "rb_ActiveWorkbook"
        Me.rb_ActiveWorkbook.Size = New System.Drawing.Size(105, 17)
        Me.rb_ActiveWorkbook.TabIndex = 0
        Me.rb_ActiveWorkbook.TabStop = True
        Me.rb_ActiveWorkbook.Text = "Active workbook"
        Me.rb_ActiveWorkbook.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Btn_Clear)
        Me.GroupBox2.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Btn_Down)
        Me.GroupBox2.Controls.Add(Me.Btn_Up)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lb_OrderFields)
        Me.GroupBox2.Controls.Add(Me.chkl_SelectFields)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 132)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(563, 194)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Fields :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(8, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 75
        Me.Label12.Text = "STEP 3:"
        '
        'Btn_Clear
        '
        Me.Btn_Clear.Location = New System.Drawing.Point(429, 167)
        Me.Btn_Clear.Name = "Btn_Clear"
        Me.Btn_Clear.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Clear.TabIndex = 74
        Me.Btn_Clear.Text = "Clear"
        Me.Btn_Clear.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(53, 172)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 73
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Btn_Down
        '
        Me.Btn_Down.FlatAppearance.BorderSize = 0
        Me.Btn_Down.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Down.Image = My.Resources.Resources.arrow_down
        Me.Btn_Down.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Down.Location = New System.Drawing.Point(514, 106)
        Me.Btn_Down.Name = "Btn_Down"
        Me.Btn_Down.Size = New System.Drawing.Size(36, 43)
        Me.Btn_Down.TabIndex = 72
        Me.Btn_Down.UseVisualStyleBackColor = True
        '
        'Btn_Up
        '
        Me.Btn_Up.FlatAppearance.BorderSize = 0
        Me.Btn_Up.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Up.Image = My.Resources.Resources.arrow_top
        Me.Btn_Up.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Up.Location = New System.Drawing.Point(514, 55)
        Me.Btn_Up.Name = "Btn_Up"
        Me.Btn_Up.Size = New System.Drawing.Size(36, 36)
        Me.Btn_Up.TabIndex = 71
        Me.Btn_Up.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(291, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "Order Fields :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(74, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "Select Fields :"
        '
        'lb_OrderFields
        '
        Me.lb_OrderFields.FormattingEnabled = True
        Me.lb_OrderFields.Location = New System.Drawing.Point(294, 43)
        Me.lb_OrderFields.Name = "lb_OrderFields"
        Me.lb_OrderFields.Size = New System.Drawing.Size(210, 121)
        Me.lb_OrderFields.TabIndex = 68
        '
        'chkl_SelectFields
        '
        Me.chkl_SelectFields.CheckOnClick = True
        Me.chkl_SelectFields.FormattingEnabled = True
        Me.chkl_SelectFields.Location = New System.Drawing.Point(53, 43)
        Me.chkl_SelectFields.Name = "chkl_SelectFields"
        Me.chkl_SelectFields.Size = New System.Drawing.Size(210, 124)
        Me.chkl_SelectFields.TabIndex = 67
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.9781!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 81.0219!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Help, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Cancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_ok, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 592)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(568, 34)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(68, 28)
        Me.btn_Help.TabIndex = 1
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(475, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(90, 28)
        Me.btn_Cancel.TabIndex = 0
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_ok
        '
        Me.btn_ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_ok.Location = New System.Drawing.Point(396, 3)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(73, 28)
        Me.btn_ok.TabIndex = 2
        Me.btn_ok.Text = "Ok"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.btn_BrowseWorkbook)
        Me.GroupBox5.Controls.Add(Me.txt_WorkbookPath)
        Me.GroupBox5.Controls.Add(Me.rb_SelectWorkbook)
        Me.GroupBox5.Controls.Add(Me.rb_CurrentWorkbook)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(568, 70)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select Input Workbook :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(8, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "STEP 1:"
        '
        'btn_BrowseWorkbook
        '
        Me.btn_BrowseWorkbook.Location = New System.Drawing.Point(475, 41)
        Me.btn_BrowseWorkbook.Name = "btn_BrowseWorkbook"
        Me.btn_BrowseWorkbook.Size = New System.Drawing.Size(75, 23)
        Me.btn_BrowseWorkbook.TabIndex = 7
        Me.btn_BrowseWorkbook.Text = "Browse"
        Me.btn_BrowseWorkbook.UseVisualStyleBackColor = True
        Me.btn_BrowseWorkbook.Visible = False
        '
        'txt_WorkbookPath
        '
        Me.txt_WorkbookPath.Location = New System.Drawing.Point(183, 43)
        Me.txt_WorkbookPath.Name = "txt_WorkbookPath"
        Me.txt_WorkbookPath.Size = New System.Drawing.Size(286, 20)
        Me.txt_WorkbookPath.TabIndex = 6
        Me.txt_WorkbookPath.Visible = False
        '
        'rb_SelectWorkbook
        '
        Me.rb_SelectWorkbook.AutoSize = True
        Me.rb_SelectWorkbook.Location = New System.Drawing.Point(236, 19)
        Me.rb_SelectWorkbook.Name = "rb_SelectWorkbook"
        Me.rb_SelectWorkbook.Size = New System.Drawing.Size(104, 17)
        Me.rb_SelectWorkbook.TabIndex = 5
        Me.rb_SelectWorkbook.Text = "Other Workbook"
        Me.rb_SelectWorkbook.UseVisualStyleBackColor = True
        '
        'rb_CurrentWorkbook
        '
        Me.rb_CurrentWorkbook.AutoSize = True
        Me.rb_CurrentWorkbook.Checked = True
        Me.rb_CurrentWorkbook.Location = New System.Drawing.Point(69, 19)
        Me.rb_CurrentWorkbook.Name = "rb_CurrentWorkbook"
        Me.rb_CurrentWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.rb_CurrentWorkbook.TabIndex = 4
        Me.rb_CurrentWorkbook.TabStop = True
        Me.rb_CurrentWorkbook.Text = "Active Workbook"
        Me.rb_CurrentWorkbook.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(77, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 28)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_ExtractColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 634)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ExtractColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Extract Columns"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_Range.ResumeLayout(False)
        Me.Grp_Range.PerformLayout()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.Grp_DateField.ResumeLayout(False)
        Me.Grp_DateField.PerformLayout()
        Me.Grp_Numeric.ResumeLayout(False)
        Me.Grp_Numeric.PerformLayout()
        Me.grp_CharSelection.ResumeLayout(False)
        Me.grp_CharSelection.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
