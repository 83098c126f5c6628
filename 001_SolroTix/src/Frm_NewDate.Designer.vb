Partial Class Frm_NewDate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_NewDate))
        Me.Tab_Main = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.rb_Summary = New System.Windows.Forms.RadioButton()
        Me.rb_Details = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chk_outliers1 = New System.Windows.Forms.CheckBox()
        Me.chk_WithinDate1 = New System.Windows.Forms.CheckBox()
        Me.chk_WithinDate = New System.Windows.Forms.CheckBox()
        Me.chk_outliers = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rb_MultipleSheets = New System.Windows.Forms.RadioButton()
        Me.rb_SingleSheet = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cb_PrimarySht = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cb_SecSht = New System.Windows.Forms.ComboBox()
        Me.lbl_SecSht = New System.Windows.Forms.Label()
        Me.Grp_SingleWorksht = New System.Windows.Forms.GroupBox()
        Me.dtp_SecTo = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cb_PriDateCol = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dtp_PriTo = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dtp_PriFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtp_SecFrom = New System.Windows.Forms.DateTimePicker()
        Me.cb_SecDateCol = New System.Windows.Forms.ComboBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisCount = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.GroupBy = New System.Windows.Forms.TabPage()
        Me.chk_SelectAllFields = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstSelFldsToDisplay = New System.Windows.Forms.CheckedListBox()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_Validate = New System.Windows.Forms.Button()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Tab_Main.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Grp_SingleWorksht.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxAnalysisCount.SuspendLayout()
        Me.GroupBy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Input)
        Me.Tab_Main.Controls.Add(Me.TabPage1)
        Me.Tab_Main.Controls.Add(Me.GroupBy)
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
        Me.Tab_Main.Location = New System.Drawing.Point(1, 2)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(364, 461)
        Me.Tab_Main.TabIndex = 31
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlCompareInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.GroupBox3)
        Me.Input.Controls.Add(Me.GroupBox4)
        Me.Input.Controls.Add(Me.Grp_SingleWorksht)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(356, 430)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.rb_Summary)
        Me.GroupBox1.Controls.Add(Me.rb_Details)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 382)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(350, 45)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Result Options :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(140, 1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 78
        Me.Label11.Text = "STEP 4:"
        '
        'rb_Summary
        '
        Me.rb_Summary.AutoSize = True
        Me.rb_Summary.Location = New System.Drawing.Point(224, 17)
        Me.rb_Summary.Name = "rb_Summary"
        Me.rb_Summary.Size = New System.Drawing.Size(68, 17)
        Me.rb_Summary.TabIndex = 1
        Me.rb_Summary.TabStop = True
        Me.rb_Summary.Text = "Summary"
        Me.rb_Summary.UseVisualStyleBackColor = True
        '
        'rb_Details
        '
        Me.rb_Details.AutoSize = True
        Me.rb_Details.Checked = True
        Me.rb_Details.Location = New System.Drawing.Point(101, 17)
        Me.rb_Details.Name = "rb_Details"
        Me.rb_Details.Size = New System.Drawing.Size(57, 17)
        Me.rb_Details.TabIndex = 0
        Me.rb_Details.TabStop = True
        Me.rb_Details.Text = "Details"
        Me.rb_Details.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.chk_outliers1)
        Me.GroupBox3.Controls.Add(Me.chk_WithinDate1)
        Me.GroupBox3.Controls.Add(Me.chk_WithinDate)
        Me.GroupBox3.Controls.Add(Me.chk_outliers)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 261)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(350, 115)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Validate Period :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(140, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 3:"
        '
        'chk_outliers1
        '
        Me.chk_outliers1.AutoSize = True
        Me.chk_outliers1.Location = New System.Drawing.Point(94, 41)
        Me.chk_outliers1.Name = "chk_outliers1"
        Me.chk_outliers1.Size = New System.Drawing.Size(249, 17)
        Me.chk_outliers1.TabIndex = 3
        Me.chk_outliers1.Text = "Beyond (Available In Secondary Not In Primary)"
        Me.chk_outliers1.UseVisualStyleBackColor = True
        '
        'chk_WithinDate1
        '
        Me.chk_WithinDate1.AutoSize = True
        Me.chk_WithinDate1.Location = New System.Drawing.Point(94, 87)
        Me.chk_WithinDate1.Name = "chk_WithinDate1"
        Me.chk_WithinDate1.Size = New System.Drawing.Size(243, 17)
        Me.chk_WithinDate1.TabIndex = 4
        Me.chk_WithinDate1.Text = "Within (Available In Secondary Not In Primary)"
        Me.chk_WithinDate1.UseVisualStyleBackColor = True
        '
        'chk_WithinDate
        '
        Me.chk_WithinDate.AutoSize = True
        Me.chk_WithinDate.Location = New System.Drawing.Point(94, 64)
        Me.chk_WithinDate.Name = "chk_WithinDate"
        Me.chk_WithinDate.Size = New System.Drawing.Size(243, 17)
        Me.chk_WithinDate.TabIndex = 1
        Me.chk_WithinDate.Text = "Within (Available In Primary Not In Secondary)"
        Me.chk_WithinDate.UseVisualStyleBackColor = True
        '
        'chk_outliers
        '
        Me.chk_outliers.AutoSize = True
        Me.chk_outliers.Location = New System.Drawing.Point(94, 18)
        Me.chk_outliers.Name = "chk_outliers"
        Me.chk_outliers.Size = New System.Drawing.Size(249, 17)
        Me.chk_outliers.TabIndex = 0
        Me.chk_outliers.Text = "Beyond (Available In Primary Not In Secondary)"
        Me.chk_outliers.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rb_MultipleSheets)
        Me.GroupBox4.Controls.Add(Me.rb_SingleSheet)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.cb_PrimarySht)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.cb_SecSht)
        Me.GroupBox4.Controls.Add(Me.lbl_SecSht)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(350, 106)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Select Worksheets :"
        '
        'rb_MultipleSheets
        '
        Me.rb_MultipleSheets.AutoSize = True
        Me.rb_MultipleSheets.Location = New System.Drawing.Point(161, 18)
        Me.rb_MultipleSheets.Name = "rb_MultipleSheets"
        Me.rb_MultipleSheets.Size = New System.Drawing.Size(61, 17)
        Me.rb_MultipleSheets.TabIndex = 1
        Me.rb_MultipleSheets.TabStop = True
        Me.rb_MultipleSheets.Text = "Multiple"
        Me.rb_MultipleSheets.UseVisualStyleBackColor = True
        '
        'rb_SingleSheet
        '
        Me.rb_SingleSheet.AutoSize = True
        Me.rb_SingleSheet.Checked = True
        Me.rb_SingleSheet.Location = New System.Drawing.Point(71, 18)
        Me.rb_SingleSheet.Name = "rb_SingleSheet"
        Me.rb_SingleSheet.Size = New System.Drawing.Size(54, 17)
        Me.rb_SingleSheet.TabIndex = 0
        Me.rb_SingleSheet.TabStop = True
        Me.rb_SingleSheet.Text = "Single"
        Me.rb_SingleSheet.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(140, 2)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 75
        Me.Label10.Text = "STEP 1:"
        '
        'cb_PrimarySht
        '
        Me.cb_PrimarySht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_PrimarySht.FormattingEnabled = True
        Me.cb_PrimarySht.Location = New System.Drawing.Point(114, 48)
        Me.cb_PrimarySht.Name = "cb_PrimarySht"
        Me.cb_PrimarySht.Size = New System.Drawing.Size(211, 21)
        Me.cb_PrimarySht.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(29, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Primary Sheet :"
        '
        'cb_SecSht
        '
        Me.cb_SecSht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SecSht.FormattingEnabled = True
        Me.cb_SecSht.Location = New System.Drawing.Point(114, 77)
        Me.cb_SecSht.Name = "cb_SecSht"
        Me.cb_SecSht.Size = New System.Drawing.Size(212, 21)
        Me.cb_SecSht.TabIndex = 3
        '
        'lbl_SecSht
        '
        Me.lbl_SecSht.AutoSize = True
        Me.lbl_SecSht.Location = New System.Drawing.Point(12, 77)
        Me.lbl_SecSht.Name = "lbl_SecSht"
        Me.lbl_SecSht.Size = New System.Drawing.Size(95, 13)
        Me.lbl_SecSht.TabIndex = 2
        Me.lbl_SecSht.Text = "Secondary Sheet :"
        '
        'Grp_SingleWorksht
        '
        Me.Grp_SingleWorksht.Controls.Add(Me.dtp_SecTo)
        Me.Grp_SingleWorksht.Controls.Add(Me.Label7)
        Me.Grp_SingleWorksht.Controls.Add(Me.cb_PriDateCol)
        Me.Grp_SingleWorksht.Controls.Add(Me.Label12)
        Me.Grp_SingleWorksht.Controls.Add(Me.dtp_PriTo)
        Me.Grp_SingleWorksht.Controls.Add(Me.Label9)
        Me.Grp_SingleWorksht.Controls.Add(Me.Label1)
        Me.Grp_SingleWorksht.Controls.Add(Me.Label6)
        Me.Grp_SingleWorksht.Controls.Add(Me.Label14)
        Me.Grp_SingleWorksht.Controls.Add(Me.Label13)
        Me.Grp_SingleWorksht.Controls.Add(Me.dtp_PriFrom)
        Me.Grp_SingleWorksht.Controls.Add(Me.dtp_SecFrom)
        Me.Grp_SingleWorksht.Controls.Add(Me.cb_SecDateCol)
        Me.Grp_SingleWorksht.Location = New System.Drawing.Point(3, 115)
        Me.Grp_SingleWorksht.Name = "Grp_SingleWorksht"
        Me.Grp_SingleWorksht.Size = New System.Drawing.Size(350, 140)
        Me.Grp_SingleWorksht.TabIndex = 0
        Me.Grp_SingleWorksht.TabStop = False
        Me.Grp_SingleWorksht.Text = "Select Date :"
        '
        'dtp_SecTo
        '
        Me.dtp_SecTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_SecTo.Location = New System.Drawing.Point(241, 114)
        Me.dtp_SecTo.Name = "dtp_SecTo"
        Me.dtp_SecTo.Size = New System.Drawing.Size(85, 20)
        Me.dtp_SecTo.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(140, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "STEP 2:"
        '
        'cb_PriDateCol
        '
        Me.cb_PriDateCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_PriDateCol.FormattingEnabled = True
        Me.cb_PriDateCol.Location = New System.Drawing.Point(114, 21)
        Me.cb_PriDateCol.Name = "cb_PriDateCol"
        Me.cb_PriDateCol.Size = New System.Drawing.Size(211, 21)
        Me.cb_PriDateCol.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(70, 111)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "From :"
        '
        'dtp_PriTo
        '
        Me.dtp_PriTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_PriTo.Location = New System.Drawing.Point(241, 53)
        Me.dtp_PriTo.Name = "dtp_PriTo"
        Me.dtp_PriTo.Size = New System.Drawing.Size(85, 20)
        Me.dtp_PriTo.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(70, 53)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "From :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Primary Field :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(209, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "To :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(209, 114)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(26, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "To :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(17, 84)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Secondary Field :"
        '
        'dtp_PriFrom
        '
        Me.dtp_PriFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_PriFrom.Location = New System.Drawing.Point(114, 53)
        Me.dtp_PriFrom.Name = "dtp_PriFrom"
        Me.dtp_PriFrom.Size = New System.Drawing.Size(85, 20)
        Me.dtp_PriFrom.TabIndex = 9
        '
        'dtp_SecFrom
        '
        Me.dtp_SecFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_SecFrom.Location = New System.Drawing.Point(114, 114)
        Me.dtp_SecFrom.Name = "dtp_SecFrom"
        Me.dtp_SecFrom.Size = New System.Drawing.Size(85, 20)
        Me.dtp_SecFrom.TabIndex = 13
        '
        'cb_SecDateCol
        '
        Me.cb_SecDateCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SecDateCol.FormattingEnabled = True
        Me.cb_SecDateCol.Location = New System.Drawing.Point(114, 82)
        Me.cb_SecDateCol.Name = "cb_SecDateCol"
        Me.cb_SecDateCol.Size = New System.Drawing.Size(211, 21)
        Me.cb_SecDateCol.TabIndex = 11
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GrpBoxAnalysisCount)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(356, 430)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Group By"
        '
        'GrpBoxAnalysisCount
        '
        Me.GrpBoxAnalysisCount.Controls.Add(Me.Label4)
        Me.GrpBoxAnalysisCount.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxAnalysisCount.Location = New System.Drawing.Point(3, 6)
        Me.GrpBoxAnalysisCount.Name = "GrpBoxAnalysisCount"
        Me.GrpBoxAnalysisCount.Size = New System.Drawing.Size(346, 316)
        Me.GrpBoxAnalysisCount.TabIndex = 2
        Me.GrpBoxAnalysisCount.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(15, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Selected Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(18, 46)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(309, 229)
        Me.lstGrpSelFlds.TabIndex = 41
        '
        'GroupBy
        '
        Me.GroupBy.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBy.Controls.Add(Me.chk_SelectAllFields)
        Me.GroupBy.Controls.Add(Me.Label3)
        Me.GroupBy.Controls.Add(Me.Label2)
        Me.GroupBy.Controls.Add(Me.lstSelFldsToDisplay)
        Me.GroupBy.Location = New System.Drawing.Point(4, 27)
        Me.GroupBy.Name = "GroupBy"
        Me.GroupBy.Size = New System.Drawing.Size(356, 430)
        Me.GroupBy.TabIndex = 2
        Me.GroupBy.Text = "Select Fields"
        '
        'chk_SelectAllFields
        '
        Me.chk_SelectAllFields.AutoSize = True
        Me.chk_SelectAllFields.Location = New System.Drawing.Point(53, 271)
        Me.chk_SelectAllFields.Name = "chk_SelectAllFields"
        Me.chk_SelectAllFields.Size = New System.Drawing.Size(70, 17)
        Me.chk_SelectAllFields.TabIndex = 42
        Me.chk_SelectAllFields.Text = "Select All"
        Me.chk_SelectAllFields.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(50, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Select Fields :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(91, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 40
        '
        'lstSelFldsToDisplay
        '
        Me.lstSelFldsToDisplay.CausesValidation = False
        Me.lstSelFldsToDisplay.CheckOnClick = True
        Me.lstSelFldsToDisplay.FormattingEnabled = True
        Me.lstSelFldsToDisplay.Location = New System.Drawing.Point(53, 36)
        Me.lstSelFldsToDisplay.Name = "lstSelFldsToDisplay"
        Me.lstSelFldsToDisplay.Size = New System.Drawing.Size(287, 229)
        Me.lstSelFldsToDisplay.TabIndex = 39
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(3, 464)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 25)
        Me.btn_Help.TabIndex = 34
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Validate
        '
        Me.btn_Validate.Location = New System.Drawing.Point(205, 464)
        Me.btn_Validate.Name = "btn_Validate"
        Me.btn_Validate.Size = New System.Drawing.Size(75, 25)
        Me.btn_Validate.TabIndex = 33
        Me.btn_Validate.Text = "Validate"
        Me.btn_Validate.UseVisualStyleBackColor = True
        '
        'btn_Close
        '
        Me.btn_Close.Location = New System.Drawing.Point(286, 464)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(75, 25)
        Me.btn_Close.TabIndex = 32
        Me.btn_Close.Text = "Close"
        Me.btn_Close.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(81, 464)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 35
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_NewDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 491)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.btn_Validate)
        Me.Controls.Add(Me.btn_Close)
        Me.Controls.Add(Me.Tab_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_NewDate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Validate Date"
        Me.Tab_Main.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Grp_SingleWorksht.ResumeLayout(False)
        Me.Grp_SingleWorksht.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.PerformLayout()
        Me.GroupBy.ResumeLayout(False)
        Me.GroupBy.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Tab_Main As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_WithinDate As System.Windows.Forms.CheckBox
    Friend WithEvents chk_outliers As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_MultipleSheets As System.Windows.Forms.RadioButton
End Class
