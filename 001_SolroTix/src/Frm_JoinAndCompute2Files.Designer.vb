Partial Class Frm_JoinAndCompute2Files
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_JoinAndCompute2Files))
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GrpBoxCompareFiles = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Grp_SecShTotFld = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAllSecFld = New System.Windows.Forms.CheckBox()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Grp_PriShTotFld = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAllPriFld = New System.Windows.Forms.CheckBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CboGroupBy = New System.Windows.Forms.ComboBox()
        Me.Lbl_GrpFldToCompare = New System.Windows.Forms.Label()
        Me.lblSecondaryFields = New System.Windows.Forms.Label()
        Me.cboSecondarySheet = New System.Windows.Forms.ComboBox()
        Me.cboPrimarySheet = New System.Windows.Forms.ComboBox()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Tab_Main = New System.Windows.Forms.CustomTabControl()
        Me.Compute = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Txt_SelectedComputeCond = New System.Windows.Forms.TextBox()
        Me.Cbo_ComputeCond = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstDifferenceFlds = New System.Windows.Forms.ListBox()
        Me.Lbl_Sec_TotFld = New System.Windows.Forms.Label()
        Me.Lbl_PriTotFld = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Compare = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Grp_Condition = New System.Windows.Forms.GroupBox()
        Me.Rb_OR = New System.Windows.Forms.RadioButton()
        Me.Rb_AND = New System.Windows.Forms.RadioButton()
        Me.Rb_Comp_FromResults = New System.Windows.Forms.RadioButton()
        Me.Rb_Comp_Default = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Rb_Enter = New System.Windows.Forms.RadioButton()
        Me.Rb_Select = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnNumRemove = New System.Windows.Forms.Button()
        Me.CboInteger = New System.Windows.Forms.ComboBox()
        Me.lstAuthNumPriFlds = New System.Windows.Forms.ListBox()
        Me.lstAuthMatchingNumFlds = New System.Windows.Forms.ListBox()
        Me.Grp_Default = New System.Windows.Forms.GroupBox()
        Me.lstAuthSecNumFlds = New System.Windows.Forms.ListBox()
        Me.Grp_FrmEntered = New System.Windows.Forms.GroupBox()
        Me.Txt_Entered = New System.Windows.Forms.TextBox()
        Me.GroupBy = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.SelectFlds = New System.Windows.Forms.TabPage()
        Me.Chk_SecondaryShtFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_PrimaryShtFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SelectAllSecondaryFlds = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAllPrimaryFlds = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Chk_Between = New System.Windows.Forms.CheckBox()
        Me.Lbl_To = New System.Windows.Forms.Label()
        Me.Txt_EnteredTo = New System.Windows.Forms.TextBox()
        Me.Lbl_From = New System.Windows.Forms.Label()
        Me.GrpBoxCompareFiles.SuspendLayout()
        Me.Grp_SecShTotFld.SuspendLayout()
        Me.Grp_PriShTotFld.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.Tab_Main.SuspendLayout()
        Me.Compute.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.Compare.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Grp_Condition.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Grp_Default.SuspendLayout()
        Me.Grp_FrmEntered.SuspendLayout()
        Me.GroupBy.SuspendLayout()
        Me.SelectFlds.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 407)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 34
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(424, 407)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Cancel.TabIndex = 32
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(6, 407)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Help.TabIndex = 33
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(345, 407)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 25)
        Me.Btn_OK.TabIndex = 31
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(13, 70)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 13)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "STEP 2:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(13, 34)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "STEP 1:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(13, 107)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "STEP 3:"
        '
        'GrpBoxCompareFiles
        '
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label3)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_SecShTotFld)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_PriShTotFld)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label17)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label14)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label13)
        Me.GrpBoxCompareFiles.Controls.Add(Me.CboGroupBy)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Lbl_GrpFldToCompare)
        Me.GrpBoxCompareFiles.Controls.Add(Me.lblSecondaryFields)
        Me.GrpBoxCompareFiles.Controls.Add(Me.cboSecondarySheet)
        Me.GrpBoxCompareFiles.Controls.Add(Me.cboPrimarySheet)
        Me.GrpBoxCompareFiles.Controls.Add(Me.lblPrimaryFile)
        Me.GrpBoxCompareFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxCompareFiles.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxCompareFiles.Name = "GrpBoxCompareFiles"
        Me.GrpBoxCompareFiles.Size = New System.Drawing.Size(485, 363)
        Me.GrpBoxCompareFiles.TabIndex = 0
        Me.GrpBoxCompareFiles.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(68, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(172, 13)
        Me.Label3.TabIndex = 71
        Me.Label3.Text = "^^STEP 6 -  COMPUTE  TAB"
        '
        'Grp_SecShTotFld
        '
        Me.Grp_SecShTotFld.Controls.Add(Me.Chk_SelectAllSecFld)
        Me.Grp_SecShTotFld.Controls.Add(Me.CheckedListBox2)
        Me.Grp_SecShTotFld.Controls.Add(Me.Label16)
        Me.Grp_SecShTotFld.Location = New System.Drawing.Point(263, 149)
        Me.Grp_SecShTotFld.Name = "Grp_SecShTotFld"
        Me.Grp_SecShTotFld.Size = New System.Drawing.Size(217, 208)
        Me.Grp_SecShTotFld.TabIndex = 49
        Me.Grp_SecShTotFld.TabStop = False
        Me.Grp_SecShTotFld.Text = "Select Secondary Sheet Total Fields :"
        '
        'Chk_SelectAllSecFld
        '
        Me.Chk_SelectAllSecFld.AutoSize = True
        Me.Chk_SelectAllSecFld.Location = New System.Drawing.Point(27, 187)
        Me.Chk_SelectAllSecFld.Name = "Chk_SelectAllSecFld"
        Me.Chk_SelectAllSecFld.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAllSecFld.TabIndex = 47
        Me.Chk_SelectAllSecFld.Text = "Select All"
        Me.Chk_SelectAllSecFld.UseVisualStyleBackColor = True
        '
        'CheckedListBox2
        '
        Me.CheckedListBox2.CheckOnClick = True
        Me.CheckedListBox2.FormattingEnabled = True
        Me.CheckedListBox2.Location = New System.Drawing.Point(27, 45)
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox2.Size = New System.Drawing.Size(180, 139)
        Me.CheckedListBox2.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(24, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "STEP 5:"
        '
        'Grp_PriShTotFld
        '
        Me.Grp_PriShTotFld.Controls.Add(Me.Chk_SelectAllPriFld)
        Me.Grp_PriShTotFld.Controls.Add(Me.CheckedListBox1)
        Me.Grp_PriShTotFld.Controls.Add(Me.Label12)
        Me.Grp_PriShTotFld.Location = New System.Drawing.Point(9, 149)
        Me.Grp_PriShTotFld.Name = "Grp_PriShTotFld"
        Me.Grp_PriShTotFld.Size = New System.Drawing.Size(227, 208)
        Me.Grp_PriShTotFld.TabIndex = 48
        Me.Grp_PriShTotFld.TabStop = False
        Me.Grp_PriShTotFld.Text = "Select Primary Sheet Total Fields :"
        '
        'Chk_SelectAllPriFld
        '
        Me.Chk_SelectAllPriFld.AutoSize = True
        Me.Chk_SelectAllPriFld.Location = New System.Drawing.Point(27, 187)
        Me.Chk_SelectAllPriFld.Name = "Chk_SelectAllPriFld"
        Me.Chk_SelectAllPriFld.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAllPriFld.TabIndex = 43
        Me.Chk_SelectAllPriFld.Text = "Select All"
        Me.Chk_SelectAllPriFld.UseVisualStyleBackColor = True
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(27, 45)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(180, 139)
        Me.CheckedListBox1.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(24, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "STEP 4:"
        '
        'CboGroupBy
        '
        Me.CboGroupBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboGroupBy.FormattingEnabled = True
        Me.CboGroupBy.Location = New System.Drawing.Point(262, 104)
        Me.CboGroupBy.Name = "CboGroupBy"
        Me.CboGroupBy.Size = New System.Drawing.Size(208, 21)
        Me.CboGroupBy.TabIndex = 23
        '
        'Lbl_GrpFldToCompare
        '
        Me.Lbl_GrpFldToCompare.AutoSize = True
        Me.Lbl_GrpFldToCompare.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_GrpFldToCompare.Location = New System.Drawing.Point(119, 107)
        Me.Lbl_GrpFldToCompare.Name = "Lbl_GrpFldToCompare"
        Me.Lbl_GrpFldToCompare.Size = New System.Drawing.Size(118, 13)
        Me.Lbl_GrpFldToCompare.TabIndex = 22
        Me.Lbl_GrpFldToCompare.Text = "Select  Column  to Join:"
        '
        'lblSecondaryFields
        '
        Me.lblSecondaryFields.AutoSize = True
        Me.lblSecondaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFields.Location = New System.Drawing.Point(69, 70)
        Me.lblSecondaryFields.Name = "lblSecondaryFields"
        Me.lblSecondaryFields.Size = New System.Drawing.Size(168, 13)
        Me.lblSecondaryFields.TabIndex = 18
        Me.lblSecondaryFields.Text = "Select a Secondary Sheet to Join:"
        '
        'cboSecondarySheet
        '
        Me.cboSecondarySheet.FormattingEnabled = True
        Me.cboSecondarySheet.Location = New System.Drawing.Point(262, 67)
        Me.cboSecondarySheet.Name = "cboSecondarySheet"
        Me.cboSecondarySheet.Size = New System.Drawing.Size(208, 21)
        Me.cboSecondarySheet.TabIndex = 12
        '
        'cboPrimarySheet
        '
        Me.cboPrimarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrimarySheet.FormattingEnabled = True
        Me.cboPrimarySheet.Location = New System.Drawing.Point(262, 31)
        Me.cboPrimarySheet.Name = "cboPrimarySheet"
        Me.cboPrimarySheet.Size = New System.Drawing.Size(207, 21)
        Me.cboPrimarySheet.TabIndex = 11
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(86, 34)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(151, 13)
        Me.lblPrimaryFile.TabIndex = 10
        Me.lblPrimaryFile.Text = "Select a Primary Sheet to Join:"
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlCompareInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxCompareFiles)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(491, 369)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Input)
        Me.Tab_Main.Controls.Add(Me.Compute)
        Me.Tab_Main.Controls.Add(Me.Compare)
        Me.Tab_Main.Controls.Add(Me.GroupBy)
        Me.Tab_Main.Controls.Add(Me.SelectFlds)
        Me.Tab_Main.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.Tab_Main.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.Tab_Main.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.Tab_Main.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.Tab_Main.DisplayStyleProvider.FocusTrack = False
        Me.Tab_Main.DisplayStyleProvider.HotTrack = True
        Me.Tab_Main.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tab_Main.DisplayStyleProvider.Opacity = 1.0!
        Me.Tab_Main.DisplayStyleProvider.Overlap = 16
        Me.Tab_Main.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.Tab_Main.DisplayStyleProvider.Radius = 24
        Me.Tab_Main.DisplayStyleProvider.ShowTabCloser = False
        Me.Tab_Main.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.Tab_Main.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.Tab_Main.HotTrack = True
        Me.Tab_Main.Location = New System.Drawing.Point(5, 3)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(499, 400)
        Me.Tab_Main.TabIndex = 30
        '
        'Compute
        '
        Me.Compute.BackColor = System.Drawing.SystemColors.Control
        Me.Compute.Controls.Add(Me.Label5)
        Me.Compute.Controls.Add(Me.Btn_Add)
        Me.Compute.Controls.Add(Me.Txt_SelectedComputeCond)
        Me.Compute.Controls.Add(Me.Cbo_ComputeCond)
        Me.Compute.Controls.Add(Me.Label11)
        Me.Compute.Controls.Add(Me.Label9)
        Me.Compute.Controls.Add(Me.Label8)
        Me.Compute.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.Compute.Controls.Add(Me.Lbl_Sec_TotFld)
        Me.Compute.Controls.Add(Me.Lbl_PriTotFld)
        Me.Compute.Controls.Add(Me.ListBox2)
        Me.Compute.Controls.Add(Me.ListBox1)
        Me.Compute.Location = New System.Drawing.Point(4, 27)
        Me.Compute.Name = "Compute"
        Me.Compute.Size = New System.Drawing.Size(491, 369)
        Me.Compute.TabIndex = 1
        Me.Compute.Text = "Compute"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(356, 242)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 82
        Me.Label5.Text = "STEP 10:"
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(411, 240)
        Me.Btn_Add.Margin = New System.Windows.Forms.Padding(2)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(68, 20)
        Me.Btn_Add.TabIndex = 80
        Me.Btn_Add.Text = "Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'Txt_SelectedComputeCond
        '
        Me.Txt_SelectedComputeCond.Location = New System.Drawing.Point(24, 203)
        Me.Txt_SelectedComputeCond.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_SelectedComputeCond.Multiline = True
        Me.Txt_SelectedComputeCond.Name = "Txt_SelectedComputeCond"
        Me.Txt_SelectedComputeCond.Size = New System.Drawing.Size(455, 33)
        Me.Txt_SelectedComputeCond.TabIndex = 81
        '
        'Cbo_ComputeCond
        '
        Me.Cbo_ComputeCond.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ComputeCond.FormattingEnabled = True
        Me.Cbo_ComputeCond.Location = New System.Drawing.Point(212, 106)
        Me.Cbo_ComputeCond.Name = "Cbo_ComputeCond"
        Me.Cbo_ComputeCond.Size = New System.Drawing.Size(82, 21)
        Me.Cbo_ComputeCond.TabIndex = 56
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(304, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "STEP 9:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(24, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "STEP 7:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(228, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "STEP 8:"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstDifferenceFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(24, 263)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(455, 103)
        Me.GrpBoxSelectMatchingFields.TabIndex = 51
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Selected difference Field(s):"
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(13, 73)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(73, 22)
        Me.btnRemove.TabIndex = 25
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstDifferenceFlds
        '
        Me.lstDifferenceFlds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDifferenceFlds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstDifferenceFlds.FormattingEnabled = True
        Me.lstDifferenceFlds.Location = New System.Drawing.Point(13, 24)
        Me.lstDifferenceFlds.Name = "lstDifferenceFlds"
        Me.lstDifferenceFlds.Size = New System.Drawing.Size(411, 43)
        Me.lstDifferenceFlds.TabIndex = 1
        '
        'Lbl_Sec_TotFld
        '
        Me.Lbl_Sec_TotFld.AutoSize = True
        Me.Lbl_Sec_TotFld.Location = New System.Drawing.Point(304, 28)
        Me.Lbl_Sec_TotFld.Name = "Lbl_Sec_TotFld"
        Me.Lbl_Sec_TotFld.Size = New System.Drawing.Size(175, 13)
        Me.Lbl_Sec_TotFld.TabIndex = 55
        Me.Lbl_Sec_TotFld.Text = "Secondary sheet selected total field"
        '
        'Lbl_PriTotFld
        '
        Me.Lbl_PriTotFld.AutoSize = True
        Me.Lbl_PriTotFld.Location = New System.Drawing.Point(24, 28)
        Me.Lbl_PriTotFld.Name = "Lbl_PriTotFld"
        Me.Lbl_PriTotFld.Size = New System.Drawing.Size(158, 13)
        Me.Lbl_PriTotFld.TabIndex = 55
        Me.Lbl_PriTotFld.Text = "Primary sheet selected total field"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(306, 51)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(173, 147)
        Me.ListBox2.TabIndex = 47
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(24, 51)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(173, 147)
        Me.ListBox1.TabIndex = 46
        '
        'Compare
        '
        Me.Compare.BackColor = System.Drawing.SystemColors.Control
        Me.Compare.Controls.Add(Me.GroupBox6)
        Me.Compare.Controls.Add(Me.GroupBox5)
        Me.Compare.Location = New System.Drawing.Point(4, 27)
        Me.Compare.Margin = New System.Windows.Forms.Padding(2)
        Me.Compare.Name = "Compare"
        Me.Compare.Size = New System.Drawing.Size(491, 369)
        Me.Compare.TabIndex = 4
        Me.Compare.Text = "Compare"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Grp_Condition)
        Me.GroupBox6.Controls.Add(Me.Rb_Comp_FromResults)
        Me.GroupBox6.Controls.Add(Me.Rb_Comp_Default)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Location = New System.Drawing.Point(7, 14)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(479, 53)
        Me.GroupBox6.TabIndex = 19
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Compare Condition :"
        '
        'Grp_Condition
        '
        Me.Grp_Condition.Controls.Add(Me.Rb_OR)
        Me.Grp_Condition.Controls.Add(Me.Rb_AND)
        Me.Grp_Condition.Location = New System.Drawing.Point(351, 0)
        Me.Grp_Condition.Name = "Grp_Condition"
        Me.Grp_Condition.Size = New System.Drawing.Size(128, 53)
        Me.Grp_Condition.TabIndex = 35
        Me.Grp_Condition.TabStop = False
        Me.Grp_Condition.Text = "Condition :"
        '
        'Rb_OR
        '
        Me.Rb_OR.AutoSize = True
        Me.Rb_OR.Location = New System.Drawing.Point(81, 22)
        Me.Rb_OR.Name = "Rb_OR"
        Me.Rb_OR.Size = New System.Drawing.Size(41, 17)
        Me.Rb_OR.TabIndex = 1
        Me.Rb_OR.Text = "OR"
        Me.Rb_OR.UseVisualStyleBackColor = True
        '
        'Rb_AND
        '
        Me.Rb_AND.AutoSize = True
        Me.Rb_AND.Checked = True
        Me.Rb_AND.Location = New System.Drawing.Point(21, 22)
        Me.Rb_AND.Name = "Rb_AND"
        Me.Rb_AND.Size = New System.Drawing.Size(48, 17)
        Me.Rb_AND.TabIndex = 0
        Me.Rb_AND.TabStop = True
        Me.Rb_AND.Text = "AND"
        Me.Rb_AND.UseVisualStyleBackColor = True
        '
        'Rb_Comp_FromResults
        '
        Me.Rb_Comp_FromResults.AutoSize = True
        Me.Rb_Comp_FromResults.Location = New System.Drawing.Point(256, 22)
        Me.Rb_Comp_FromResults.Name = "Rb_Comp_FromResults"
        Me.Rb_Comp_FromResults.Size = New System.Drawing.Size(86, 17)
        Me.Rb_Comp_FromResults.TabIndex = 1
        Me.Rb_Comp_FromResults.TabStop = True
        Me.Rb_Comp_FromResults.Text = "From Results"
        Me.Rb_Comp_FromResults.UseVisualStyleBackColor = True
        '
        'Rb_Comp_Default
        '
        Me.Rb_Comp_Default.AutoSize = True
        Me.Rb_Comp_Default.Checked = True
        Me.Rb_Comp_Default.Location = New System.Drawing.Point(138, 22)
        Me.Rb_Comp_Default.Name = "Rb_Comp_Default"
        Me.Rb_Comp_Default.Size = New System.Drawing.Size(59, 17)
        Me.Rb_Comp_Default.TabIndex = 0
        Me.Rb_Comp_Default.TabStop = True
        Me.Rb_Comp_Default.Text = "Default"
        Me.Rb_Comp_Default.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(70, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 75
        Me.Label6.Text = "STEP 1:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Chk_Between)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.Rb_Enter)
        Me.GroupBox5.Controls.Add(Me.Rb_Select)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.btnNumRemove)
        Me.GroupBox5.Controls.Add(Me.CboInteger)
        Me.GroupBox5.Controls.Add(Me.lstAuthNumPriFlds)
        Me.GroupBox5.Controls.Add(Me.lstAuthMatchingNumFlds)
        Me.GroupBox5.Controls.Add(Me.Grp_FrmEntered)
        Me.GroupBox5.Controls.Add(Me.Grp_Default)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 75)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(479, 284)
        Me.GroupBox5.TabIndex = 18
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select Condition for Compare :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(76, 262)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(420, 13)
        Me.Label19.TabIndex = 83
        Me.Label19.Text = "** If you want to add multiple conditions, Then Repeat the process again"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(194, 13)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 82
        Me.Label7.Text = "Compare From :"
        '
        'Rb_Enter
        '
        Me.Rb_Enter.AutoSize = True
        Me.Rb_Enter.Location = New System.Drawing.Point(355, 12)
        Me.Rb_Enter.Margin = New System.Windows.Forms.Padding(2)
        Me.Rb_Enter.Name = "Rb_Enter"
        Me.Rb_Enter.Size = New System.Drawing.Size(92, 17)
        Me.Rb_Enter.TabIndex = 81
        Me.Rb_Enter.Text = "Entered Value"
        Me.Rb_Enter.UseVisualStyleBackColor = True
        '
        'Rb_Select
        '
        Me.Rb_Select.AutoSize = True
        Me.Rb_Select.Checked = True
        Me.Rb_Select.Location = New System.Drawing.Point(280, 12)
        Me.Rb_Select.Margin = New System.Windows.Forms.Padding(2)
        Me.Rb_Select.Name = "Rb_Select"
        Me.Rb_Select.Size = New System.Drawing.Size(69, 17)
        Me.Rb_Select.TabIndex = 80
        Me.Rb_Select.TabStop = True
        Me.Rb_Select.Text = "Selection"
        Me.Rb_Select.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(218, 98)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 78
        Me.Label10.Text = "STEP 4:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(328, 37)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "STEP 3:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(65, 37)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 76
        Me.Label18.Text = "STEP 2:"
        '
        'btnNumRemove
        '
        Me.btnNumRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNumRemove.Location = New System.Drawing.Point(6, 256)
        Me.btnNumRemove.Name = "btnNumRemove"
        Me.btnNumRemove.Size = New System.Drawing.Size(66, 22)
        Me.btnNumRemove.TabIndex = 2
        Me.btnNumRemove.Text = "Remove"
        Me.btnNumRemove.UseVisualStyleBackColor = True
        '
        'CboInteger
        '
        Me.CboInteger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboInteger.FormattingEnabled = True
        Me.CboInteger.Items.AddRange(New Object() {"=", "<", ">", "<=", ">=", "<>"})
        Me.CboInteger.Location = New System.Drawing.Point(206, 116)
        Me.CboInteger.Name = "CboInteger"
        Me.CboInteger.Size = New System.Drawing.Size(70, 21)
        Me.CboInteger.TabIndex = 10
        '
        'lstAuthNumPriFlds
        '
        Me.lstAuthNumPriFlds.FormattingEnabled = True
        Me.lstAuthNumPriFlds.Location = New System.Drawing.Point(6, 59)
        Me.lstAuthNumPriFlds.Name = "lstAuthNumPriFlds"
        Me.lstAuthNumPriFlds.Size = New System.Drawing.Size(194, 134)
        Me.lstAuthNumPriFlds.TabIndex = 18
        '
        'lstAuthMatchingNumFlds
        '
        Me.lstAuthMatchingNumFlds.FormattingEnabled = True
        Me.lstAuthMatchingNumFlds.Location = New System.Drawing.Point(6, 207)
        Me.lstAuthMatchingNumFlds.Name = "lstAuthMatchingNumFlds"
        Me.lstAuthMatchingNumFlds.Size = New System.Drawing.Size(464, 43)
        Me.lstAuthMatchingNumFlds.TabIndex = 1
        '
        'Grp_Default
        '
        Me.Grp_Default.Controls.Add(Me.lstAuthSecNumFlds)
        Me.Grp_Default.Location = New System.Drawing.Point(280, 50)
        Me.Grp_Default.Margin = New System.Windows.Forms.Padding(2)
        Me.Grp_Default.Name = "Grp_Default"
        Me.Grp_Default.Padding = New System.Windows.Forms.Padding(2)
        Me.Grp_Default.Size = New System.Drawing.Size(194, 148)
        Me.Grp_Default.TabIndex = 79
        Me.Grp_Default.TabStop = False
        '
        'lstAuthSecNumFlds
        '
        Me.lstAuthSecNumFlds.FormattingEnabled = True
        Me.lstAuthSecNumFlds.Location = New System.Drawing.Point(2, 10)
        Me.lstAuthSecNumFlds.Name = "lstAuthSecNumFlds"
        Me.lstAuthSecNumFlds.Size = New System.Drawing.Size(188, 134)
        Me.lstAuthSecNumFlds.TabIndex = 19
        '
        'Grp_FrmEntered
        '
        Me.Grp_FrmEntered.Controls.Add(Me.Lbl_From)
        Me.Grp_FrmEntered.Controls.Add(Me.Lbl_To)
        Me.Grp_FrmEntered.Controls.Add(Me.Txt_EnteredTo)
        Me.Grp_FrmEntered.Controls.Add(Me.Txt_Entered)
        Me.Grp_FrmEntered.Location = New System.Drawing.Point(280, 59)
        Me.Grp_FrmEntered.Margin = New System.Windows.Forms.Padding(2)
        Me.Grp_FrmEntered.Name = "Grp_FrmEntered"
        Me.Grp_FrmEntered.Padding = New System.Windows.Forms.Padding(2)
        Me.Grp_FrmEntered.Size = New System.Drawing.Size(194, 138)
        Me.Grp_FrmEntered.TabIndex = 80
        Me.Grp_FrmEntered.TabStop = False
        '
        'Txt_Entered
        '
        Me.Txt_Entered.Location = New System.Drawing.Point(4, 57)
        Me.Txt_Entered.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_Entered.Multiline = True
        Me.Txt_Entered.Name = "Txt_Entered"
        Me.Txt_Entered.Size = New System.Drawing.Size(154, 20)
        Me.Txt_Entered.TabIndex = 0
        '
        'GroupBy
        '
        Me.GroupBy.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBy.Controls.Add(Me.Label1)
        Me.GroupBy.Controls.Add(Me.lstGrpSelFlds)
        Me.GroupBy.Location = New System.Drawing.Point(4, 27)
        Me.GroupBy.Name = "GroupBy"
        Me.GroupBy.Size = New System.Drawing.Size(491, 369)
        Me.GroupBy.TabIndex = 2
        Me.GroupBy.Text = "Group By"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(64, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Selected Group By Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CausesValidation = False
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(67, 51)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(297, 184)
        Me.lstGrpSelFlds.TabIndex = 41
        '
        'SelectFlds
        '
        Me.SelectFlds.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFlds.Controls.Add(Me.Chk_SecondaryShtFlds)
        Me.SelectFlds.Controls.Add(Me.Chk_PrimaryShtFlds)
        Me.SelectFlds.Controls.Add(Me.Chk_SelectAllSecondaryFlds)
        Me.SelectFlds.Controls.Add(Me.Chk_SelectAllPrimaryFlds)
        Me.SelectFlds.Controls.Add(Me.Label4)
        Me.SelectFlds.Controls.Add(Me.Label2)
        Me.SelectFlds.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelectFlds.Location = New System.Drawing.Point(4, 27)
        Me.SelectFlds.Name = "SelectFlds"
        Me.SelectFlds.Size = New System.Drawing.Size(491, 369)
        Me.SelectFlds.TabIndex = 3
        Me.SelectFlds.Text = "Add Fields"
        '
        'Chk_SecondaryShtFlds
        '
        Me.Chk_SecondaryShtFlds.CheckOnClick = True
        Me.Chk_SecondaryShtFlds.FormattingEnabled = True
        Me.Chk_SecondaryShtFlds.Location = New System.Drawing.Point(278, 51)
        Me.Chk_SecondaryShtFlds.Name = "Chk_SecondaryShtFlds"
        Me.Chk_SecondaryShtFlds.Size = New System.Drawing.Size(180, 184)
        Me.Chk_SecondaryShtFlds.TabIndex = 7
        '
        'Chk_PrimaryShtFlds
        '
        Me.Chk_PrimaryShtFlds.CheckOnClick = True
        Me.Chk_PrimaryShtFlds.FormattingEnabled = True
        Me.Chk_PrimaryShtFlds.Location = New System.Drawing.Point(41, 51)
        Me.Chk_PrimaryShtFlds.Name = "Chk_PrimaryShtFlds"
        Me.Chk_PrimaryShtFlds.Size = New System.Drawing.Size(180, 184)
        Me.Chk_PrimaryShtFlds.TabIndex = 6
        '
        'Chk_SelectAllSecondaryFlds
        '
        Me.Chk_SelectAllSecondaryFlds.AutoSize = True
        Me.Chk_SelectAllSecondaryFlds.Location = New System.Drawing.Point(278, 242)
        Me.Chk_SelectAllSecondaryFlds.Name = "Chk_SelectAllSecondaryFlds"
        Me.Chk_SelectAllSecondaryFlds.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAllSecondaryFlds.TabIndex = 5
        Me.Chk_SelectAllSecondaryFlds.Text = "Select All"
        Me.Chk_SelectAllSecondaryFlds.UseVisualStyleBackColor = True
        '
        'Chk_SelectAllPrimaryFlds
        '
        Me.Chk_SelectAllPrimaryFlds.AutoSize = True
        Me.Chk_SelectAllPrimaryFlds.Location = New System.Drawing.Point(41, 242)
        Me.Chk_SelectAllPrimaryFlds.Name = "Chk_SelectAllPrimaryFlds"
        Me.Chk_SelectAllPrimaryFlds.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAllPrimaryFlds.TabIndex = 4
        Me.Chk_SelectAllPrimaryFlds.Text = "Select All"
        Me.Chk_SelectAllPrimaryFlds.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(289, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Select Secondary Sheet Fields"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(60, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Select Primary Sheet Fields"
        '
        'Chk_Between
        '
        Me.Chk_Between.AutoSize = True
        Me.Chk_Between.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Between.Location = New System.Drawing.Point(206, 74)
        Me.Chk_Between.Name = "Chk_Between"
        Me.Chk_Between.Size = New System.Drawing.Size(68, 17)
        Me.Chk_Between.TabIndex = 94
        Me.Chk_Between.Text = "Between"
        Me.Chk_Between.UseVisualStyleBackColor = True
        '
        'Lbl_To
        '
        Me.Lbl_To.AutoSize = True
        Me.Lbl_To.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_To.Location = New System.Drawing.Point(4, 83)
        Me.Lbl_To.Name = "Lbl_To"
        Me.Lbl_To.Size = New System.Drawing.Size(26, 13)
        Me.Lbl_To.TabIndex = 8
        Me.Lbl_To.Text = "To :"
        Me.Lbl_To.Visible = False
        '
        'Txt_EnteredTo
        '
        Me.Txt_EnteredTo.Location = New System.Drawing.Point(4, 102)
        Me.Txt_EnteredTo.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_EnteredTo.Multiline = True
        Me.Txt_EnteredTo.Name = "Txt_EnteredTo"
        Me.Txt_EnteredTo.Size = New System.Drawing.Size(154, 20)
        Me.Txt_EnteredTo.TabIndex = 7
        Me.Txt_EnteredTo.Visible = False
        '
        'Lbl_From
        '
        Me.Lbl_From.AutoSize = True
        Me.Lbl_From.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_From.Location = New System.Drawing.Point(4, 38)
        Me.Lbl_From.Name = "Lbl_From"
        Me.Lbl_From.Size = New System.Drawing.Size(36, 13)
        Me.Lbl_From.TabIndex = 9
        Me.Lbl_From.Text = "From :"
        Me.Lbl_From.Visible = False
        '
        'Frm_JoinAndCompute2Files
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(506, 437)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Tab_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_JoinAndCompute2Files"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Join And Compute Files"
        Me.GrpBoxCompareFiles.ResumeLayout(False)
        Me.GrpBoxCompareFiles.PerformLayout()
        Me.Grp_SecShTotFld.ResumeLayout(False)
        Me.Grp_SecShTotFld.PerformLayout()
        Me.Grp_PriShTotFld.ResumeLayout(False)
        Me.Grp_PriShTotFld.PerformLayout()
        Me.Input.ResumeLayout(False)
        Me.Tab_Main.ResumeLayout(False)
        Me.Compute.ResumeLayout(False)
        Me.Compute.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.Compare.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Grp_Condition.ResumeLayout(False)
        Me.Grp_Condition.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Grp_Default.ResumeLayout(False)
        Me.Grp_FrmEntered.ResumeLayout(False)
        Me.Grp_FrmEntered.PerformLayout()
        Me.GroupBy.ResumeLayout(False)
        Me.GroupBy.PerformLayout()
        Me.SelectFlds.ResumeLayout(False)
        Me.SelectFlds.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
