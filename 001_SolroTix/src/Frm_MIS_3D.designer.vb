Partial Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_MIS_3D))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_ColumnTotal = New System.Windows.Forms.CheckBox()
        Me.Chk_RowTotal = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.Btn_Selectpath = New System.Windows.Forms.Button()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.Chk_SummarizedFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Grp_DisplayResultsOption = New System.Windows.Forms.GroupBox()
        Me.Chk_Years = New System.Windows.Forms.CheckBox()
        Me.Chk_Quarterly = New System.Windows.Forms.CheckBox()
        Me.Chk_Monthly = New System.Windows.Forms.CheckBox()
        Me.Chk_Days = New System.Windows.Forms.CheckBox()
        Me.Cbo_DateFld = New System.Windows.Forms.ComboBox()
        Me.Cbo_PrimaryFld = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.GroupBy = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Chk_GrpByFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_PivotResults = New System.Windows.Forms.CheckBox()
        Me.Chk_DayOfMonth = New System.Windows.Forms.CheckBox()
        Me.Chk_DayOfWeek = New System.Windows.Forms.CheckBox()
        Me.Chk_Weekly = New System.Windows.Forms.CheckBox()
        Me.Chk_SumOfDays = New System.Windows.Forms.CheckBox()
        Me.Txt_SumOfDays = New System.Windows.Forms.TextBox()
        Me.Lbl_WeekStartingFrom = New System.Windows.Forms.Label()
        Me.txtWeekStartingDate = New System.Windows.Forms.DateTimePicker()
        Me.Lbl_WeekEndingFrom = New System.Windows.Forms.Label()
        Me.txtWeekEndingDate = New System.Windows.Forms.DateTimePicker()
        Me.Input.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        Me.Grp_DisplayResultsOption.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.GroupBy.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(81, 493)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(70, 25)
        Me.Btn_QuickTip.TabIndex = 67
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(287, 493)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(70, 25)
        Me.buttonOK.TabIndex = 61
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(5, 493)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(70, 25)
        Me.buttonHelp.TabIndex = 60
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(363, 493)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(70, 25)
        Me.buttonCancel.TabIndex = 62
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(30, 405)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 13)
        Me.Label13.TabIndex = 47
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlAnalysisMISSelectDateAccumulateFields"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Label9)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.Label8)
        Me.Input.Controls.Add(Me.Grb_SelectLocation)
        Me.Input.Controls.Add(Me.Chk_SummarizedFlds)
        Me.Input.Controls.Add(Me.Label6)
        Me.Input.Controls.Add(Me.Grp_DisplayResultsOption)
        Me.Input.Controls.Add(Me.Cbo_DateFld)
        Me.Input.Controls.Add(Me.Cbo_PrimaryFld)
        Me.Input.Controls.Add(Me.Label5)
        Me.Input.Controls.Add(Me.Label4)
        Me.Input.Controls.Add(Me.Label11)
        Me.Input.Controls.Add(Me.Label1)
        Me.Input.Controls.Add(Me.Label2)
        Me.Input.Controls.Add(Me.Label3)
        Me.Input.Controls.Add(Me.Label13)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(424, 459)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(14, 349)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 85
        Me.Label9.Text = "STEP 6:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_PivotResults)
        Me.GroupBox1.Controls.Add(Me.Chk_ColumnTotal)
        Me.GroupBox1.Controls.Add(Me.Chk_RowTotal)
        Me.GroupBox1.Location = New System.Drawing.Point(68, 313)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(350, 45)
        Me.GroupBox1.TabIndex = 84
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Options :"
        '
        'Chk_ColumnTotal
        '
        Me.Chk_ColumnTotal.AutoSize = True
        Me.Chk_ColumnTotal.Checked = True
        Me.Chk_ColumnTotal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ColumnTotal.Location = New System.Drawing.Point(140, 20)
        Me.Chk_ColumnTotal.Name = "Chk_ColumnTotal"
        Me.Chk_ColumnTotal.Size = New System.Drawing.Size(88, 17)
        Me.Chk_ColumnTotal.TabIndex = 3
        Me.Chk_ColumnTotal.Text = "Column Total"
        Me.Chk_ColumnTotal.UseVisualStyleBackColor = True
        '
        'Chk_RowTotal
        '
        Me.Chk_RowTotal.AutoSize = True
        Me.Chk_RowTotal.Checked = True
        Me.Chk_RowTotal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_RowTotal.Location = New System.Drawing.Point(43, 20)
        Me.Chk_RowTotal.Name = "Chk_RowTotal"
        Me.Chk_RowTotal.Size = New System.Drawing.Size(75, 17)
        Me.Chk_RowTotal.TabIndex = 2
        Me.Chk_RowTotal.Text = "Row Total"
        Me.Chk_RowTotal.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(14, 313)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 83
        Me.Label8.Text = "STEP 5:"
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_Selectpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_ExistingLocation)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Label7)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(17, 361)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(401, 86)
        Me.Grb_SelectLocation.TabIndex = 82
        Me.Grb_SelectLocation.TabStop = False
        '
        'Btn_Selectpath
        '
        Me.Btn_Selectpath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Selectpath.Location = New System.Drawing.Point(322, 32)
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.Size = New System.Drawing.Size(75, 22)
        Me.Btn_Selectpath.TabIndex = 47
        Me.Btn_Selectpath.Text = "Select path"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        Me.Btn_Selectpath.Visible = False
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(15, 33)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(302, 20)
        Me.Txt_ExistingLocation.TabIndex = 46
        Me.Txt_ExistingLocation.Visible = False
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(118, 61)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(199, 20)
        Me.Txt_TempName.TabIndex = 14
        Me.Txt_TempName.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(21, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Workbook Name:"
        Me.Label7.Visible = False
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.AutoSize = True
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(51, 11)
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.Size = New System.Drawing.Size(114, 17)
        Me.Rb_ExistingWorkbook.TabIndex = 8
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.Text = "Existing Workbook"
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(192, 11)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 9
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'Chk_SummarizedFlds
        '
        Me.Chk_SummarizedFlds.CheckOnClick = True
        Me.Chk_SummarizedFlds.FormattingEnabled = True
        Me.Chk_SummarizedFlds.Location = New System.Drawing.Point(209, 69)
        Me.Chk_SummarizedFlds.Name = "Chk_SummarizedFlds"
        Me.Chk_SummarizedFlds.Size = New System.Drawing.Size(200, 94)
        Me.Chk_SummarizedFlds.TabIndex = 81
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(327, 115)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 79
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(14, 153)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "STEP 4:"
        '
        'Grp_DisplayResultsOption
        '
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Lbl_WeekEndingFrom)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.txtWeekEndingDate)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Lbl_WeekStartingFrom)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.txtWeekStartingDate)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Txt_SumOfDays)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Chk_SumOfDays)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Chk_Weekly)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Chk_DayOfWeek)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Chk_DayOfMonth)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Chk_Years)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Chk_Quarterly)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Chk_Days)
        Me.Grp_DisplayResultsOption.Controls.Add(Me.Chk_Monthly)
        Me.Grp_DisplayResultsOption.Location = New System.Drawing.Point(17, 170)
        Me.Grp_DisplayResultsOption.Name = "Grp_DisplayResultsOption"
        Me.Grp_DisplayResultsOption.Size = New System.Drawing.Size(401, 140)
        Me.Grp_DisplayResultsOption.TabIndex = 77
        Me.Grp_DisplayResultsOption.TabStop = False
        Me.Grp_DisplayResultsOption.Text = "Results Options :"
        '
        'Chk_Years
        '
        Me.Chk_Years.AutoSize = True
        Me.Chk_Years.Location = New System.Drawing.Point(241, 94)
        Me.Chk_Years.Name = "Chk_Years"
        Me.Chk_Years.Size = New System.Drawing.Size(53, 17)
        Me.Chk_Years.TabIndex = 3
        Me.Chk_Years.Text = "Years"
        Me.Chk_Years.UseVisualStyleBackColor = True
        '
        'Chk_Quarterly
        '
        Me.Chk_Quarterly.AutoSize = True
        Me.Chk_Quarterly.Location = New System.Drawing.Point(133, 94)
        Me.Chk_Quarterly.Name = "Chk_Quarterly"
        Me.Chk_Quarterly.Size = New System.Drawing.Size(61, 17)
        Me.Chk_Quarterly.TabIndex = 2
        Me.Chk_Quarterly.Text = "Quarter"
        Me.Chk_Quarterly.UseVisualStyleBackColor = True
        '
        'Chk_Monthly
        '
        Me.Chk_Monthly.AutoSize = True
        Me.Chk_Monthly.Location = New System.Drawing.Point(34, 94)
        Me.Chk_Monthly.Name = "Chk_Monthly"
        Me.Chk_Monthly.Size = New System.Drawing.Size(61, 17)
        Me.Chk_Monthly.TabIndex = 1
        Me.Chk_Monthly.Text = "Months"
        Me.Chk_Monthly.UseVisualStyleBackColor = True
        '
        'Chk_Days
        '
        Me.Chk_Days.AutoSize = True
        Me.Chk_Days.Location = New System.Drawing.Point(34, 72)
        Me.Chk_Days.Name = "Chk_Days"
        Me.Chk_Days.Size = New System.Drawing.Size(82, 17)
        Me.Chk_Days.TabIndex = 0
        Me.Chk_Days.Text = "Day of Year"
        Me.Chk_Days.UseVisualStyleBackColor = True
        '
        'Cbo_DateFld
        '
        Me.Cbo_DateFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_DateFld.FormattingEnabled = True
        Me.Cbo_DateFld.Location = New System.Drawing.Point(209, 41)
        Me.Cbo_DateFld.Name = "Cbo_DateFld"
        Me.Cbo_DateFld.Size = New System.Drawing.Size(200, 21)
        Me.Cbo_DateFld.TabIndex = 75
        '
        'Cbo_PrimaryFld
        '
        Me.Cbo_PrimaryFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PrimaryFld.FormattingEnabled = True
        Me.Cbo_PrimaryFld.Location = New System.Drawing.Point(209, 13)
        Me.Cbo_PrimaryFld.Name = "Cbo_PrimaryFld"
        Me.Cbo_PrimaryFld.Size = New System.Drawing.Size(200, 21)
        Me.Cbo_PrimaryFld.TabIndex = 74
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(14, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 73
        Me.Label5.Text = "STEP 3:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(14, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "STEP 2:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(14, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 71
        Me.Label11.Text = "STEP 1:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(91, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 13)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "Select Primary Field :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(102, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "Select Date Field :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(68, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 13)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "Select Summarized Field :"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.GroupBy)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.TabControl1.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControl1.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabControl1.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabControl1.DisplayStyleProvider.FocusTrack = False
        Me.TabControl1.DisplayStyleProvider.HotTrack = True
        Me.TabControl1.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabControl1.DisplayStyleProvider.Opacity = 1!
        Me.TabControl1.DisplayStyleProvider.Overlap = 16
        Me.TabControl1.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabControl1.DisplayStyleProvider.Radius = 16
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(432, 490)
        Me.TabControl1.TabIndex = 59
        '
        'GroupBy
        '
        Me.GroupBy.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBy.Controls.Add(Me.Label10)
        Me.GroupBy.Controls.Add(Me.Chk_GrpByFlds)
        Me.GroupBy.Location = New System.Drawing.Point(4, 27)
        Me.GroupBy.Name = "GroupBy"
        Me.GroupBy.Size = New System.Drawing.Size(424, 459)
        Me.GroupBy.TabIndex = 1
        Me.GroupBy.Text = "Group By"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(47, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 13)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Selected Fields:"
        '
        'Chk_GrpByFlds
        '
        Me.Chk_GrpByFlds.CheckOnClick = True
        Me.Chk_GrpByFlds.FormattingEnabled = True
        Me.Chk_GrpByFlds.Location = New System.Drawing.Point(50, 53)
        Me.Chk_GrpByFlds.Name = "Chk_GrpByFlds"
        Me.Chk_GrpByFlds.Size = New System.Drawing.Size(286, 214)
        Me.Chk_GrpByFlds.TabIndex = 47
        '
        'Chk_PivotResults
        '
        Me.Chk_PivotResults.AutoSize = True
        Me.Chk_PivotResults.Location = New System.Drawing.Point(254, 20)
        Me.Chk_PivotResults.Name = "Chk_PivotResults"
        Me.Chk_PivotResults.Size = New System.Drawing.Size(88, 17)
        Me.Chk_PivotResults.TabIndex = 86
        Me.Chk_PivotResults.Text = "Pivot Results"
        Me.Chk_PivotResults.UseVisualStyleBackColor = True
        '
        'Chk_DayOfMonth
        '
        Me.Chk_DayOfMonth.AutoSize = True
        Me.Chk_DayOfMonth.Location = New System.Drawing.Point(241, 72)
        Me.Chk_DayOfMonth.Name = "Chk_DayOfMonth"
        Me.Chk_DayOfMonth.Size = New System.Drawing.Size(90, 17)
        Me.Chk_DayOfMonth.TabIndex = 86
        Me.Chk_DayOfMonth.Text = "Day of Month"
        Me.Chk_DayOfMonth.UseVisualStyleBackColor = True
        '
        'Chk_DayOfWeek
        '
        Me.Chk_DayOfWeek.AutoSize = True
        Me.Chk_DayOfWeek.Location = New System.Drawing.Point(133, 72)
        Me.Chk_DayOfWeek.Name = "Chk_DayOfWeek"
        Me.Chk_DayOfWeek.Size = New System.Drawing.Size(89, 17)
        Me.Chk_DayOfWeek.TabIndex = 87
        Me.Chk_DayOfWeek.Text = "Day of Week"
        Me.Chk_DayOfWeek.UseVisualStyleBackColor = True
        '
        'Chk_Weekly
        '
        Me.Chk_Weekly.AutoSize = True
        Me.Chk_Weekly.Location = New System.Drawing.Point(34, 116)
        Me.Chk_Weekly.Name = "Chk_Weekly"
        Me.Chk_Weekly.Size = New System.Drawing.Size(62, 17)
        Me.Chk_Weekly.TabIndex = 88
        Me.Chk_Weekly.Text = "Weekly"
        Me.Chk_Weekly.UseVisualStyleBackColor = True
        '
        'Chk_SumOfDays
        '
        Me.Chk_SumOfDays.AutoSize = True
        Me.Chk_SumOfDays.Location = New System.Drawing.Point(133, 116)
        Me.Chk_SumOfDays.Name = "Chk_SumOfDays"
        Me.Chk_SumOfDays.Size = New System.Drawing.Size(86, 17)
        Me.Chk_SumOfDays.TabIndex = 89
        Me.Chk_SumOfDays.Text = "Sum of Days"
        Me.Chk_SumOfDays.UseVisualStyleBackColor = True
        '
        'Txt_SumOfDays
        '
        Me.Txt_SumOfDays.Location = New System.Drawing.Point(241, 113)
        Me.Txt_SumOfDays.Name = "Txt_SumOfDays"
        Me.Txt_SumOfDays.Size = New System.Drawing.Size(72, 20)
        Me.Txt_SumOfDays.TabIndex = 90
        Me.Txt_SumOfDays.Visible = False
        '
        'Lbl_WeekStartingFrom
        '
        Me.Lbl_WeekStartingFrom.AutoSize = True
        Me.Lbl_WeekStartingFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_WeekStartingFrom.Location = New System.Drawing.Point(104, 15)
        Me.Lbl_WeekStartingFrom.Name = "Lbl_WeekStartingFrom"
        Me.Lbl_WeekStartingFrom.Size = New System.Drawing.Size(104, 13)
        Me.Lbl_WeekStartingFrom.TabIndex = 92
        Me.Lbl_WeekStartingFrom.Text = "Week Starting Date:"
        '
        'txtWeekStartingDate
        '
        Me.txtWeekStartingDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtWeekStartingDate.Location = New System.Drawing.Point(226, 15)
        Me.txtWeekStartingDate.Name = "txtWeekStartingDate"
        Me.txtWeekStartingDate.Size = New System.Drawing.Size(151, 20)
        Me.txtWeekStartingDate.TabIndex = 91
        Me.txtWeekStartingDate.Value = New Date(2011, 5, 23, 12, 57, 56, 0)
        '
        'Lbl_WeekEndingFrom
        '
        Me.Lbl_WeekEndingFrom.AutoSize = True
        Me.Lbl_WeekEndingFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_WeekEndingFrom.Location = New System.Drawing.Point(107, 42)
        Me.Lbl_WeekEndingFrom.Name = "Lbl_WeekEndingFrom"
        Me.Lbl_WeekEndingFrom.Size = New System.Drawing.Size(101, 13)
        Me.Lbl_WeekEndingFrom.TabIndex = 94
        Me.Lbl_WeekEndingFrom.Text = "Week Ending Date:"
        '
        'txtWeekEndingDate
        '
        Me.txtWeekEndingDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtWeekEndingDate.Location = New System.Drawing.Point(226, 42)
        Me.txtWeekEndingDate.Name = "txtWeekEndingDate"
        Me.txtWeekEndingDate.Size = New System.Drawing.Size(151, 20)
        Me.txtWeekEndingDate.TabIndex = 93
        '
        'Frm_MIS_3D
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 520)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_MIS_3D"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MIS - 3D"
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        Me.Grp_DisplayResultsOption.ResumeLayout(False)
        Me.Grp_DisplayResultsOption.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.GroupBy.ResumeLayout(False)
        Me.GroupBy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

End Class
