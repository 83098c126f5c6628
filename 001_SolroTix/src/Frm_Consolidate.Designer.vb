Partial Class Frm_Consolidate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Consolidate))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.Btn_Cancel = New System.Windows.Forms.Button
        Me.Btn_Help = New System.Windows.Forms.Button
        Me.Btn_OK = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl
        Me.Input = New System.Windows.Forms.TabPage
        Me.Chk_SigleAppendFiles = New System.Windows.Forms.CheckBox
        Me.Rb_AllWorkbook = New System.Windows.Forms.RadioButton
        Me.Rb_ActiveWorkbook = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Grp_Workbook = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Chk_Input_SelectAll = New System.Windows.Forms.CheckBox
        Me.lstSelFlds = New System.Windows.Forms.ListBox
        Me.cboAppendSecondaryFile = New System.Windows.Forms.ComboBox
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Rb_Details = New System.Windows.Forms.RadioButton
        Me.Rb_Summary = New System.Windows.Forms.RadioButton
        Me.Chlb_SummaryFld = New System.Windows.Forms.CheckedListBox
        Me.Lbl_GroupBefore = New System.Windows.Forms.Label
        Me.Lbl_SummaryField = New System.Windows.Forms.Label
        Me.Lbl_PriSheet = New System.Windows.Forms.Label
        Me.Cbo_PrimarySheet = New System.Windows.Forms.ComboBox
        Me.Cbo_GroupByFld = New System.Windows.Forms.ComboBox
        Me.Grp_ActiveWorkbook = New System.Windows.Forms.GroupBox
        Me.Chlb_SecondarySheet = New System.Windows.Forms.CheckedListBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Grp_AllWorkbook = New System.Windows.Forms.GroupBox
        Me.Chlb_AllSecondarySheet = New System.Windows.Forms.CheckedListBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Chk_MultipleAppendFiles = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Btn_Selectpath = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Txt_FolderPath = New System.Windows.Forms.TextBox
        Me.Txt_WorkBookName = New System.Windows.Forms.TextBox
        Me.Rb_ActWorkbook = New System.Windows.Forms.RadioButton
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Chk_WrhSht_SelectAll = New System.Windows.Forms.CheckBox
        Me.Chk_WorkBookSelection = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Chlb_MB_SecSht = New System.Windows.Forms.CheckedListBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Chk_SourceFile = New System.Windows.Forms.CheckBox
        Me.Chlb_MultipleWorkbook2 = New System.Windows.Forms.ComboBox
        Me.Chk_MB_SecSht_SelectAll = New System.Windows.Forms.CheckBox
        Me.Mul_lstSelFlds = New System.Windows.Forms.ListBox
        Me.Chlb_MultipleWorkbook = New System.Windows.Forms.CheckedListBox
        Me.Cbo_SecondaryFile = New System.Windows.Forms.ComboBox
        Me.Chk_MB_SumFld_SelectAll = New System.Windows.Forms.CheckBox
        Me.Chlb_MB_SumFld = New System.Windows.Forms.CheckedListBox
        Me.Cbo_MB_GrpFld = New System.Windows.Forms.ComboBox
        Me.Cbo_MB_PriSht = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Cbo_ActWorkbook = New System.Windows.Forms.ComboBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox
        Me.txtTo = New System.Windows.Forms.NumericUpDown
        Me.txtFrom = New System.Windows.Forms.NumericUpDown
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.OptRange = New System.Windows.Forms.RadioButton
        Me.OptAll = New System.Windows.Forms.RadioButton
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblEnterQuery = New System.Windows.Forms.Label
        Me.txtCondition = New System.Windows.Forms.TextBox
        Me.CmdFX = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.GroupBy = New System.Windows.Forms.TabPage
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.Grp_Workbook.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_ActiveWorkbook.SuspendLayout()
        Me.Grp_AllWorkbook.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBy.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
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
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_OK, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 492)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(584, 42)
        Me.TableLayoutPanel2.TabIndex = 0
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
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Cancel.Location = New System.Drawing.Point(507, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(74, 36)
        Me.Btn_Cancel.TabIndex = 7
        Me.Btn_Cancel.Text = "&Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(74, 36)
        Me.Btn_Help.TabIndex = 5
        Me.Btn_Help.Text = "&Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_OK.Location = New System.Drawing.Point(427, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(74, 36)
        Me.Btn_OK.TabIndex = 6
        Me.Btn_OK.Text = "O&K"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.GroupBy)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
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
        Me.TabControl1.Size = New System.Drawing.Size(584, 483)
        Me.TabControl1.TabIndex = 4
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Chk_SigleAppendFiles)
        Me.Input.Controls.Add(Me.Rb_AllWorkbook)
        Me.Input.Controls.Add(Me.Rb_ActiveWorkbook)
        Me.Input.Controls.Add(Me.Label2)
        Me.Input.Controls.Add(Me.Label1)
        Me.Input.Controls.Add(Me.Grp_Workbook)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(576, 452)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Chk_SigleAppendFiles
        '
        Me.Chk_SigleAppendFiles.AutoSize = True
        Me.Chk_SigleAppendFiles.Location = New System.Drawing.Point(30, 378)
        Me.Chk_SigleAppendFiles.Name = "Chk_SigleAppendFiles"
        Me.Chk_SigleAppendFiles.Size = New System.Drawing.Size(87, 17)
        Me.Chk_SigleAppendFiles.TabIndex = 25
        Me.Chk_SigleAppendFiles.Text = "Append Files"
        Me.Chk_SigleAppendFiles.UseVisualStyleBackColor = True
        '
        'Rb_AllWorkbook
        '
        Me.Rb_AllWorkbook.AutoSize = True
        Me.Rb_AllWorkbook.Location = New System.Drawing.Point(320, 4)
        Me.Rb_AllWorkbook.Name = "Rb_AllWorkbook"
        Me.Rb_AllWorkbook.Size = New System.Drawing.Size(120, 17)
        Me.Rb_AllWorkbook.TabIndex = 21
        Me.Rb_AllWorkbook.Text = "From All Workbooks"
        Me.Rb_AllWorkbook.UseVisualStyleBackColor = True
        Me.Rb_AllWorkbook.Visible = False
        '
        'Rb_ActiveWorkbook
        '
        Me.Rb_ActiveWorkbook.AutoSize = True
        Me.Rb_ActiveWorkbook.Checked = True
        Me.Rb_ActiveWorkbook.Location = New System.Drawing.Point(180, 6)
        Me.Rb_ActiveWorkbook.Name = "Rb_ActiveWorkbook"
        Me.Rb_ActiveWorkbook.Size = New System.Drawing.Size(134, 17)
        Me.Rb_ActiveWorkbook.TabIndex = 20
        Me.Rb_ActiveWorkbook.TabStop = True
        Me.Rb_ActiveWorkbook.Text = "From Active Workbook"
        Me.Rb_ActiveWorkbook.UseVisualStyleBackColor = True
        Me.Rb_ActiveWorkbook.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 416)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(492, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Note : Selected Group By Field and Summary field should be available in the selec" & _
            "ted secondary sheet."
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(171, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Select Consolidate Sheet Options :"
        Me.Label1.Visible = False
        '
        'Grp_Workbook
        '
        Me.Grp_Workbook.Controls.Add(Me.Label13)
        Me.Grp_Workbook.Controls.Add(Me.Label12)
        Me.Grp_Workbook.Controls.Add(Me.Chk_Input_SelectAll)
        Me.Grp_Workbook.Controls.Add(Me.lstSelFlds)
        Me.Grp_Workbook.Controls.Add(Me.cboAppendSecondaryFile)
        Me.Grp_Workbook.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_Workbook.Controls.Add(Me.GroupBox1)
        Me.Grp_Workbook.Controls.Add(Me.Chlb_SummaryFld)
        Me.Grp_Workbook.Controls.Add(Me.Lbl_GroupBefore)
        Me.Grp_Workbook.Controls.Add(Me.Lbl_SummaryField)
        Me.Grp_Workbook.Controls.Add(Me.Lbl_PriSheet)
        Me.Grp_Workbook.Controls.Add(Me.Cbo_PrimarySheet)
        Me.Grp_Workbook.Controls.Add(Me.Cbo_GroupByFld)
        Me.Grp_Workbook.Controls.Add(Me.Grp_ActiveWorkbook)
        Me.Grp_Workbook.Controls.Add(Me.Grp_AllWorkbook)
        Me.Grp_Workbook.Location = New System.Drawing.Point(6, 26)
        Me.Grp_Workbook.Name = "Grp_Workbook"
        Me.Grp_Workbook.Size = New System.Drawing.Size(566, 346)
        Me.Grp_Workbook.TabIndex = 24
        Me.Grp_Workbook.TabStop = False
        Me.Grp_Workbook.Text = "Select the below details :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(20, 63)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 70
        Me.Label13.Text = "STEP 1:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(20, 120)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 69
        Me.Label12.Text = "STEP 2:"
        '
        'Chk_Input_SelectAll
        '
        Me.Chk_Input_SelectAll.AutoSize = True
        Me.Chk_Input_SelectAll.Location = New System.Drawing.Point(308, 321)
        Me.Chk_Input_SelectAll.Name = "Chk_Input_SelectAll"
        Me.Chk_Input_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Input_SelectAll.TabIndex = 67
        Me.Chk_Input_SelectAll.Text = "Select All"
        Me.Chk_Input_SelectAll.UseVisualStyleBackColor = True
        '
        'lstSelFlds
        '
        Me.lstSelFlds.FormattingEnabled = True
        Me.lstSelFlds.Location = New System.Drawing.Point(10, 160)
        Me.lstSelFlds.Name = "lstSelFlds"
        Me.lstSelFlds.Size = New System.Drawing.Size(67, 17)
        Me.lstSelFlds.TabIndex = 29
        Me.lstSelFlds.Visible = False
        '
        'cboAppendSecondaryFile
        '
        Me.cboAppendSecondaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendSecondaryFile.FormattingEnabled = True
        Me.cboAppendSecondaryFile.Location = New System.Drawing.Point(10, 183)
        Me.cboAppendSecondaryFile.Name = "cboAppendSecondaryFile"
        Me.cboAppendSecondaryFile.Size = New System.Drawing.Size(24, 21)
        Me.cboAppendSecondaryFile.TabIndex = 28
        Me.cboAppendSecondaryFile.Visible = False
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(105, 235)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 27
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Details)
        Me.GroupBox1.Controls.Add(Me.Rb_Summary)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 278)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(262, 40)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Display Options"
        Me.GroupBox1.Visible = False
        '
        'Rb_Details
        '
        Me.Rb_Details.AutoSize = True
        Me.Rb_Details.Location = New System.Drawing.Point(179, 17)
        Me.Rb_Details.Name = "Rb_Details"
        Me.Rb_Details.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Details.TabIndex = 1
        Me.Rb_Details.Text = "Details"
        Me.Rb_Details.UseVisualStyleBackColor = True
        '
        'Rb_Summary
        '
        Me.Rb_Summary.AutoSize = True
        Me.Rb_Summary.Checked = True
        Me.Rb_Summary.Location = New System.Drawing.Point(76, 16)
        Me.Rb_Summary.Name = "Rb_Summary"
        Me.Rb_Summary.Size = New System.Drawing.Size(68, 17)
        Me.Rb_Summary.TabIndex = 0
        Me.Rb_Summary.TabStop = True
        Me.Rb_Summary.Text = "Summary"
        Me.Rb_Summary.UseVisualStyleBackColor = True
        '
        'Chlb_SummaryFld
        '
        Me.Chlb_SummaryFld.CheckOnClick = True
        Me.Chlb_SummaryFld.FormattingEnabled = True
        Me.Chlb_SummaryFld.Location = New System.Drawing.Point(105, 120)
        Me.Chlb_SummaryFld.Name = "Chlb_SummaryFld"
        Me.Chlb_SummaryFld.Size = New System.Drawing.Size(162, 109)
        Me.Chlb_SummaryFld.TabIndex = 23
        '
        'Lbl_GroupBefore
        '
        Me.Lbl_GroupBefore.AutoSize = True
        Me.Lbl_GroupBefore.Location = New System.Drawing.Point(6, 82)
        Me.Lbl_GroupBefore.Name = "Lbl_GroupBefore"
        Me.Lbl_GroupBefore.Size = New System.Drawing.Size(87, 13)
        Me.Lbl_GroupBefore.TabIndex = 13
        Me.Lbl_GroupBefore.Text = "Consolidate Field"
        '
        'Lbl_SummaryField
        '
        Me.Lbl_SummaryField.AutoSize = True
        Me.Lbl_SummaryField.Location = New System.Drawing.Point(18, 139)
        Me.Lbl_SummaryField.Name = "Lbl_SummaryField"
        Me.Lbl_SummaryField.Size = New System.Drawing.Size(75, 13)
        Me.Lbl_SummaryField.TabIndex = 12
        Me.Lbl_SummaryField.Text = "Summarize On"
        '
        'Lbl_PriSheet
        '
        Me.Lbl_PriSheet.AutoSize = True
        Me.Lbl_PriSheet.Location = New System.Drawing.Point(21, 31)
        Me.Lbl_PriSheet.Name = "Lbl_PriSheet"
        Me.Lbl_PriSheet.Size = New System.Drawing.Size(72, 13)
        Me.Lbl_PriSheet.TabIndex = 10
        Me.Lbl_PriSheet.Text = "Primary Sheet"
        '
        'Cbo_PrimarySheet
        '
        Me.Cbo_PrimarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PrimarySheet.FormattingEnabled = True
        Me.Cbo_PrimarySheet.Location = New System.Drawing.Point(105, 31)
        Me.Cbo_PrimarySheet.Name = "Cbo_PrimarySheet"
        Me.Cbo_PrimarySheet.Size = New System.Drawing.Size(195, 21)
        Me.Cbo_PrimarySheet.TabIndex = 18
        '
        'Cbo_GroupByFld
        '
        Me.Cbo_GroupByFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_GroupByFld.FormattingEnabled = True
        Me.Cbo_GroupByFld.Location = New System.Drawing.Point(105, 74)
        Me.Cbo_GroupByFld.Name = "Cbo_GroupByFld"
        Me.Cbo_GroupByFld.Size = New System.Drawing.Size(195, 21)
        Me.Cbo_GroupByFld.TabIndex = 15
        '
        'Grp_ActiveWorkbook
        '
        Me.Grp_ActiveWorkbook.Controls.Add(Me.Chlb_SecondarySheet)
        Me.Grp_ActiveWorkbook.Controls.Add(Me.Label11)
        Me.Grp_ActiveWorkbook.Location = New System.Drawing.Point(308, 31)
        Me.Grp_ActiveWorkbook.Name = "Grp_ActiveWorkbook"
        Me.Grp_ActiveWorkbook.Size = New System.Drawing.Size(251, 286)
        Me.Grp_ActiveWorkbook.TabIndex = 24
        Me.Grp_ActiveWorkbook.TabStop = False
        Me.Grp_ActiveWorkbook.Text = "Select Secondary Sheet :"
        '
        'Chlb_SecondarySheet
        '
        Me.Chlb_SecondarySheet.CheckOnClick = True
        Me.Chlb_SecondarySheet.FormattingEnabled = True
        Me.Chlb_SecondarySheet.Location = New System.Drawing.Point(10, 45)
        Me.Chlb_SecondarySheet.Name = "Chlb_SecondarySheet"
        Me.Chlb_SecondarySheet.Size = New System.Drawing.Size(233, 229)
        Me.Chlb_SecondarySheet.TabIndex = 22
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(7, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "STEP 3:"
        '
        'Grp_AllWorkbook
        '
        Me.Grp_AllWorkbook.Controls.Add(Me.Chlb_AllSecondarySheet)
        Me.Grp_AllWorkbook.Location = New System.Drawing.Point(308, 31)
        Me.Grp_AllWorkbook.Name = "Grp_AllWorkbook"
        Me.Grp_AllWorkbook.Size = New System.Drawing.Size(251, 286)
        Me.Grp_AllWorkbook.TabIndex = 23
        Me.Grp_AllWorkbook.TabStop = False
        Me.Grp_AllWorkbook.Text = "Select Secondary Sheets from Workbooks :"
        '
        'Chlb_AllSecondarySheet
        '
        Me.Chlb_AllSecondarySheet.CheckOnClick = True
        Me.Chlb_AllSecondarySheet.FormattingEnabled = True
        Me.Chlb_AllSecondarySheet.Location = New System.Drawing.Point(6, 21)
        Me.Chlb_AllSecondarySheet.Name = "Chlb_AllSecondarySheet"
        Me.Chlb_AllSecondarySheet.Size = New System.Drawing.Size(233, 259)
        Me.Chlb_AllSecondarySheet.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Chk_MultipleAppendFiles)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(576, 452)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Multiple Workbooks"
        '
        'Chk_MultipleAppendFiles
        '
        Me.Chk_MultipleAppendFiles.AutoSize = True
        Me.Chk_MultipleAppendFiles.Location = New System.Drawing.Point(39, 323)
        Me.Chk_MultipleAppendFiles.Name = "Chk_MultipleAppendFiles"
        Me.Chk_MultipleAppendFiles.Size = New System.Drawing.Size(87, 17)
        Me.Chk_MultipleAppendFiles.TabIndex = 81
        Me.Chk_MultipleAppendFiles.Text = "Append Files"
        Me.Chk_MultipleAppendFiles.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Btn_Selectpath)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Txt_FolderPath)
        Me.GroupBox4.Controls.Add(Me.Txt_WorkBookName)
        Me.GroupBox4.Controls.Add(Me.Rb_ActWorkbook)
        Me.GroupBox4.Controls.Add(Me.Rb_NewWorkbook)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 349)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(557, 97)
        Me.GroupBox4.TabIndex = 80
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Resulting Workbook :"
        '
        'Btn_Selectpath
        '
        Me.Btn_Selectpath.Location = New System.Drawing.Point(466, 44)
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.Size = New System.Drawing.Size(75, 20)
        Me.Btn_Selectpath.TabIndex = 81
        Me.Btn_Selectpath.Text = "Select path"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(156, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 13)
        Me.Label8.TabIndex = 80
        Me.Label8.Text = "Workbook Name :"
        '
        'Txt_FolderPath
        '
        Me.Txt_FolderPath.Location = New System.Drawing.Point(159, 45)
        Me.Txt_FolderPath.Name = "Txt_FolderPath"
        Me.Txt_FolderPath.Size = New System.Drawing.Size(301, 20)
        Me.Txt_FolderPath.TabIndex = 79
        '
        'Txt_WorkBookName
        '
        Me.Txt_WorkBookName.Location = New System.Drawing.Point(256, 71)
        Me.Txt_WorkBookName.Name = "Txt_WorkBookName"
        Me.Txt_WorkBookName.Size = New System.Drawing.Size(204, 20)
        Me.Txt_WorkBookName.TabIndex = 12
        '
        'Rb_ActWorkbook
        '
        Me.Rb_ActWorkbook.AutoSize = True
        Me.Rb_ActWorkbook.Checked = True
        Me.Rb_ActWorkbook.Location = New System.Drawing.Point(76, 20)
        Me.Rb_ActWorkbook.Name = "Rb_ActWorkbook"
        Me.Rb_ActWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_ActWorkbook.TabIndex = 12
        Me.Rb_ActWorkbook.TabStop = True
        Me.Rb_ActWorkbook.Text = "Active Workbook"
        Me.Rb_ActWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(208, 20)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 13
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(191, 323)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(368, 26)
        Me.Label9.TabIndex = 79
        Me.Label9.Text = "Note : Selected Group By Field and Summary field should be available in the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selected secondary sheet."
        Me.Label9.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_WrhSht_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Chk_WorkBookSelection)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Chlb_MB_SecSht)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Chk_SourceFile)
        Me.GroupBox2.Controls.Add(Me.Chlb_MultipleWorkbook2)
        Me.GroupBox2.Controls.Add(Me.Chk_MB_SecSht_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Mul_lstSelFlds)
        Me.GroupBox2.Controls.Add(Me.Chlb_MultipleWorkbook)
        Me.GroupBox2.Controls.Add(Me.Cbo_SecondaryFile)
        Me.GroupBox2.Controls.Add(Me.Chk_MB_SumFld_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Chlb_MB_SumFld)
        Me.GroupBox2.Controls.Add(Me.Cbo_MB_GrpFld)
        Me.GroupBox2.Controls.Add(Me.Cbo_MB_PriSht)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Cbo_ActWorkbook)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(557, 309)
        Me.GroupBox2.TabIndex = 78
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Options :"
        '
        'Chk_WrhSht_SelectAll
        '
        Me.Chk_WrhSht_SelectAll.AutoSize = True
        Me.Chk_WrhSht_SelectAll.Location = New System.Drawing.Point(349, 278)
        Me.Chk_WrhSht_SelectAll.Name = "Chk_WrhSht_SelectAll"
        Me.Chk_WrhSht_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_WrhSht_SelectAll.TabIndex = 99
        Me.Chk_WrhSht_SelectAll.Text = "Select All"
        Me.Chk_WrhSht_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_WorkBookSelection
        '
        Me.Chk_WorkBookSelection.AutoSize = True
        Me.Chk_WorkBookSelection.Location = New System.Drawing.Point(349, 108)
        Me.Chk_WorkBookSelection.Name = "Chk_WorkBookSelection"
        Me.Chk_WorkBookSelection.Size = New System.Drawing.Size(70, 17)
        Me.Chk_WorkBookSelection.TabIndex = 98
        Me.Chk_WorkBookSelection.Text = "Select All"
        Me.Chk_WorkBookSelection.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(346, 130)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 13)
        Me.Label17.TabIndex = 97
        Me.Label17.Text = "STEP 4:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(346, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 94
        Me.Label14.Text = "STEP 3:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(31, 102)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 96
        Me.Label15.Text = "STEP 1:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(31, 150)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 95
        Me.Label16.Text = "STEP 2:"
        '
        'Chlb_MB_SecSht
        '
        Me.Chlb_MB_SecSht.CheckOnClick = True
        Me.Chlb_MB_SecSht.FormattingEnabled = True
        Me.Chlb_MB_SecSht.Location = New System.Drawing.Point(349, 150)
        Me.Chlb_MB_SecSht.Name = "Chlb_MB_SecSht"
        Me.Chlb_MB_SecSht.Size = New System.Drawing.Size(192, 124)
        Me.Chlb_MB_SecSht.TabIndex = 86
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(408, 130)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(133, 13)
        Me.Label10.TabIndex = 93
        Me.Label10.Text = "Select Secondary Sheets :"
        '
        'Chk_SourceFile
        '
        Me.Chk_SourceFile.AutoSize = True
        Me.Chk_SourceFile.Location = New System.Drawing.Point(434, 278)
        Me.Chk_SourceFile.Name = "Chk_SourceFile"
        Me.Chk_SourceFile.Size = New System.Drawing.Size(117, 17)
        Me.Chk_SourceFile.TabIndex = 92
        Me.Chk_SourceFile.Text = "Include Source File"
        Me.Chk_SourceFile.UseVisualStyleBackColor = True
        '
        'Chlb_MultipleWorkbook2
        '
        Me.Chlb_MultipleWorkbook2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Chlb_MultipleWorkbook2.FormattingEnabled = True
        Me.Chlb_MultipleWorkbook2.Location = New System.Drawing.Point(34, 278)
        Me.Chlb_MultipleWorkbook2.Name = "Chlb_MultipleWorkbook2"
        Me.Chlb_MultipleWorkbook2.Size = New System.Drawing.Size(42, 21)
        Me.Chlb_MultipleWorkbook2.TabIndex = 90
        Me.Chlb_MultipleWorkbook2.Visible = False
        '
        'Chk_MB_SecSht_SelectAll
        '
        Me.Chk_MB_SecSht_SelectAll.AutoSize = True
        Me.Chk_MB_SecSht_SelectAll.Location = New System.Drawing.Point(34, 257)
        Me.Chk_MB_SecSht_SelectAll.Name = "Chk_MB_SecSht_SelectAll"
        Me.Chk_MB_SecSht_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_MB_SecSht_SelectAll.TabIndex = 87
        Me.Chk_MB_SecSht_SelectAll.Text = "Select All"
        Me.Chk_MB_SecSht_SelectAll.UseVisualStyleBackColor = True
        Me.Chk_MB_SecSht_SelectAll.Visible = False
        '
        'Mul_lstSelFlds
        '
        Me.Mul_lstSelFlds.FormattingEnabled = True
        Me.Mul_lstSelFlds.Location = New System.Drawing.Point(34, 226)
        Me.Mul_lstSelFlds.Name = "Mul_lstSelFlds"
        Me.Mul_lstSelFlds.Size = New System.Drawing.Size(25, 17)
        Me.Mul_lstSelFlds.TabIndex = 89
        Me.Mul_lstSelFlds.Visible = False
        '
        'Chlb_MultipleWorkbook
        '
        Me.Chlb_MultipleWorkbook.CheckOnClick = True
        Me.Chlb_MultipleWorkbook.FormattingEnabled = True
        Me.Chlb_MultipleWorkbook.Location = New System.Drawing.Point(349, 40)
        Me.Chlb_MultipleWorkbook.Name = "Chlb_MultipleWorkbook"
        Me.Chlb_MultipleWorkbook.Size = New System.Drawing.Size(192, 64)
        Me.Chlb_MultipleWorkbook.TabIndex = 77
        '
        'Cbo_SecondaryFile
        '
        Me.Cbo_SecondaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecondaryFile.FormattingEnabled = True
        Me.Cbo_SecondaryFile.Location = New System.Drawing.Point(34, 197)
        Me.Cbo_SecondaryFile.Name = "Cbo_SecondaryFile"
        Me.Cbo_SecondaryFile.Size = New System.Drawing.Size(16, 21)
        Me.Cbo_SecondaryFile.TabIndex = 88
        Me.Cbo_SecondaryFile.Visible = False
        '
        'Chk_MB_SumFld_SelectAll
        '
        Me.Chk_MB_SumFld_SelectAll.AutoSize = True
        Me.Chk_MB_SumFld_SelectAll.Location = New System.Drawing.Point(117, 280)
        Me.Chk_MB_SumFld_SelectAll.Name = "Chk_MB_SumFld_SelectAll"
        Me.Chk_MB_SumFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_MB_SumFld_SelectAll.TabIndex = 84
        Me.Chk_MB_SumFld_SelectAll.Text = "Select All"
        Me.Chk_MB_SumFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_MB_SumFld
        '
        Me.Chlb_MB_SumFld.CheckOnClick = True
        Me.Chlb_MB_SumFld.FormattingEnabled = True
        Me.Chlb_MB_SumFld.Location = New System.Drawing.Point(117, 150)
        Me.Chlb_MB_SumFld.Name = "Chlb_MB_SumFld"
        Me.Chlb_MB_SumFld.Size = New System.Drawing.Size(185, 124)
        Me.Chlb_MB_SumFld.TabIndex = 83
        '
        'Cbo_MB_GrpFld
        '
        Me.Cbo_MB_GrpFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_MB_GrpFld.FormattingEnabled = True
        Me.Cbo_MB_GrpFld.Location = New System.Drawing.Point(117, 113)
        Me.Cbo_MB_GrpFld.Name = "Cbo_MB_GrpFld"
        Me.Cbo_MB_GrpFld.Size = New System.Drawing.Size(185, 21)
        Me.Cbo_MB_GrpFld.TabIndex = 82
        '
        'Cbo_MB_PriSht
        '
        Me.Cbo_MB_PriSht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_MB_PriSht.FormattingEnabled = True
        Me.Cbo_MB_PriSht.Location = New System.Drawing.Point(117, 77)
        Me.Cbo_MB_PriSht.Name = "Cbo_MB_PriSht"
        Me.Cbo_MB_PriSht.Size = New System.Drawing.Size(185, 21)
        Me.Cbo_MB_PriSht.TabIndex = 81
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(31, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 80
        Me.Label7.Text = "Summary Field :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 121)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 13)
        Me.Label6.TabIndex = 79
        Me.Label6.Text = "Consolidate Field :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 78
        Me.Label5.Text = "Primary Sheet :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 74
        Me.Label4.Text = "Active Workbook :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(418, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 13)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "List of other workbooks :"
        '
        'Cbo_ActWorkbook
        '
        Me.Cbo_ActWorkbook.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ActWorkbook.FormattingEnabled = True
        Me.Cbo_ActWorkbook.Location = New System.Drawing.Point(117, 40)
        Me.Cbo_ActWorkbook.Name = "Cbo_ActWorkbook"
        Me.Cbo_ActWorkbook.Size = New System.Drawing.Size(185, 21)
        Me.Cbo_ActWorkbook.TabIndex = 76
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GrpBoxRangeDummy)
        Me.TabPage1.Controls.Add(Me.GrpBoxConditionDummy)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(576, 452)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Condition"
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(101, 126)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(432, 130)
        Me.GrpBoxRangeDummy.TabIndex = 11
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
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label18)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(101, 36)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(432, 75)
        Me.GrpBoxConditionDummy.TabIndex = 10
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(6, 56)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(119, 13)
        Me.Label18.TabIndex = 41
        Me.Label18.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(343, 53)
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
        Me.txtCondition.Size = New System.Drawing.Size(363, 25)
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
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(590, 537)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'GroupBy
        '
        Me.GroupBy.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBy.Controls.Add(Me.GrpBoxGroupOn)
        Me.GroupBy.Location = New System.Drawing.Point(4, 27)
        Me.GroupBy.Name = "GroupBy"
        Me.GroupBy.Size = New System.Drawing.Size(576, 452)
        Me.GroupBy.TabIndex = 3
        Me.GroupBy.Text = "Group By"
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label19)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(576, 452)
        Me.GrpBoxGroupOn.TabIndex = 3
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(76, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(82, 13)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "Selected Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(79, 57)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(341, 184)
        Me.lstGrpSelFlds.TabIndex = 37
        '
        'Frm_Consolidate
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(590, 537)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Consolidate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consolidate"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.Grp_Workbook.ResumeLayout(False)
        Me.Grp_Workbook.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_ActiveWorkbook.ResumeLayout(False)
        Me.Grp_ActiveWorkbook.PerformLayout()
        Me.Grp_AllWorkbook.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBy.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
