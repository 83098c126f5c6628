Partial Class FrmDataIdentifyDuplicatesNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDataIdentifyDuplicatesNew))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstGrpAvlFlds = New System.Windows.Forms.ListBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.buttonHelp = New System.Windows.Forms.Button
        Me.buttonCancel = New System.Windows.Forms.Button
        Me.buttonOK = New System.Windows.Forms.Button
        Me.TabCtrlDataIdentifyDuplicates = New System.Windows.Forms.CustomTabControl
        Me.FindDuplicateValues = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Rb_WithBlank = New System.Windows.Forms.RadioButton
        Me.Rb_WithoutBlank = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Chk_GroupBy = New System.Windows.Forms.CheckBox
        Me.Rb_AddUniqueInAll = New System.Windows.Forms.RadioButton
        Me.Rb_AddUniqueInDuplicates = New System.Windows.Forms.RadioButton
        Me.Chk_3DReports = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton
        Me.RadioSummary = New System.Windows.Forms.RadioButton
        Me.RadioDetails = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboFieldToDetect = New System.Windows.Forms.CheckedListBox
        Me.cboSortBy = New System.Windows.Forms.ComboBox
        Me.lblSort = New System.Windows.Forms.Label
        Me.lblFieldtoDetect = New System.Windows.Forms.Label
        Me.Group = New System.Windows.Forms.TabPage
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox
        Me.lstGrpSelFlds = New System.Windows.Forms.ListBox
        Me.BtnGroupPrioritizeDown = New System.Windows.Forms.Button
        Me.BtnGroupPrioritizeUp = New System.Windows.Forms.Button
        Me.BtnGroupDLeftArrow = New System.Windows.Forms.Button
        Me.BtnGroupSLeftArrow = New System.Windows.Forms.Button
        Me.BtnGroupDRightArrow = New System.Windows.Forms.Button
        Me.BtnGroupSRightArrow = New System.Windows.Forms.Button
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox
        Me.ConditionRange = New System.Windows.Forms.TabPage
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox
        Me.txtTo = New System.Windows.Forms.NumericUpDown
        Me.txtFrom = New System.Windows.Forms.NumericUpDown
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.OptRange = New System.Windows.Forms.RadioButton
        Me.OptAll = New System.Windows.Forms.RadioButton
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblEnterQuery = New System.Windows.Forms.Label
        Me.txtCondition = New System.Windows.Forms.TextBox
        Me.CmdFX = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabCtrlDataIdentifyDuplicates.SuspendLayout()
        Me.FindDuplicateValues.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Group.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(333, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Selected Fields:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(53, 20)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 16)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Available Fields:"
        '
        'lstGrpAvlFlds
        '
        Me.lstGrpAvlFlds.FormattingEnabled = True
        Me.lstGrpAvlFlds.ItemHeight = 16
        Me.lstGrpAvlFlds.Location = New System.Drawing.Point(16, 55)
        Me.lstGrpAvlFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstGrpAvlFlds.Name = "lstGrpAvlFlds"
        Me.lstGrpAvlFlds.Size = New System.Drawing.Size(199, 292)
        Me.lstGrpAvlFlds.TabIndex = 33
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabCtrlDataIdentifyDuplicates, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(596, 528)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.buttonHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.buttonCancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.buttonOK, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 485)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(588, 39)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(111, 4)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(105, 34)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(4, 4)
        Me.buttonHelp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(99, 34)
        Me.buttonHelp.TabIndex = 1
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(485, 4)
        Me.buttonCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(99, 34)
        Me.buttonCancel.TabIndex = 3
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(378, 4)
        Me.buttonOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(99, 34)
        Me.buttonOK.TabIndex = 2
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'TabCtrlDataIdentifyDuplicates
        '
        Me.TabCtrlDataIdentifyDuplicates.Controls.Add(Me.FindDuplicateValues)
        Me.TabCtrlDataIdentifyDuplicates.Controls.Add(Me.Group)
        Me.TabCtrlDataIdentifyDuplicates.Controls.Add(Me.TabPage1)
        Me.TabCtrlDataIdentifyDuplicates.Controls.Add(Me.ConditionRange)
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.FocusTrack = False
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.HotTrack = True
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.Opacity = 1.0!
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.Overlap = 16
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.Radius = 16
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.ShowTabCloser = False
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabCtrlDataIdentifyDuplicates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCtrlDataIdentifyDuplicates.HotTrack = True
        Me.TabCtrlDataIdentifyDuplicates.Location = New System.Drawing.Point(4, 4)
        Me.TabCtrlDataIdentifyDuplicates.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabCtrlDataIdentifyDuplicates.Name = "TabCtrlDataIdentifyDuplicates"
        Me.TabCtrlDataIdentifyDuplicates.SelectedIndex = 0
        Me.TabCtrlDataIdentifyDuplicates.Size = New System.Drawing.Size(588, 473)
        Me.TabCtrlDataIdentifyDuplicates.TabIndex = 4
        '
        'FindDuplicateValues
        '
        Me.FindDuplicateValues.AccessibleName = "tabCtrlFindDuplicateValues"
        Me.FindDuplicateValues.BackColor = System.Drawing.SystemColors.Control
        Me.FindDuplicateValues.Controls.Add(Me.GroupBox3)
        Me.FindDuplicateValues.Controls.Add(Me.GroupBox2)
        Me.FindDuplicateValues.Controls.Add(Me.Chk_3DReports)
        Me.FindDuplicateValues.Controls.Add(Me.Label5)
        Me.FindDuplicateValues.Controls.Add(Me.Grp_ResultOption)
        Me.FindDuplicateValues.Controls.Add(Me.RadioSummary)
        Me.FindDuplicateValues.Controls.Add(Me.RadioDetails)
        Me.FindDuplicateValues.Controls.Add(Me.GroupBox1)
        Me.FindDuplicateValues.Location = New System.Drawing.Point(4, 30)
        Me.FindDuplicateValues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FindDuplicateValues.Name = "FindDuplicateValues"
        Me.FindDuplicateValues.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FindDuplicateValues.Size = New System.Drawing.Size(580, 439)
        Me.FindDuplicateValues.TabIndex = 0
        Me.FindDuplicateValues.Text = "Input"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Rb_WithBlank)
        Me.GroupBox3.Controls.Add(Me.Rb_WithoutBlank)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 478)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(567, 47)
        Me.GroupBox3.TabIndex = 77
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Display Results :"
        Me.GroupBox3.Visible = False
        '
        'Rb_WithBlank
        '
        Me.Rb_WithBlank.AutoSize = True
        Me.Rb_WithBlank.Location = New System.Drawing.Point(272, 17)
        Me.Rb_WithBlank.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_WithBlank.Name = "Rb_WithBlank"
        Me.Rb_WithBlank.Size = New System.Drawing.Size(98, 20)
        Me.Rb_WithBlank.TabIndex = 1
        Me.Rb_WithBlank.TabStop = True
        Me.Rb_WithBlank.Text = "With Blanks"
        Me.Rb_WithBlank.UseVisualStyleBackColor = True
        '
        'Rb_WithoutBlank
        '
        Me.Rb_WithoutBlank.AutoSize = True
        Me.Rb_WithoutBlank.Checked = True
        Me.Rb_WithoutBlank.Location = New System.Drawing.Point(113, 17)
        Me.Rb_WithoutBlank.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_WithoutBlank.Name = "Rb_WithoutBlank"
        Me.Rb_WithoutBlank.Size = New System.Drawing.Size(116, 20)
        Me.Rb_WithoutBlank.TabIndex = 0
        Me.Rb_WithoutBlank.TabStop = True
        Me.Rb_WithoutBlank.Text = "Without Blanks"
        Me.Rb_WithoutBlank.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_GroupBy)
        Me.GroupBox2.Controls.Add(Me.Rb_AddUniqueInAll)
        Me.GroupBox2.Controls.Add(Me.Rb_AddUniqueInDuplicates)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 297)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(564, 47)
        Me.GroupBox2.TabIndex = 76
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Add Unique Serial No :"
        '
        'Chk_GroupBy
        '
        Me.Chk_GroupBy.AutoSize = True
        Me.Chk_GroupBy.Location = New System.Drawing.Point(424, 20)
        Me.Chk_GroupBy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_GroupBy.Name = "Chk_GroupBy"
        Me.Chk_GroupBy.Size = New System.Drawing.Size(85, 20)
        Me.Chk_GroupBy.TabIndex = 2
        Me.Chk_GroupBy.Text = "Group By"
        Me.Chk_GroupBy.UseVisualStyleBackColor = True
        '
        'Rb_AddUniqueInAll
        '
        Me.Rb_AddUniqueInAll.AutoSize = True
        Me.Rb_AddUniqueInAll.Location = New System.Drawing.Point(269, 20)
        Me.Rb_AddUniqueInAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_AddUniqueInAll.Name = "Rb_AddUniqueInAll"
        Me.Rb_AddUniqueInAll.Size = New System.Drawing.Size(56, 20)
        Me.Rb_AddUniqueInAll.TabIndex = 1
        Me.Rb_AddUniqueInAll.Text = "In All"
        Me.Rb_AddUniqueInAll.UseVisualStyleBackColor = True
        '
        'Rb_AddUniqueInDuplicates
        '
        Me.Rb_AddUniqueInDuplicates.AutoSize = True
        Me.Rb_AddUniqueInDuplicates.Location = New System.Drawing.Point(111, 20)
        Me.Rb_AddUniqueInDuplicates.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_AddUniqueInDuplicates.Name = "Rb_AddUniqueInDuplicates"
        Me.Rb_AddUniqueInDuplicates.Size = New System.Drawing.Size(105, 20)
        Me.Rb_AddUniqueInDuplicates.TabIndex = 0
        Me.Rb_AddUniqueInDuplicates.Text = "In Duplicates"
        Me.Rb_AddUniqueInDuplicates.UseVisualStyleBackColor = True
        '
        'Chk_3DReports
        '
        Me.Chk_3DReports.AutoSize = True
        Me.Chk_3DReports.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_3DReports.Location = New System.Drawing.Point(429, 360)
        Me.Chk_3DReports.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_3DReports.Name = "Chk_3DReports"
        Me.Chk_3DReports.Size = New System.Drawing.Size(97, 20)
        Me.Chk_3DReports.TabIndex = 75
        Me.Chk_3DReports.Text = "3D Reports"
        Me.Chk_3DReports.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(24, 362)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 75
        Me.Label5.Text = "STEP 2:"
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(5, 383)
        Me.Grp_ResultOption.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_ResultOption.Size = New System.Drawing.Size(564, 43)
        Me.Grp_ResultOption.TabIndex = 52
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(269, 14)
        Me.Rb_ExcelSheet.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(99, 20)
        Me.Rb_ExcelSheet.TabIndex = 1
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.AutoSize = True
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ResultForm.Location = New System.Drawing.Point(111, 14)
        Me.Rb_ResultForm.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(100, 20)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'RadioSummary
        '
        Me.RadioSummary.AutoSize = True
        Me.RadioSummary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioSummary.Location = New System.Drawing.Point(275, 360)
        Me.RadioSummary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadioSummary.Name = "RadioSummary"
        Me.RadioSummary.Size = New System.Drawing.Size(85, 20)
        Me.RadioSummary.TabIndex = 4
        Me.RadioSummary.Text = "Summary"
        Me.RadioSummary.UseVisualStyleBackColor = True
        '
        'RadioDetails
        '
        Me.RadioDetails.AutoSize = True
        Me.RadioDetails.Checked = True
        Me.RadioDetails.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioDetails.Location = New System.Drawing.Point(116, 360)
        Me.RadioDetails.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadioDetails.Name = "RadioDetails"
        Me.RadioDetails.Size = New System.Drawing.Size(70, 20)
        Me.RadioDetails.TabIndex = 3
        Me.RadioDetails.TabStop = True
        Me.RadioDetails.Text = "Details"
        Me.RadioDetails.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkSelectAll)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboFieldToDetect)
        Me.GroupBox1.Controls.Add(Me.cboSortBy)
        Me.GroupBox1.Controls.Add(Me.lblSort)
        Me.GroupBox1.Controls.Add(Me.lblFieldtoDetect)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(567, 282)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll.Location = New System.Drawing.Point(37, 255)
        Me.ChkSelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Size = New System.Drawing.Size(219, 20)
        Me.ChkSelectAll.TabIndex = 20
        Me.ChkSelectAll.Text = "Select All (For Exact Duplicates)"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(21, 16)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 74
        Me.Label6.Text = "STEP 1:"
        '
        'cboFieldToDetect
        '
        Me.cboFieldToDetect.CheckOnClick = True
        Me.cboFieldToDetect.FormattingEnabled = True
        Me.cboFieldToDetect.Location = New System.Drawing.Point(37, 42)
        Me.cboFieldToDetect.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboFieldToDetect.Name = "cboFieldToDetect"
        Me.cboFieldToDetect.Size = New System.Drawing.Size(495, 191)
        Me.cboFieldToDetect.TabIndex = 4
        '
        'cboSortBy
        '
        Me.cboSortBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortBy.FormattingEnabled = True
        Me.cboSortBy.Items.AddRange(New Object() {"Asc", "Desc"})
        Me.cboSortBy.Location = New System.Drawing.Point(212, 65)
        Me.cboSortBy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboSortBy.Name = "cboSortBy"
        Me.cboSortBy.Size = New System.Drawing.Size(220, 24)
        Me.cboSortBy.TabIndex = 3
        '
        'lblSort
        '
        Me.lblSort.AutoSize = True
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(113, 69)
        Me.lblSort.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(50, 16)
        Me.lblSort.TabIndex = 1
        Me.lblSort.Text = "&Sort By"
        '
        'lblFieldtoDetect
        '
        Me.lblFieldtoDetect.AutoSize = True
        Me.lblFieldtoDetect.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoDetect.Location = New System.Drawing.Point(92, 16)
        Me.lblFieldtoDetect.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFieldtoDetect.Name = "lblFieldtoDetect"
        Me.lblFieldtoDetect.Size = New System.Drawing.Size(93, 16)
        Me.lblFieldtoDetect.TabIndex = 0
        Me.lblFieldtoDetect.Text = "Field to &Detect"
        '
        'Group
        '
        Me.Group.Controls.Add(Me.GrpBoxGroupOn)
        Me.Group.Location = New System.Drawing.Point(4, 30)
        Me.Group.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Group.Name = "Group"
        Me.Group.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Group.Size = New System.Drawing.Size(580, 476)
        Me.Group.TabIndex = 4
        Me.Group.Text = "Group By"
        Me.Group.UseVisualStyleBackColor = True
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Controls.Add(Me.Label2)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpAvlFlds)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupPrioritizeDown)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupPrioritizeUp)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupDLeftArrow)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupSLeftArrow)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupDRightArrow)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupSRightArrow)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(4, 4)
        Me.GrpBoxGroupOn.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(572, 468)
        Me.GrpBoxGroupOn.TabIndex = 8
        Me.GrpBoxGroupOn.TabStop = False
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.ItemHeight = 16
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(297, 55)
        Me.lstGrpSelFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(199, 292)
        Me.lstGrpSelFlds.TabIndex = 34
        '
        'BtnGroupPrioritizeDown
        '
        Me.BtnGroupPrioritizeDown.Image = CType(resources.GetObject("BtnGroupPrioritizeDown.Image"), System.Drawing.Image)
        Me.BtnGroupPrioritizeDown.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupPrioritizeDown.Location = New System.Drawing.Point(505, 175)
        Me.BtnGroupPrioritizeDown.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnGroupPrioritizeDown.Name = "BtnGroupPrioritizeDown"
        Me.BtnGroupPrioritizeDown.Size = New System.Drawing.Size(40, 57)
        Me.BtnGroupPrioritizeDown.TabIndex = 32
        Me.BtnGroupPrioritizeDown.UseVisualStyleBackColor = True
        '
        'BtnGroupPrioritizeUp
        '
        Me.BtnGroupPrioritizeUp.ForeColor = System.Drawing.Color.Black
        Me.BtnGroupPrioritizeUp.Image = CType(resources.GetObject("BtnGroupPrioritizeUp.Image"), System.Drawing.Image)
        Me.BtnGroupPrioritizeUp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupPrioritizeUp.Location = New System.Drawing.Point(505, 118)
        Me.BtnGroupPrioritizeUp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnGroupPrioritizeUp.Name = "BtnGroupPrioritizeUp"
        Me.BtnGroupPrioritizeUp.Size = New System.Drawing.Size(40, 57)
        Me.BtnGroupPrioritizeUp.TabIndex = 31
        Me.BtnGroupPrioritizeUp.UseVisualStyleBackColor = True
        '
        'BtnGroupDLeftArrow
        '
        Me.BtnGroupDLeftArrow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupDLeftArrow.Location = New System.Drawing.Point(223, 226)
        Me.BtnGroupDLeftArrow.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnGroupDLeftArrow.Name = "BtnGroupDLeftArrow"
        Me.BtnGroupDLeftArrow.Size = New System.Drawing.Size(67, 38)
        Me.BtnGroupDLeftArrow.TabIndex = 29
        Me.BtnGroupDLeftArrow.Text = "<<"
        Me.BtnGroupDLeftArrow.UseVisualStyleBackColor = True
        '
        'BtnGroupSLeftArrow
        '
        Me.BtnGroupSLeftArrow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupSLeftArrow.Location = New System.Drawing.Point(223, 188)
        Me.BtnGroupSLeftArrow.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnGroupSLeftArrow.Name = "BtnGroupSLeftArrow"
        Me.BtnGroupSLeftArrow.Size = New System.Drawing.Size(67, 38)
        Me.BtnGroupSLeftArrow.TabIndex = 28
        Me.BtnGroupSLeftArrow.Text = "<"
        Me.BtnGroupSLeftArrow.UseVisualStyleBackColor = True
        '
        'BtnGroupDRightArrow
        '
        Me.BtnGroupDRightArrow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupDRightArrow.Location = New System.Drawing.Point(223, 150)
        Me.BtnGroupDRightArrow.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnGroupDRightArrow.Name = "BtnGroupDRightArrow"
        Me.BtnGroupDRightArrow.Size = New System.Drawing.Size(67, 38)
        Me.BtnGroupDRightArrow.TabIndex = 27
        Me.BtnGroupDRightArrow.Text = ">>"
        Me.BtnGroupDRightArrow.UseVisualStyleBackColor = True
        '
        'BtnGroupSRightArrow
        '
        Me.BtnGroupSRightArrow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupSRightArrow.Location = New System.Drawing.Point(223, 112)
        Me.BtnGroupSRightArrow.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnGroupSRightArrow.Name = "BtnGroupSRightArrow"
        Me.BtnGroupSRightArrow.Size = New System.Drawing.Size(67, 38)
        Me.BtnGroupSRightArrow.TabIndex = 26
        Me.BtnGroupSRightArrow.Text = ">"
        Me.BtnGroupSRightArrow.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(580, 476)
        Me.TabPage1.TabIndex = 5
        Me.TabPage1.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(31, 308)
        Me.Chk_LstSelFldSelAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(85, 20)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(27, 21)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(31, 52)
        Me.Lst_SelInputFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(453, 242)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.ConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 30)
        Me.ConditionRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Size = New System.Drawing.Size(580, 476)
        Me.ConditionRange.TabIndex = 3
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(25, 124)
        Me.GrpBoxRangeDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(544, 162)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(184, 126)
        Me.txtTo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(155, 22)
        Me.txtTo.TabIndex = 5
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(184, 78)
        Me.txtFrom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(155, 22)
        Me.txtFrom.TabIndex = 4
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(145, 128)
        Me.lblTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(27, 16)
        Me.lblTo.TabIndex = 3
        Me.lblTo.Text = "&To:"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(132, 80)
        Me.lblFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(41, 16)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "Fro&m:"
        '
        'OptRange
        '
        Me.OptRange.AutoSize = True
        Me.OptRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptRange.Location = New System.Drawing.Point(25, 78)
        Me.OptRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OptRange.Name = "OptRange"
        Me.OptRange.Size = New System.Drawing.Size(69, 20)
        Me.OptRange.TabIndex = 1
        Me.OptRange.Text = "Range"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'OptAll
        '
        Me.OptAll.AutoSize = True
        Me.OptAll.Checked = True
        Me.OptAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAll.Location = New System.Drawing.Point(25, 33)
        Me.OptAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(43, 20)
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
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(25, 25)
        Me.GrpBoxConditionDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(544, 89)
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
        Me.Label10.Location = New System.Drawing.Point(8, 66)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 17)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(303, 62)
        Me.lblEnterQuery.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(85, 16)
        Me.lblEnterQuery.TabIndex = 1
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(65, 27)
        Me.txtCondition.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(453, 30)
        Me.txtCondition.TabIndex = 1
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(12, 23)
        Me.CmdFX.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(47, 37)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'FrmDataIdentifyDuplicatesNew
        '
        Me.AcceptButton = Me.buttonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(596, 528)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDataIdentifyDuplicatesNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Identify Duplicates"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabCtrlDataIdentifyDuplicates.ResumeLayout(False)
        Me.FindDuplicateValues.ResumeLayout(False)
        Me.FindDuplicateValues.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Group.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
