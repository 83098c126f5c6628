Partial Class Frm_CharacterAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CharacterAnalysis))
        Me.tlp_CharacterAnalysis1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp_CharacterAnalysis2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.tlp_CharacterAnalysis4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.grp_CharacterAnalysis1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Chk_3DReports = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_Contains = New System.Windows.Forms.RadioButton()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Grp_Contains = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Rb_EntireContents = New System.Windows.Forms.RadioButton()
        Me.Rb_CellMatch = New System.Windows.Forms.RadioButton()
        Me.tb_ContainsWith = New System.Windows.Forms.TextBox()
        Me.chk_ContainsWith = New System.Windows.Forms.CheckBox()
        Me.Rb_With = New System.Windows.Forms.RadioButton()
        Me.Grp_With = New System.Windows.Forms.GroupBox()
        Me.tb_BeginsWith = New System.Windows.Forms.TextBox()
        Me.chk_BeginsWith = New System.Windows.Forms.CheckBox()
        Me.tb_EndsWith = New System.Windows.Forms.TextBox()
        Me.rad_AND = New System.Windows.Forms.RadioButton()
        Me.chk_EndsWith = New System.Windows.Forms.CheckBox()
        Me.rad_OR = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmb_AmountColumn = New System.Windows.Forms.ComboBox()
        Me.lb_AnalysisColumn = New System.Windows.Forms.Label()
        Me.SelectField = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox()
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
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.tlp_CharacterAnalysis1.SuspendLayout()
        Me.tlp_CharacterAnalysis2.SuspendLayout()
        Me.tlp_CharacterAnalysis4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.grp_CharacterAnalysis1.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_Contains.SuspendLayout()
        Me.Grp_With.SuspendLayout()
        Me.SelectField.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisClassifyConditionRngedummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlp_CharacterAnalysis1
        '
        Me.tlp_CharacterAnalysis1.ColumnCount = 1
        Me.tlp_CharacterAnalysis1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_CharacterAnalysis1.Controls.Add(Me.tlp_CharacterAnalysis2, 0, 1)
        Me.tlp_CharacterAnalysis1.Controls.Add(Me.tlp_CharacterAnalysis4, 0, 0)
        Me.tlp_CharacterAnalysis1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_CharacterAnalysis1.Location = New System.Drawing.Point(0, 0)
        Me.tlp_CharacterAnalysis1.Name = "tlp_CharacterAnalysis1"
        Me.tlp_CharacterAnalysis1.RowCount = 2
        Me.tlp_CharacterAnalysis1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_CharacterAnalysis1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlp_CharacterAnalysis1.Size = New System.Drawing.Size(422, 471)
        Me.tlp_CharacterAnalysis1.TabIndex = 0
        '
        'tlp_CharacterAnalysis2
        '
        Me.tlp_CharacterAnalysis2.ColumnCount = 4
        Me.tlp_CharacterAnalysis2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.2963!))
        Me.tlp_CharacterAnalysis2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 73.7037!))
        Me.tlp_CharacterAnalysis2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.tlp_CharacterAnalysis2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.tlp_CharacterAnalysis2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.tlp_CharacterAnalysis2.Controls.Add(Me.btn_Help, 0, 0)
        Me.tlp_CharacterAnalysis2.Controls.Add(Me.btn_Cancel, 3, 0)
        Me.tlp_CharacterAnalysis2.Controls.Add(Me.btn_OK, 2, 0)
        Me.tlp_CharacterAnalysis2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_CharacterAnalysis2.Location = New System.Drawing.Point(3, 438)
        Me.tlp_CharacterAnalysis2.Name = "tlp_CharacterAnalysis2"
        Me.tlp_CharacterAnalysis2.RowCount = 1
        Me.tlp_CharacterAnalysis2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_CharacterAnalysis2.Size = New System.Drawing.Size(416, 30)
        Me.tlp_CharacterAnalysis2.TabIndex = 0
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(72, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 24)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(63, 24)
        Me.btn_Help.TabIndex = 0
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(335, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(78, 24)
        Me.btn_Cancel.TabIndex = 2
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_OK.Location = New System.Drawing.Point(266, 3)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(63, 24)
        Me.btn_OK.TabIndex = 1
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'tlp_CharacterAnalysis4
        '
        Me.tlp_CharacterAnalysis4.ColumnCount = 1
        Me.tlp_CharacterAnalysis4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_CharacterAnalysis4.Controls.Add(Me.TabControl1, 0, 0)
        Me.tlp_CharacterAnalysis4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_CharacterAnalysis4.Location = New System.Drawing.Point(3, 3)
        Me.tlp_CharacterAnalysis4.Name = "tlp_CharacterAnalysis4"
        Me.tlp_CharacterAnalysis4.RowCount = 1
        Me.tlp_CharacterAnalysis4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_CharacterAnalysis4.Size = New System.Drawing.Size(416, 429)
        Me.tlp_CharacterAnalysis4.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.SelectField)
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
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(410, 423)
        Me.TabControl1.TabIndex = 7
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.grp_CharacterAnalysis1)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(402, 392)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'grp_CharacterAnalysis1
        '
        Me.grp_CharacterAnalysis1.Controls.Add(Me.Label7)
        Me.grp_CharacterAnalysis1.Controls.Add(Me.Label5)
        Me.grp_CharacterAnalysis1.Controls.Add(Me.Btn_Add)
        Me.grp_CharacterAnalysis1.Controls.Add(Me.Chk_3DReports)
        Me.grp_CharacterAnalysis1.Controls.Add(Me.Label6)
        Me.grp_CharacterAnalysis1.Controls.Add(Me.Label4)
        Me.grp_CharacterAnalysis1.Controls.Add(Me.Grp_ResultOption)
        Me.grp_CharacterAnalysis1.Controls.Add(Me.GroupBox1)
        Me.grp_CharacterAnalysis1.Controls.Add(Me.cmb_AmountColumn)
        Me.grp_CharacterAnalysis1.Controls.Add(Me.lb_AnalysisColumn)
        Me.grp_CharacterAnalysis1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_CharacterAnalysis1.Location = New System.Drawing.Point(3, 3)
        Me.grp_CharacterAnalysis1.Name = "grp_CharacterAnalysis1"
        Me.grp_CharacterAnalysis1.Size = New System.Drawing.Size(396, 386)
        Me.grp_CharacterAnalysis1.TabIndex = 0
        Me.grp_CharacterAnalysis1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(210, 312)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 81
        Me.Label7.Text = "(CUSTOMIZE)"
        '
        'Chk_3DReports
        '
        Me.Chk_3DReports.AutoSize = True
        Me.Chk_3DReports.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_3DReports.Location = New System.Drawing.Point(8, 317)
        Me.Chk_3DReports.Name = "Chk_3DReports"
        Me.Chk_3DReports.Size = New System.Drawing.Size(80, 17)
        Me.Chk_3DReports.TabIndex = 78
        Me.Chk_3DReports.Text = "3D Reports"
        Me.Chk_3DReports.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(26, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(26, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "STEP 1:"
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(8, 351)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(385, 31)
        Me.Grp_ResultOption.TabIndex = 52
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(164, 9)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(43, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Contains)
        Me.GroupBox1.Controls.Add(Me.Grp_Contains)
        Me.GroupBox1.Controls.Add(Me.Rb_With)
        Me.GroupBox1.Controls.Add(Me.Grp_With)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 73)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(378, 236)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Options"
        '
        'Rb_Contains
        '
        Me.Rb_Contains.AutoSize = True
        Me.Rb_Contains.Location = New System.Drawing.Point(7, 145)
        Me.Rb_Contains.Name = "Rb_Contains"
        Me.Rb_Contains.Size = New System.Drawing.Size(66, 17)
        Me.Rb_Contains.TabIndex = 14
        Me.Rb_Contains.Text = "Contains"
        Me.Rb_Contains.UseVisualStyleBackColor = True
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(292, 312)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(94, 25)
        Me.Btn_Add.TabIndex = 79
        Me.Btn_Add.Text = "Add Conditions"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(138, 340)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(248, 13)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "(Add multiple conditions, using this button)"
        '
        'Grp_Contains
        '
        Me.Grp_Contains.Controls.Add(Me.Label2)
        Me.Grp_Contains.Controls.Add(Me.Rb_EntireContents)
        Me.Grp_Contains.Controls.Add(Me.Rb_CellMatch)
        Me.Grp_Contains.Controls.Add(Me.tb_ContainsWith)
        Me.Grp_Contains.Controls.Add(Me.chk_ContainsWith)
        Me.Grp_Contains.Location = New System.Drawing.Point(7, 162)
        Me.Grp_Contains.Name = "Grp_Contains"
        Me.Grp_Contains.Size = New System.Drawing.Size(365, 70)
        Me.Grp_Contains.TabIndex = 14
        Me.Grp_Contains.TabStop = False
        Me.Grp_Contains.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Find Options :"
        '
        'Rb_EntireContents
        '
        Me.Rb_EntireContents.AutoSize = True
        Me.Rb_EntireContents.Checked = True
        Me.Rb_EntireContents.Location = New System.Drawing.Point(133, 46)
        Me.Rb_EntireContents.Name = "Rb_EntireContents"
        Me.Rb_EntireContents.Size = New System.Drawing.Size(117, 17)
        Me.Rb_EntireContents.TabIndex = 10
        Me.Rb_EntireContents.TabStop = True
        Me.Rb_EntireContents.Text = "Entire Cell Contents"
        Me.Rb_EntireContents.UseVisualStyleBackColor = True
        '
        'Rb_CellMatch
        '
        Me.Rb_CellMatch.AutoSize = True
        Me.Rb_CellMatch.Location = New System.Drawing.Point(261, 46)
        Me.Rb_CellMatch.Name = "Rb_CellMatch"
        Me.Rb_CellMatch.Size = New System.Drawing.Size(86, 17)
        Me.Rb_CellMatch.TabIndex = 9
        Me.Rb_CellMatch.Text = "Cell Contains"
        Me.Rb_CellMatch.UseVisualStyleBackColor = True
        '
        'tb_ContainsWith
        '
        Me.tb_ContainsWith.Location = New System.Drawing.Point(133, 15)
        Me.tb_ContainsWith.Name = "tb_ContainsWith"
        Me.tb_ContainsWith.Size = New System.Drawing.Size(214, 20)
        Me.tb_ContainsWith.TabIndex = 5
        '
        'chk_ContainsWith
        '
        Me.chk_ContainsWith.AutoSize = True
        Me.chk_ContainsWith.Location = New System.Drawing.Point(34, 15)
        Me.chk_ContainsWith.Name = "chk_ContainsWith"
        Me.chk_ContainsWith.Size = New System.Drawing.Size(67, 17)
        Me.chk_ContainsWith.TabIndex = 8
        Me.chk_ContainsWith.Text = "Contains"
        Me.chk_ContainsWith.UseVisualStyleBackColor = True
        '
        'Rb_With
        '
        Me.Rb_With.AutoSize = True
        Me.Rb_With.Checked = True
        Me.Rb_With.Location = New System.Drawing.Point(7, 19)
        Me.Rb_With.Name = "Rb_With"
        Me.Rb_With.Size = New System.Drawing.Size(47, 17)
        Me.Rb_With.TabIndex = 13
        Me.Rb_With.TabStop = True
        Me.Rb_With.Text = "With"
        Me.Rb_With.UseVisualStyleBackColor = True
        '
        'Grp_With
        '
        Me.Grp_With.Controls.Add(Me.tb_BeginsWith)
        Me.Grp_With.Controls.Add(Me.chk_BeginsWith)
        Me.Grp_With.Controls.Add(Me.tb_EndsWith)
        Me.Grp_With.Controls.Add(Me.rad_AND)
        Me.Grp_With.Controls.Add(Me.chk_EndsWith)
        Me.Grp_With.Controls.Add(Me.rad_OR)
        Me.Grp_With.Controls.Add(Me.Label1)
        Me.Grp_With.Location = New System.Drawing.Point(7, 36)
        Me.Grp_With.Name = "Grp_With"
        Me.Grp_With.Size = New System.Drawing.Size(365, 100)
        Me.Grp_With.TabIndex = 13
        Me.Grp_With.TabStop = False
        '
        'tb_BeginsWith
        '
        Me.tb_BeginsWith.Location = New System.Drawing.Point(133, 15)
        Me.tb_BeginsWith.Name = "tb_BeginsWith"
        Me.tb_BeginsWith.Size = New System.Drawing.Size(214, 20)
        Me.tb_BeginsWith.TabIndex = 3
        '
        'chk_BeginsWith
        '
        Me.chk_BeginsWith.AutoSize = True
        Me.chk_BeginsWith.Location = New System.Drawing.Point(34, 15)
        Me.chk_BeginsWith.Name = "chk_BeginsWith"
        Me.chk_BeginsWith.Size = New System.Drawing.Size(83, 17)
        Me.chk_BeginsWith.TabIndex = 6
        Me.chk_BeginsWith.Text = "Begins With"
        Me.chk_BeginsWith.UseVisualStyleBackColor = True
        '
        'tb_EndsWith
        '
        Me.tb_EndsWith.Location = New System.Drawing.Point(133, 44)
        Me.tb_EndsWith.Name = "tb_EndsWith"
        Me.tb_EndsWith.Size = New System.Drawing.Size(214, 20)
        Me.tb_EndsWith.TabIndex = 4
        '
        'rad_AND
        '
        Me.rad_AND.AutoSize = True
        Me.rad_AND.Location = New System.Drawing.Point(133, 73)
        Me.rad_AND.Name = "rad_AND"
        Me.rad_AND.Size = New System.Drawing.Size(44, 17)
        Me.rad_AND.TabIndex = 0
        Me.rad_AND.Text = "And"
        Me.rad_AND.UseVisualStyleBackColor = True
        '
        'chk_EndsWith
        '
        Me.chk_EndsWith.AutoSize = True
        Me.chk_EndsWith.Location = New System.Drawing.Point(34, 46)
        Me.chk_EndsWith.Name = "chk_EndsWith"
        Me.chk_EndsWith.Size = New System.Drawing.Size(75, 17)
        Me.chk_EndsWith.TabIndex = 7
        Me.chk_EndsWith.Text = "Ends With"
        Me.chk_EndsWith.UseVisualStyleBackColor = True
        '
        'rad_OR
        '
        Me.rad_OR.AutoSize = True
        Me.rad_OR.Location = New System.Drawing.Point(183, 73)
        Me.rad_OR.Name = "rad_OR"
        Me.rad_OR.Size = New System.Drawing.Size(36, 17)
        Me.rad_OR.TabIndex = 1
        Me.rad_OR.Text = "Or"
        Me.rad_OR.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(57, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Select By"
        '
        'cmb_AmountColumn
        '
        Me.cmb_AmountColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_AmountColumn.FormattingEnabled = True
        Me.cmb_AmountColumn.Location = New System.Drawing.Point(148, 28)
        Me.cmb_AmountColumn.Name = "cmb_AmountColumn"
        Me.cmb_AmountColumn.Size = New System.Drawing.Size(238, 21)
        Me.cmb_AmountColumn.TabIndex = 10
        '
        'lb_AnalysisColumn
        '
        Me.lb_AnalysisColumn.AutoSize = True
        Me.lb_AnalysisColumn.Location = New System.Drawing.Point(16, 30)
        Me.lb_AnalysisColumn.Name = "lb_AnalysisColumn"
        Me.lb_AnalysisColumn.Size = New System.Drawing.Size(116, 13)
        Me.lb_AnalysisColumn.TabIndex = 9
        Me.lb_AnalysisColumn.Text = "Select Character Fields"
        '
        'SelectField
        '
        Me.SelectField.BackColor = System.Drawing.SystemColors.Control
        Me.SelectField.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.SelectField.Controls.Add(Me.Label3)
        Me.SelectField.Controls.Add(Me.Lst_SelInputFld)
        Me.SelectField.Location = New System.Drawing.Point(4, 27)
        Me.SelectField.Name = "SelectField"
        Me.SelectField.Size = New System.Drawing.Size(402, 370)
        Me.SelectField.TabIndex = 3
        Me.SelectField.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(26, 263)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 41
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(23, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(26, 48)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 199)
        Me.Lst_SelInputFld.TabIndex = 39
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlClassifyConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(402, 370)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Location = New System.Drawing.Point(11, 6)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Size = New System.Drawing.Size(405, 291)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabIndex = 0
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabStop = False
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(15, 138)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(322, 130)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(239, 81)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(77, 20)
        Me.txtTo.TabIndex = 5
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(138, 81)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(66, 20)
        Me.txtFrom.TabIndex = 4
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
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(15, 19)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(384, 72)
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
        Me.Label10.Location = New System.Drawing.Point(6, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(294, 50)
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
        Me.txtCondition.Size = New System.Drawing.Size(314, 25)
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
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_CharacterAnalysis
        '
        Me.AcceptButton = Me.btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(422, 471)
        Me.Controls.Add(Me.tlp_CharacterAnalysis1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CharacterAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Character"
        Me.tlp_CharacterAnalysis1.ResumeLayout(False)
        Me.tlp_CharacterAnalysis2.ResumeLayout(False)
        Me.tlp_CharacterAnalysis4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.grp_CharacterAnalysis1.ResumeLayout(False)
        Me.grp_CharacterAnalysis1.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_Contains.ResumeLayout(False)
        Me.Grp_Contains.PerformLayout()
        Me.Grp_With.ResumeLayout(False)
        Me.Grp_With.PerformLayout()
        Me.SelectField.ResumeLayout(False)
        Me.SelectField.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
